' Reads, writes and renders vector fonts stored in a big-endian binary format that starts with a
' three-byte signature. The file holds a fixed header, then an index of (character code, data
' offset) records, then for each character a small header followed by delta-encoded points. Load
' turns each character into contours of absolute points with pen flags for editing and preview,
' and SaveAs writes that contour form back with the same vector-byte layout. LoadForT500W turns
' the characters into a flat Segments array instead. GetRealPathsFromDatarow reads a block
' description from a DataRow and sends it to MarkBlockLinear or MarkBlockCircular, which build
' paths from those Segments, scaled by ReferenceCharHeight and SpaceWidth and placed using
' AxisConfiguration.
Imports CommonStructure

Public Class CFontPO3
    Inherits CFont
    '** fields
    Public Enum FontTypes As Byte
        ''' <summary>
        ''' Stored as the single Type byte of the header. In the code below, only TraitContinu and
        ''' PointParPoint change how characters are drawn or marked, and PointParPoint also makes
        ''' SaveAs set bit 6 on every vector.
        ''' </summary>
        Reserved = 0
        TraitContinu = 1
        PointParPoint = 2
        TraitContinuRemplissable = 3
    End Enum
    Public Enum EncodingFormats As Byte
        ''' <summary>
        ''' Stored as the EncodingFormat header byte and carried through load and save unchanged;
        ''' every character is decoded the same way whatever its value.
        ''' </summary>
        Reserved = 0
        VectorielSimple = 1
        Vectoriel2Niveaux = 2
        Bezier1 = 3
    End Enum

    '** constants
    Public IDPO3 As Byte() = {186, 11, 171}
    ''' <summary>
    ''' 43 is the byte count of the header fields that follow the HeaderSize word: a 32-byte name,
    ''' four single bytes (HVersion, LVersion, Type, EncodingFormat), three UInt16 values
    ''' (SpaceWidth, ReferenceCharHeight, index length) and the IdxRecSize byte, so 32 + 4 + 6 + 1 =
    ''' 43.
    ''' </summary>
    Public DEFAULT_FONT_HEADER_SIZE As UInt16 = Convert.ToUInt16(DEFAULTHEADERSIZE)
    ''' <summary>
    ''' Six bytes per index record: a UInt16 character code followed by a UInt32 data offset, the
    ''' two values Load reads and SaveAs writes for each character.
    ''' </summary>
    Public DEFAULT_INDEX_RECORD_SIZE As Byte = 6
    '** fields
    Public HeaderSize As UInt16 = DEFAULT_FONT_HEADER_SIZE
    ''' <summary>
    ''' Load stores all 32 raw ASCII bytes, so any trailing NUL padding stays in Name, whereas
    ''' GetFontName cuts at the first NUL; SaveAs truncates or zero-pads the name back to 32 bytes.
    ''' </summary>
    Public Name As String
    Public Type As FontTypes
    Public EncodingFormat As EncodingFormats
    ''' <summary>
    ''' In font units. MarkBlockLinear multiplies it by the SPACING fraction to add a gap after each
    ''' character, and the circular methods turn it into an angular gap.
    ''' </summary>
    Public SpaceWidth As UInt16
    ''' <summary>
    ''' Font-unit height that maps onto the block HEIGHT. The marking methods divide by it, so a
    ''' zero value gives infinite scale factors.
    ''' </summary>
    Public ReferenceCharHeight As UInt16
    ''' <summary>
    ''' Stride between index records, taken from the file. Load steps by it, so records larger than
    ''' six bytes have their extra bytes skipped; only the first six bytes of each record are read
    ''' or written.
    ''' </summary>
    Public IdxRecSize As Byte = DEFAULT_INDEX_RECORD_SIZE
    Public OptionalParameters As Byte()
    ''' <summary>
    ''' Present in the file only when HeaderSize exceeds 43; it is read and written under that same
    ''' test.
    ''' </summary>
    Public Pack As Byte

    Private Const DEFAULTHEADERSIZE As Integer = 43

    '** member variables
    Private iLastUnicodeValue As Integer

    '** properties ***************************************************
    Public ReadOnly Property LastUnicodeValue() As Integer
        Get
            ' Set by Load to the highest character code it loaded; LoadForT500W and NewChar leave
            ' it unchanged.
            Return iLastUnicodeValue
        End Get
    End Property

#Region "Constructors / destructors"
    '******************************************************************
    '* Class constructor
    '******************************************************************
    Public Sub New()
        MyBase.New()

        '** create the associated params panel
        MyParametersPanel = New CtrlFontPO3Parameters(Me)

        '** hook the events from the params panel
        AddHandler MyParametersPanel.FontHasChanged, AddressOf FontHasChanged
        AddHandler MyParametersPanel.VersionHasChanged, AddressOf VersionHasChanged

    End Sub
#End Region

#Region "Public methods"
    '** methods
    Public Overrides Sub Load(ByVal sFileName As String)
        ' Parses the file into contour collections. It reads and checks the header, then for each
        ' index record seeks to the character data, decodes the delta vectors into absolute points
        ' and splits them into contours at vectors whose bit 6 is clear. An exception after the
        ' header stops the loop without being rethrown, so characters read so far stay in
        ' Characters, and the stream is still closed and FontHasChanged still called.
        Dim oStream As IO.FileStream
        Dim oReader As IO.BinaryReader
        Dim bHeaderID() As Byte
        Dim i, j As Integer
        Dim iVectorsCount As Integer
        Dim iFontIndexLength As UInt16
        Dim lOffset As Long
        Dim uiCharOffset As UInt32
        Dim oCharacter As CCharacterPO3
        ' Holds the points of the contour being built. Each time a contour is handed to the
        ' character it is replaced rather than cleared, because the character keeps a reference to
        ' the collection it was given.
        Dim cContours As Collection = New Collection

        '** check filename and open stream
        If UCase(Right(sFileName, 3)) <> "PO3" Then
            ' Only the last three characters are compared, ignoring case, so any name ending in
            ' PO3 passes, with or without a dot.
            Throw New Exception("Invalid filename")
        End If
        ' These checks and this open happen outside the Try below, so a missing file or a wrong
        ' signature raises to the caller instead of being absorbed.
        oStream = New IO.FileStream(sFileName, IO.FileMode.Open)
        oReader = New IO.BinaryReader(oStream)

        '** read ID and check version
        bHeaderID = oReader.ReadBytes(3)
        ' The three bytes must equal IDPO3 exactly; a mismatch raises before any field of this
        ' font has been changed.
        If bHeaderID(0) <> IDPO3(0) Or bHeaderID(1) <> IDPO3(1) Or bHeaderID(2) <> IDPO3(2) Then
            Throw New Exception("Not a valid PO3 font file")
        End If

        '** read font header
        HeaderSize = ReadBigEndian(GetType(UInt16), oReader)
        Dim bTemp(31) As Byte
        bTemp = oReader.ReadBytes(32)
        Name = System.Text.Encoding.ASCII.GetString(bTemp)

        ' ReadBigEndian returns a boxed Object; each assignment relies on implicit conversion to
        ' the field's type.
        HVersion = ReadBigEndian(GetType(Byte), oReader)
        LVersion = ReadBigEndian(GetType(Byte), oReader)
        Type = ReadBigEndian(GetType(Byte), oReader)
        EncodingFormat = ReadBigEndian(GetType(Byte), oReader)
        SpaceWidth = ReadBigEndian(GetType(UInt16), oReader)
        ReferenceCharHeight = ReadBigEndian(GetType(UInt16), oReader)

        ' Number of index records, which is the number of characters to read; zero leaves the
        ' character loop empty.
        iFontIndexLength = ReadBigEndian(GetType(UInt16), oReader)
        ' Read from the file even though the field has a default, so the stride used below always
        ' follows the file.
        IdxRecSize = ReadBigEndian(GetType(Byte), oReader)   '** spare

        ' Only one byte, Pack, is read beyond the standard fields; SaveAs writes it under the same
        ' HeaderSize test.
        If HeaderSize > DEFAULTHEADERSIZE Then
            '** if header is bigger, read extra fields
            '** here

            '** Pack
            Pack = ReadBigEndian(GetType(Byte), oReader)
        End If


        ' -------- index  -----------
        lOffset = oStream.Position

        '** read contours
        Try

            ' The index is taken to start right after the bytes read above (offset 48, or 49 with
            ' Pack), so it must follow the header directly. Each pass seeks back to lOffset for
            ' one record, advances lOffset by IdxRecSize, then seeks to that character's data, so
            ' data blocks may lie anywhere in the file.
            For i = 1 To Convert.ToInt32(iFontIndexLength)
                ' Holds bit 6 of the most recent vector; after the vector loop it becomes the tag
                ' of the last contour.
                Dim isPenUp As Boolean = False

                '** create a new character 
                oCharacter = New CCharacterPO3

                '** read offset to character data
                oStream.Seek(lOffset, IO.SeekOrigin.Begin)
                ' Stored as a UInt16, so codes range from 0 to 65535. The code also becomes the
                ' string key under which the character is added.
                oCharacter.Unicode_or_ASCII_code = Convert.ToInt32(ReadBigEndian(GetType(UInt16), oReader))
                ' Absolute byte offset from the start of the file, used with SeekOrigin.Begin.
                uiCharOffset = ReadBigEndian(GetType(UInteger), oReader)
                lOffset += IdxRecSize

                '** read all character data
                oStream.Seek(Convert.ToInt64(uiCharOffset), IO.SeekOrigin.Begin)
                ' The character header is a size byte, four Int16 values and a UInt16 count.
                ' Vectors are read straight after these eleven bytes, whatever the size byte says.
                oCharacter.HeaderSize = ReadBigEndian(GetType(Byte), oReader)
                oCharacter.XMax = ReadBigEndian(GetType(Int16), oReader)
                oCharacter.YMax = ReadBigEndian(GetType(Int16), oReader)
                oCharacter.XRef = ReadBigEndian(GetType(Int16), oReader)
                oCharacter.YRef = ReadBigEndian(GetType(Int16), oReader)
                ' Convert.ToInt16 throws for counts above 32767, which ends loading through the
                ' catch below.
                oCharacter.VectorsCount = Convert.ToInt16(ReadBigEndian(GetType(UInt16), oReader))


                '** start to read vectors
                iVectorsCount = Convert.ToInt32(oCharacter.VectorsCount)

                ' Points are delta-coded: each vector adds to the previous absolute point. The
                ' origin is the start for every character, and the running point carries across
                ' contour boundaries within it.
                Dim lPreviousPoint As New Drawing.Point(0, 0)
                For j = 1 To iVectorsCount

                    ' Stops early if the file ends in the middle of a character, keeping the
                    ' points read so far.
                    If oReader.BaseStream.Position = oReader.BaseStream.Length Then
                        Exit For

                    End If

                    ' Control byte layout: bits 0-1 hold the X size code and bits 2-3 the Y size
                    ' code; bit 4 set means X is positive, bit 5 set means Y is positive, and bit
                    ' 6 is the pen flag. For example 117 (binary 01110101) gives X code 1, Y code
                    ' 1, both positive, bit 6 set.
                    Dim bVector As Byte = ReadBigEndian(GetType(Byte), oReader)
                    Dim x_size_bytes As Short = bVector And 3
                    Dim y_size_bytes As Short = (bVector And 12) >> 2
                    Dim x_sign As Short = 1
                    Dim y_sign As Short = 1

                    If ((bVector And 16) >> 4) = 0 Then
                        x_sign = -1
                    End If

                    If ((bVector And 32) >> 5) = 0 Then
                        y_sign = -1
                    End If

                    ' A clear bit 6 closes the contour built so far, if it has points, and tags it
                    ' True; this vector then becomes the first point of a new collection. A set
                    ' bit 6 appends to the current collection.
                    isPenUp = ((bVector And 64) >> 6 = 1)
                    If isPenUp = False Then


                        '** add this contour ?
                        If cContours.Count > 0 Then
                            oCharacter.Contours.Add(cContours)
                            oCharacter.PenDown.Add(True)
                        End If
                        cContours = New Collection
                    End If

                    Dim mPoint As New Drawing.Point

                    ' When both size codes are 1, one byte holds both magnitudes, X in the high
                    ' nibble and Y in the low one, so each is 0-15; for example byte 58 (0x3A)
                    ' gives X 3 and Y 10. Otherwise code 2 reads one unsigned byte and code 3 a
                    ' big-endian UInt16 for each axis, and any other code reads nothing and leaves
                    ' that axis at 0.
                    If x_size_bytes = 1 And y_size_bytes = 1 Then
                        Dim tByte As Byte
                        tByte = ReadBigEndian(GetType(Byte), oReader)
                        mPoint.X = (tByte And 240) >> 4
                        mPoint.Y = tByte And 15
                    Else
                        If x_size_bytes = 2 Then
                            Dim tByte As Byte
                            tByte = ReadBigEndian(GetType(Byte), oReader)
                            mPoint.X = tByte
                        ElseIf x_size_bytes = 3 Then
                            Dim tI As Integer
                            tI = Convert.ToInt32(ReadBigEndian(GetType(UInt16), oReader))
                            mPoint.X = tI
                        End If

                        If y_size_bytes = 2 Then
                            Dim tByte As Byte
                            tByte = ReadBigEndian(GetType(Byte), oReader)
                            mPoint.Y = tByte

                        ElseIf y_size_bytes = 3 Then

                            Dim tI As Integer
                            tI = Convert.ToInt32(ReadBigEndian(GetType(UInt16), oReader))
                            mPoint.Y = tI
                        End If
                    End If

                    ' Magnitudes are unsigned in the file. The sign bits are applied before the
                    ' previous point is added, so with the two bytes above and a previous point
                    ' (10, 20) the new point is (13, 30).
                    mPoint.X *= x_sign
                    mPoint.Y *= y_sign

                    mPoint.X += lPreviousPoint.X
                    mPoint.Y += lPreviousPoint.Y

                    cContours.Add(mPoint)
                    lPreviousPoint.X = mPoint.X
                    lPreviousPoint.Y = mPoint.Y

                Next j

                '** add this contour ?
                If cContours.Count > 0 Then
                    ' The last contour is tagged with the bit-6 value of the final vector, whereas
                    ' contours closed inside the loop are always tagged True.
                    oCharacter.Contours.Add(cContours)
                    oCharacter.PenDown.Add(isPenUp)
                End If
                ' A fresh collection is needed here too, since the one just added now belongs to
                ' the character.
                cContours = New Collection

                '** add character into the pool of characters
                Characters.Add(oCharacter, oCharacter.Unicode_or_ASCII_code.ToString)


                '** move to next character data
                uiCharOffset = Convert.ToUInt32(oStream.Position)

                ' This method only raises these running maxima and never resets them first, so
                ' larger values from an earlier font remain; GetImage scales by them.
                iMaxWidth = Math.Max(iMaxWidth, oCharacter.XMax)
                iMaxHeight = Math.Max(iMaxHeight, oCharacter.YMax)

            Next i

            ' Starts from the first item and keeps the largest code seen, so codes 65, 32 and 97
            ' give 97.
            iLastUnicodeValue = CType(Me.Characters.Item(1), CCharacterPO3).Unicode_or_ASCII_code
            For i = 1 To Characters.Count
                iLastUnicodeValue = Math.Max(iLastUnicodeValue, CType(Me.Characters.Item(i), CCharacterPO3).Unicode_or_ASCII_code)
            Next i

        Catch ex As Exception

            ' Failure is signalled only by a beep; nothing is rethrown and the failing character
            ' is not recorded.
            Beep()
        End Try

        '** close streams and readers
        oReader.Close()
        oStream.Close()

        '** set the font loaded
        FontFilename = sFileName
        ' Called even after a failed read, so the change is signalled with whatever characters
        ' were loaded before the failure.
        FontHasChanged()
    End Sub

    ''' <summary>
    ''' Reads only the signature, skips the HeaderSize word and returns the 32-byte name cut at the
    ''' first NUL, without changing any instance state. Unlike Load, it opens the file read-only.
    ''' </summary>
    Public Shared Function GetFontName(ByVal sFileName As String) As String
        ' These are local copies of the signature and header size, because a Shared method cannot
        ' read the instance fields of the same names.
        Dim IDPO3 As Byte() = {186, 11, 171}
        Dim DEFAULT_FONT_HEADER_SIZE As UInt16 = Convert.ToUInt16(DEFAULTHEADERSIZE)
        Dim oStream As IO.FileStream
        Dim oReader As IO.BinaryReader
        Dim bHeaderID() As Byte
        Dim FontName As String

        '** check filename and open stream
        If UCase(Right(sFileName, 3)) <> "PO3" Then
            Throw New Exception("Invalid filename")
        End If
        oStream = New IO.FileStream(sFileName, IO.FileMode.Open, IO.FileAccess.Read)
        oReader = New IO.BinaryReader(oStream)

        '** read ID and check version
        bHeaderID = oReader.ReadBytes(3)
        If bHeaderID.Length <> 3 OrElse bHeaderID(0) <> IDPO3(0) Or bHeaderID(1) <> IDPO3(1) Or bHeaderID(2) <> IDPO3(2) Then
            Throw New Exception("Not a valid PO3 font file")
        End If

        '** read font header
        ReadBigEndian(GetType(UInt16), oReader)
        Dim bTemp(31) As Byte
        bTemp = oReader.ReadBytes(32)
        FontName = System.Text.Encoding.ASCII.GetString(bTemp)
        ' SaveAs pads names shorter than 32 bytes with NULs. Cutting at the first NUL turns the
        ' bytes of ABC followed by 29 zero bytes into ABC.
        Dim pos As Integer = FontName.IndexOf(ControlChars.NullChar)
        If pos <> -1 Then
            FontName = FontName.Substring(0, pos)
        End If

        '** close streams and readers
        oReader.Close()
        oStream.Close()

        GetFontName = FontName
    End Function

    ''' <summary>
    ''' Parses the header and index the same way as Load, but puts each character's vectors into the
    ''' Segments array. Each entry holds one vector's absolute point, with its bit-6 flag in type;
    ''' this is the form the marking methods read. It does not fill Contours or PenDown, does not
    ''' update LastUnicodeValue and has no end-of-stream check, so a truncated file ends loading
    ''' through the catch.
    ''' </summary>
    Public Overloads Overrides Sub LoadForT500W(ByVal sFileName As String)
        Dim oStream As IO.FileStream
        Dim oReader As IO.BinaryReader
        Dim bHeaderID() As Byte
        Dim i, j As Integer
        Dim iVectorsCount As Integer
        Dim iFontIndexLength As UInt16
        Dim lOffset As Long
        Dim uiCharOffset As UInt32
        Dim oCharacter As CCharacterPO3

        '** check filename and open stream
        If UCase(Right(sFileName, 3)) <> "PO3" Then
            Throw New Exception("Invalid filename")
        End If
        ' Read-only access lets a read-only file be opened here, unlike in Load, whose
        ' FileMode.Open constructor asks for read-write access.
        oStream = New IO.FileStream(sFileName, IO.FileMode.Open, IO.FileAccess.Read)
        oReader = New IO.BinaryReader(oStream)

        '** read ID and check version
        bHeaderID = oReader.ReadBytes(3)
        If bHeaderID(0) <> IDPO3(0) Or bHeaderID(1) <> IDPO3(1) Or bHeaderID(2) <> IDPO3(2) Then
            Throw New Exception("Not a valid PO3 font file")
        End If

        '** read font header
        HeaderSize = ReadBigEndian(GetType(UInt16), oReader)

        Dim bTemp(31) As Byte
        bTemp = oReader.ReadBytes(32)
        Name = System.Text.Encoding.ASCII.GetString(bTemp)

        HVersion = ReadBigEndian(GetType(Byte), oReader)
        LVersion = ReadBigEndian(GetType(Byte), oReader)
        Type = ReadBigEndian(GetType(Byte), oReader)
        EncodingFormat = ReadBigEndian(GetType(Byte), oReader)
        SpaceWidth = ReadBigEndian(GetType(UInt16), oReader)
        ReferenceCharHeight = ReadBigEndian(GetType(UInt16), oReader)

        iFontIndexLength = ReadBigEndian(GetType(UInt16), oReader)
        IdxRecSize = ReadBigEndian(GetType(Byte), oReader)   '** spare

        ' A header longer than 43 bytes means the Pack byte follows, as in Load.
        If HeaderSize > DEFAULTHEADERSIZE Then
            Pack = ReadBigEndian(GetType(Byte), oReader)
        End If

        ' -------- index  -----------
        lOffset = oStream.Position

        '** read contours
        Try

            For i = 1 To Convert.ToInt32(iFontIndexLength)
                '** create a new character 
                oCharacter = New CCharacterPO3

                '** read offset to character data
                oStream.Seek(lOffset, IO.SeekOrigin.Begin)

                oCharacter.Unicode_or_ASCII_code = Convert.ToInt32(ReadBigEndian(GetType(UInt16), oReader))
                uiCharOffset = ReadBigEndian(GetType(UInteger), oReader)
                lOffset = lOffset + IdxRecSize

                '** read all character data
                oStream.Seek(Convert.ToInt64(uiCharOffset), IO.SeekOrigin.Begin)
                oCharacter.HeaderSize = ReadBigEndian(GetType(Byte), oReader)
                oCharacter.XMax = ReadBigEndian(GetType(Short), oReader)
                oCharacter.YMax = ReadBigEndian(GetType(Short), oReader)
                oCharacter.XRef = ReadBigEndian(GetType(Short), oReader)
                oCharacter.YRef = ReadBigEndian(GetType(Short), oReader)
                oCharacter.VectorsCount = Convert.ToInt16(ReadBigEndian(GetType(UInt16), oReader))

                '** start to read vectors
                iVectorsCount = Convert.ToInt32(oCharacter.VectorsCount)
                ' Sized from the stored count, so a count of 0 gives an empty array with upper
                ' bound -1, and that character contributes no points when text is marked.
                ReDim oCharacter.Segments(iVectorsCount - 1)

                For j = 0 To iVectorsCount - 1
                    Dim bVector As Byte = ReadBigEndian(GetType(Byte), oReader)
                    Dim x_size_bytes As Int16 = bVector And 3
                    Dim y_size_bytes As Int16 = (bVector And 12) >> 2
                    Dim x_sign As Int16 = 1
                    Dim y_sign As Int16 = 1

                    If ((bVector And 16) >> 4) = 0 Then
                        x_sign = -1
                    End If

                    If ((bVector And 32) >> 5) = 0 Then
                        y_sign = -1
                    End If

                    ' type keeps bit 6 as a Boolean. The path builders treat False as the start of
                    ' a new figure and True as a point joined to the one before.
                    oCharacter.Segments(j).type = ((bVector And 64) >> 6 = 1)

                    If x_size_bytes = 1 And y_size_bytes = 1 Then
                        Dim tByte As Byte
                        tByte = ReadBigEndian(GetType(Byte), oReader)
                        oCharacter.Segments(j).pt.X = (tByte And 240) >> 4
                        oCharacter.Segments(j).pt.Y = tByte And 15
                    Else
                        If x_size_bytes = 2 Then
                            Dim tByte As Byte
                            tByte = ReadBigEndian(GetType(Byte), oReader)
                            oCharacter.Segments(j).pt.X = tByte
                        ElseIf x_size_bytes = 3 Then
                            Dim tI As Integer
                            tI = Convert.ToInt32(ReadBigEndian(GetType(UInt16), oReader))
                            oCharacter.Segments(j).pt.X = tI
                        End If

                        If y_size_bytes = 2 Then
                            Dim tByte As Byte
                            tByte = ReadBigEndian(GetType(Byte), oReader)
                            oCharacter.Segments(j).pt.Y = tByte
                        ElseIf y_size_bytes = 3 Then
                            Dim tI As Integer
                            tI = Convert.ToInt32(ReadBigEndian(GetType(UInt16), oReader))
                            oCharacter.Segments(j).pt.Y = tI
                        End If
                    End If

                    oCharacter.Segments(j).pt.X *= x_sign
                    oCharacter.Segments(j).pt.Y *= y_sign

                    ' Deltas accumulate on the previous segment's absolute point. The first
                    ' segment is kept as read, relative to the character origin, which matches
                    ' Load starting each character at (0, 0).
                    If j > 0 Then
                        oCharacter.Segments(j).pt.X += oCharacter.Segments(j - 1).pt.X
                        oCharacter.Segments(j).pt.Y += oCharacter.Segments(j - 1).pt.Y
                    End If
                Next j

                '** add character into the pool of characters
                Me.Characters.Add(oCharacter, oCharacter.Unicode_or_ASCII_code.ToString)

                '** move to next character data
                uiCharOffset = Convert.ToUInt32(oStream.Position)

                iMaxWidth = Math.Max(iMaxWidth, oCharacter.XMax)
                iMaxHeight = Math.Max(iMaxHeight, oCharacter.YMax)
            Next i

        Catch ex As Exception
            Beep()
        End Try

        '** close streams and readers
        oReader.Close()
        oStream.Close()

        '** set the font loaded
        FontFilename = sFileName
        FontHasChanged()
    End Sub

    ''' <summary>
    ''' Writes the whole font: the header, then an index area reserved right after it with one
    ''' IdxRecSize slot per character, then each character's data back to back. For each character
    ''' the writer seeks to its index slot, records the code and the current data offset, then seeks
    ''' to that offset to write the character header and vectors. The position reached there becomes
    ''' the next offset.
    ''' </summary>
    Public Overrides Sub SaveAs(ByVal sFilename As String)
        Dim oStream As IO.FileStream
        Dim oWriter As IO.BinaryWriter
        Dim oPoint As Point
        Dim bTemp As Byte
        Dim uiOffset As UInt32
        Dim iTempo As Integer
        Dim iVectorIndex As Integer


        '** check filename and open stream
        If UCase(Right(sFilename, 3)) <> "PO3" Then
            Throw New Exception("Invalid filename")
        End If
        ' FileMode.Create replaces any existing file of that name.
        oStream = New IO.FileStream(sFilename, IO.FileMode.Create)
        oWriter = New IO.BinaryWriter(oStream)

        '** write the header
        WriteBigEndian(IDPO3, oWriter)
        ' HeaderSize is written as held: a font loaded with a 44-byte header keeps its Pack byte
        ' on save, and a font never loaded keeps the default 43 and no Pack byte.
        WriteBigEndian(HeaderSize, oWriter)

        Dim b_name() As Byte
        b_name = System.Text.Encoding.ASCII.GetBytes(Me.Name)
        ' ReDim Preserve fixes the name at exactly 32 bytes: longer names are cut, and shorter
        ' ones gain zero bytes.
        ReDim Preserve b_name(31)

        Dim k As Integer
        ' Zeroes the bytes from Name.Length onward; the loop does nothing when the name is 32
        ' characters or longer.
        For k = Name.Length To 31
            b_name(k) = 0
        Next
        WriteBigEndian(b_name, oWriter)

        WriteBigEndian(HVersion, oWriter)
        WriteBigEndian(LVersion, oWriter)
        ' Type and EncodingFormat are Byte-based enums, so each goes out as a single byte.
        WriteBigEndian(Type, oWriter)
        WriteBigEndian(EncodingFormat, oWriter)
        WriteBigEndian(SpaceWidth, oWriter)
        WriteBigEndian(ReferenceCharHeight, oWriter)
        ' The character count goes into the index-length slot. Convert.ToUInt16 throws if the font
        ' holds more than 65535 characters, so saving needs at most that many.
        WriteBigEndian(Convert.ToUInt16(CharsCount()), oWriter)
        ' Written back as held and also used as the stride below, so a reader stepping by it finds
        ' each record.
        WriteBigEndian(IdxRecSize, oWriter)
        ' A header longer than 43 bytes holds the Pack byte, as Load reads it.
        If HeaderSize > DEFAULTHEADERSIZE Then
            WriteBigEndian(Pack, oWriter)
        End If

        Dim iPositionIndex As Long

        '** write offset chars
        iPositionIndex = oStream.Position
        ' The first character's data sits just past the index. With the 43-byte header the index
        ' starts at offset 48 (3 + 2 + 43), so 10 characters with 6-byte records put the first
        ' character at 108.
        uiOffset = Convert.ToUInt32(iPositionIndex + (CharsCount() * IdxRecSize))

        '*********************************************
        Dim c As CCharacterPO3
        ' Characters are written in collection order, which is also the order of their index
        ' records.
        For Each c In Me.Characters
            '** write data
            oStream.Seek(iPositionIndex, IO.SeekOrigin.Begin)
            ' A code outside 0-65535 makes Convert.ToUInt16 throw, which stops the save partway
            ' through.
            WriteBigEndian(Convert.ToUInt16(c.Unicode_or_ASCII_code), oWriter)
            WriteBigEndian(uiOffset, oWriter)
            iPositionIndex = iPositionIndex + IdxRecSize

            '** write character at calculated offset
            oStream.Seek(Convert.ToInt64(uiOffset), IO.SeekOrigin.Begin)
            ' The character header fields are written in the same order Load reads them, followed
            ' by the vector count.
            WriteBigEndian(c.HeaderSize, oWriter)
            WriteBigEndian(c.XMax, oWriter)
            WriteBigEndian(c.YMax, oWriter)
            WriteBigEndian(c.XRef, oWriter)
            WriteBigEndian(c.YRef, oWriter)
            ' Load reads exactly this many vectors for the character, so the count is taken
            ' from the contours the loop below emits, skipping single-point pen-up ones.
            c.VectorsCount = 0
            For iVectorIndex = 1 To c.Contours.Count
                If c.PenDown(iVectorIndex) Or c.Contours(iVectorIndex).Count > 1 Then c.VectorsCount += c.Contours(iVectorIndex).Count
            Next iVectorIndex
            WriteBigEndian(Convert.ToUInt16(c.VectorsCount), oWriter)

            '** write segments
            Dim iXPrevious, iYPrevious As Integer
            ' The previous point restarts at the origin for each character, matching the decoder.
            ' It is not reset between contours, so a contour's first point is coded relative to
            ' the last point of the contour before it.
            iXPrevious = 0
            iYPrevious = 0
            Dim bNewSegment As Boolean
            For iVectorIndex = 1 To c.Contours.Count
                ' Marks the first point written for each contour, so that point can be written
                ' with bit 6 clear.
                bNewSegment = True

                If c.PenDown(iVectorIndex) Or c.Contours(iVectorIndex).Count > 1 Then

                    For Each oPoint In c.Contours(iVectorIndex)
                        Dim ptx, pty As Integer
                        ptx = oPoint.X - iXPrevious
                        pty = oPoint.Y - iYPrevious
                        Dim x_size_bytes As Byte
                        Dim y_size_bytes As Byte
                        ' Size codes mirror Load. When both |dx| and |dy| are below 16, both axes
                        ' use code 1 and share one packed byte; otherwise each axis independently
                        ' gets code 2 (one byte, below 256) or code 3 (UInt16).
                        If Math.Abs(ptx) < 16 And Math.Abs(pty) < 16 Then
                            x_size_bytes = 1
                        ElseIf Math.Abs(ptx) < 256 Then
                            x_size_bytes = 2
                        Else
                            x_size_bytes = 3
                        End If

                        If Math.Abs(ptx) < 16 And Math.Abs(pty) < 16 Then
                            ' The Y code lives in bits 2-3, so adding 4, 8 or 12 sets Y code 1, 2
                            ' or 3 on top of the X code already in bits 0-1; from here on the
                            ' variable holds the whole control byte.
                            y_size_bytes = CByte(x_size_bytes + 4) 'bit 3
                        ElseIf Math.Abs(pty) < 256 Then
                            y_size_bytes = CByte(x_size_bytes + 8)
                        Else
                            y_size_bytes = CByte(x_size_bytes + 12)
                        End If

                        ' Sign bits are set for zero or positive deltas, matching Load, which
                        ' treats a set bit as positive; only magnitudes go into the data bytes.
                        If ptx >= 0 Then  '**bit 4
                            y_size_bytes += CByte(16)
                        End If

                        If pty >= 0 Then  '**bit 5
                            y_size_bytes += CByte(32)
                        End If


                        ' In a PointParPoint font every vector carries bit 6. In other fonts the
                        ' first point of each contour has it clear, which is what makes Load start
                        ' a new contour there, and later points have it set.
                        If Type = FontTypes.PointParPoint Then  '** bit 6
                            y_size_bytes += CByte(64)
                        Else
                            If bNewSegment Then
                                bNewSegment = False
                            Else
                                y_size_bytes += CByte(64)
                            End If
                        End If

                        WriteBigEndian(y_size_bytes, oWriter)

                        If Math.Abs(ptx) < 16 And Math.Abs(pty) < 16 Then
                            ' Example: moving from (10, 20) to (13, 15) gives dx 3 and dy -5. The
                            ' control byte is 1 + 4 + 16 = 21, with no Y sign bit and no bit 6 for
                            ' a contour's first point in a non-PointParPoint font. The packed byte
                            ' is 3 * 16 + 5 = 53, and Load decodes these back to (13, 15).
                            bTemp = CByte(Math.Abs(ptx) * 16 + Math.Abs(pty))
                            WriteBigEndian(bTemp, oWriter)
                        ElseIf Math.Abs(ptx) < 256 Then
                            bTemp = CByte(Math.Abs(ptx))
                            WriteBigEndian(bTemp, oWriter)
                        Else
                            ' A magnitude of 65536 or more makes Convert.ToUInt16 throw, so each
                            ' coordinate step must stay below that.
                            iTempo = Math.Abs(ptx)
                            WriteBigEndian(Convert.ToUInt16(iTempo), oWriter)
                        End If

                        ' Nothing more is written for Y when both magnitudes went into the packed
                        ' byte above.
                        If Math.Abs(ptx) < 16 And Math.Abs(pty) < 16 Then
                        ElseIf Math.Abs(pty) < 256 Then
                            bTemp = CByte(Math.Abs(pty))
                            WriteBigEndian(bTemp, oWriter)
                        Else
                            iTempo = Math.Abs(pty)
                            WriteBigEndian(Convert.ToUInt16(iTempo), oWriter)
                        End If

                        iXPrevious = oPoint.X
                        iYPrevious = oPoint.Y
                    Next
                End If
            Next iVectorIndex

            ' The next character's data starts where this one ended, with no padding or alignment.
            uiOffset = Convert.ToUInt32(oStream.Position)
        Next
        oWriter.Close()
        oStream.Close()
    End Sub

    ''' <summary>
    ''' Ends in PO3, so it passes the extension check used by Load, LoadForT500W and SaveAs.
    ''' </summary>
    Public Overrides Function DefaultFontFileName() As String
        Return "Newfont.PO3"
    End Function

    ''' <summary>
    ''' This class sets no limit of its own, although SaveAs writes the count as a UInt16.
    ''' </summary>
    Public Overrides Function MaxCharsCount() As Long
        Return Long.MaxValue
    End Function

    Public Overrides Function IsPointParPoint() As Boolean
        Return (Type = FontTypes.PointParPoint)
    End Function


    Public Overrides Sub ResetParameters()
        MyBase.ResetParameters()
    End Sub

    Public Overrides Sub CreateNewFont(ByVal sFontFileName As String)
        ' Base set-up runs first, then the header fields get new-font defaults. HeaderSize,
        ' IdxRecSize and Pack are not touched here, so they keep any values from an earlier load.
        MyBase.CreateNewFont(sFontFileName)
        Name = ""
        HVersion = 1
        LVersion = 0
        Type = FontTypes.TraitContinu
        EncodingFormat = EncodingFormats.VectorielSimple
        SpaceWidth = Convert.ToUInt16(50)
        ReferenceCharHeight = Convert.ToUInt16(100)


        FontHasChanged()
    End Sub

    Public Overrides Function NewChar(ByVal UNICODE_OR_ASCII As Integer) As CCharacter
        Dim oNewChar As New CCharacterPO3

        ' The new character is keyed by the decimal string of its code, the same key Load uses, so
        ' GetChar and the marking methods find it by that string.
        oNewChar.Unicode_or_ASCII_code = UNICODE_OR_ASCII
        oNewChar.XRef = 0
        oNewChar.YRef = 0
        Me.Characters.Add(oNewChar, UNICODE_OR_ASCII.ToString)

        Return oNewChar
    End Function

    Public Function GetChar(ByVal UNICODE_OR_ASCII As Integer) As CCharacter
        ' Lookup is by key string, not by position: GetChar(65) asks for the key 65, not the 65th
        ' item.
        Return Me.Characters(UNICODE_OR_ASCII.ToString)
    End Function
#End Region

#Region "Displaying / Printing"
    '******************************************************************
    '* displays a character
    '******************************************************************
    Public Overrides Sub DrawChar(ByRef oResult As System.Drawing.Graphics, ByVal iASCIICODE_OR_UNICODE As Integer, ByVal oRegion As System.Drawing.Rectangle, Optional ByVal bDrawPU As Boolean = False, Optional ByVal bDrawPUWithArrows As Boolean = False, Optional ByVal bDrawPDWithArrows As Boolean = False, Optional ByVal bDrawPointNumber As Boolean = False)
    End Sub

    ''' <summary>
    ''' Renders one character into the given bitmap from its contours. The scale makes a box of
    ''' iMaxWidth + 2 by iMaxHeight + 2 font units fill the bitmap, with Y flipped so that a larger
    ''' font Y is drawn higher. Only TraitContinu and PointParPoint fonts draw anything here.
    ''' </summary>
    Public Overrides Sub GetImage(ByRef oResult As System.Drawing.Bitmap, ByVal iASCIICODE_OR_UNICODE As Integer, Optional ByVal bMustRefresh As Boolean = False)
        Dim oGraphic As Graphics = Graphics.FromImage(oResult)

        Dim fWFactor As Single
        Dim fHFactor As Single


        ' Example: a 100-pixel-wide bitmap with iMaxWidth 48 gives fWFactor 100 / 50 = 2, so font
        ' X 10 lands at pixel 20; with the same numbers for height, font Y 10 lands at 2 * (48 -
        ' 10) = 76.
        fWFactor = oResult.Width / (iMaxWidth + 2)
        fHFactor = oResult.Height / (iMaxHeight + 2)

        oGraphic.PixelOffsetMode = Drawing2D.PixelOffsetMode.None
        oGraphic.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
        oGraphic.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        '** reset background
        oGraphic.Clear(Color.White)
        Dim iTrace As Integer = 2
        ' Pen width and dot size grow with the font-to-bitmap ratio. Int rounds down, so iMaxWidth
        ' 300 on a 100-pixel bitmap gives 3, and anything under one bitmap width gives 0, which is
        ' raised to 1 below.
        iTrace = Int(iMaxWidth / oResult.Width)
        If iTrace < 1 Then
            iTrace = 1
        End If
        Dim iContourIndex As Integer
        Dim iPointIndex As Integer
        Dim ptDest As System.Drawing.Point
        Dim ptStart As System.Drawing.Point



        '** make sure there is a character to display
        If CType(Me.Characters(iASCIICODE_OR_UNICODE.ToString), CCharacterPO3).Contours.Count > 0 Then

            Dim oCharacter As CCharacter = Me.Characters(iASCIICODE_OR_UNICODE.ToString)

            '** display a single character
            For iContourIndex = 1 To oCharacter.Contours.Count
                ' TraitContinu draws every contour as a polyline whatever its PenDown tag. The
                ' first pass draws from the first point to itself, and each later point is joined
                ' to the one before.
                If Type = FontTypes.TraitContinu Then
                    ptStart = oCharacter.Contours(iContourIndex).Item(1)

                    For iPointIndex = 1 To oCharacter.Contours(iContourIndex).Count
                        ptDest = oCharacter.Contours(iContourIndex).item(iPointIndex)
                        oGraphic.DrawLine(New Pen(Color.Black, iTrace), fWFactor * ptStart.X, fHFactor * (iMaxHeight - ptStart.Y), fWFactor * ptDest.X, fHFactor * (iMaxHeight - ptDest.Y))
                        ptStart = ptDest
                    Next iPointIndex

                ElseIf Type = FontTypes.PointParPoint Then
                    ' PointParPoint draws only contours tagged as pen-down, as one filled circle 2
                    ' * iTrace + 1 pixels across for each point.
                    If oCharacter.PenDown(iContourIndex) Then
                        For iPointIndex = 1 To oCharacter.Contours(iContourIndex).Count
                            ptDest = oCharacter.Contours(iContourIndex).item(iPointIndex)
                            oGraphic.FillEllipse(New SolidBrush(Color.Black), fWFactor * (ptDest.X + 1 - iTrace), fHFactor * (iMaxHeight - ptDest.Y + 1 - iTrace), 2 * iTrace + 1, 2 * iTrace + 1)
                        Next iPointIndex
                    End If
                End If
            Next iContourIndex
        End If
    End Sub

    Protected Overloads Overrides Function GetMaxWidth() As Integer
        Dim c As CCharacterPO3
        ' This local hides the iMaxWidth used by Load and GetImage, so the method returns the
        ' widest XMax without updating that value; an empty Characters gives 0.
        Dim iMaxWidth As Integer
        iMaxWidth = 0
        For Each c In Me.Characters
            iMaxWidth = Math.Max(iMaxWidth, c.XMax)
        Next
        Return iMaxWidth
    End Function

    Private Function GetMaxHeight() As Integer
        Dim c As CCharacterPO3
        Dim iMaxHeight As Integer
        ' Starts at Int32.MinValue, so an empty Characters returns that value rather than 0,
        ' unlike GetMaxWidth.
        iMaxHeight = Int32.MinValue
        For Each c In Me.Characters
            iMaxHeight = Math.Max(iMaxHeight, c.YMax)
        Next
        Return iMaxHeight
    End Function

    '******************************************************************
    '* print the font
    '******************************************************************
    Public Overrides Sub PrintPage(ByVal ev As System.Drawing.Printing.PrintPageEventArgs, ByVal LinesPerDoc As Integer, ByVal bPrintPenUps As Boolean, ByVal bPrintPUArrows As Boolean, ByVal bPrintPDArrows As Boolean, ByVal bPrintPointNumber As Boolean, ByRef CurrentPrintingIndex As Integer)
    End Sub
#End Region

#Region "Text to display"
    Public Overrides Function GetPaths(ByRef Path As Drawing2D.GraphicsPath, ByVal sText As String, ByVal BeginPoint As PointF, ByVal Height As Single, ByVal sngSpacing As Single, ByVal bCharacterCase As Boolean) As Single
    End Function

    Public Overrides Function GetRealPathsFromDatarow(ByRef PathStylusDown As System.Drawing.Drawing2D.GraphicsPath, ByRef PathStylusUp As System.Drawing.Drawing2D.GraphicsPath, ByRef TotalPath As System.Drawing.Drawing2D.GraphicsPath, ByVal dtrBlock As System.Data.DataRow, ByVal bCharacterCase As Boolean, ByRef bInLimits As Boolean, ByRef BeginPoint As System.Drawing.PointF, ByRef ExtremPoints As System.Drawing.PointF(), ByRef StartAngle As Single, ByRef SweepAngle As Single, Optional ByVal strText As String = "", Optional ByRef bDpdFont As Boolean = False) As Single
        ' Returns 0 without touching the paths when no font is loaded. An empty strText or an
        ' unrecognised BLOCKTYPE also gives 0, so MarkBlockLinear's own fallback to the TEXT
        ' column is never reached from here.
        If Me.FontLoaded = False Then
            Exit Function
        End If

        If strText <> "" Then

            Dim bkind As Object

            bkind = dtrBlock("BLOCKTYPE")

            ' LINEAR and DMC both go through MarkBlockLinear, DMC with bDMCBlock True; CIRCULAR
            ' goes to MarkBlockCircular.
            If bkind = BLOCKTYPE.LINEAR(RENRENIAWritingMode.newModel) Then
                GetRealPathsFromDatarow = MarkBlockLinear(PathStylusDown, PathStylusUp, TotalPath, dtrBlock, bCharacterCase, bInLimits, BeginPoint, ExtremPoints, StartAngle, SweepAngle, strText, , bDpdFont)
            ElseIf bkind = BLOCKTYPE.DMC(RENRENIAWritingMode.newModel) Then
                GetRealPathsFromDatarow = MarkBlockLinear(PathStylusDown, PathStylusUp, TotalPath, dtrBlock, bCharacterCase, bInLimits, BeginPoint, ExtremPoints, StartAngle, SweepAngle, strText, True, bDpdFont)
            ElseIf bkind = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.newModel) Then
                GetRealPathsFromDatarow = MarkBlockCircular(PathStylusDown, PathStylusUp, TotalPath, dtrBlock, bCharacterCase, bInLimits, BeginPoint, ExtremPoints, StartAngle, SweepAngle, strText, bDpdFont)

            End If
        End If
    End Function

    Public Function MarkBlockLinear(ByRef PathStylusDown As System.Drawing.Drawing2D.GraphicsPath, ByRef PathStylusUp As System.Drawing.Drawing2D.GraphicsPath, ByRef TotalPath As System.Drawing.Drawing2D.GraphicsPath, ByVal dtrBlock As System.Data.DataRow, ByVal bCharacterCase As Boolean, ByRef bInLimits As Boolean, ByRef BeginPoint As System.Drawing.PointF, ByRef ExtremPoints As System.Drawing.PointF(), ByRef StartAngle As Single, ByRef SweepAngle As Single, Optional ByVal strText As String = "", Optional ByVal bDMCBlock As Boolean = False, Optional ByRef bDpdFont As Boolean = False) As Single
        ' Builds the marking path for straight text. Characters are laid end to end in font units,
        ' then the whole string is italicised, justified, scaled, rotated and moved to the block
        ' position in pixels. ExtremPoints receives the transformed bounding corners, BeginPoint
        ' the block origin in pixels, and bInLimits whether every point lies inside the axis area.
        ' The return value is the largest X reached in font units, before any effect.
        Dim strChar As String
        Dim shCode As Integer

        If strText Is Nothing Then
            strText = ""
        End If

        If strText = "" Then
            strChar = Convert.ToString(dtrBlock("TEXT"))
        Else
            strChar = strText
        End If

        Dim sngHeight As Single
        Dim sngSpacing As Single
        Dim sngCompression As Single
        Dim sngAngle As Single

        sngHeight = Convert.ToSingle(dtrBlock("HEIGHT")) * AxisConfiguration.sngPixelConversion
        ' SPACING and COMPRESSION are percentages and become fractions here; SPACING scales
        ' SpaceWidth in the advance below.
        sngSpacing = Convert.ToSingle(dtrBlock("SPACING")) / 100
        sngCompression = Convert.ToSingle(dtrBlock("COMPRESSION")) / 100
        sngAngle = Convert.ToSingle(dtrBlock("ANGLE")) * Math.PI / 180


        Dim iMaxWidth As Single
        Dim oChar As CCharacterPO3
        ' Example: HEIGHT 5 with sngPixelConversion 4 gives 20 pixels. With ReferenceCharHeight
        ' 100 and COMPRESSION 80, sngWidthFactor is 20 * 0.8 / 100 = 0.16 and sngHeightFactor 0.2
        ' pixel per font unit.
        Dim sngWidthFactor As Single = sngHeight * sngCompression / CSng(Me.ReferenceCharHeight)
        Dim sngHeightFactor As Single = sngHeight / CSng(Me.ReferenceCharHeight)
        Dim fmaxY As Single
        fmaxY = Single.MinValue

        ' strText is non-empty here only when the caller passed it; text taken from the TEXT
        ' column above leaves this block skipped and the result 0.
        If Me.FontLoaded = True And strText <> "" Then
            Dim iSegment, iChar, iCounter As Integer
            Dim oLastPoint As PointF = New PointF(0, 0)
            Dim oNextPoint As PointF = New PointF(0, 0)
            Dim iLeftPixelOffset, iRightPixelOffset, iTopPixelOffset, iBottomPixelOffset As Single

            iLeftPixelOffset = AxisConfiguration.iXPixelOffset
            iRightPixelOffset = AxisConfiguration.iXPixelOffset + AxisConfiguration.sngXCourse
            iTopPixelOffset = AxisConfiguration.iYPixelOffset
            iBottomPixelOffset = AxisConfiguration.iYPixelOffset + AxisConfiguration.sngYCourse


            ' Starts with one default slot, which the first contributing character replaces while
            ' lSegmentsArraySlot is -1. If no character contributes points, that single default
            ' point at the origin goes through all the later steps.
            Dim Segments(0) As StructExtendedPoint
            Dim lSegmentsArraySlot As Integer = -1
            Dim sngLeft1, sngTop1, sngRight1, sngBottom1 As Single
            Dim arrBoundRectangle() As StructExtendedPoint
            Dim lastangle As Single
            Dim textlength As Integer

            textlength = strChar.Length - 1
            For iChar = 0 To textlength
                oChar = New CCharacterPO3
                ' AscW gives the UTF-16 code unit, whose decimal string is the collection key. A
                ' character missing from the font throws on lookup, and the empty Catch skips it
                ' with no advance.
                shCode = AscW(strChar.Substring(iChar, 1))
                Try
                    oChar = CType(Me.Characters(shCode.ToString), CCharacterPO3)
                    ' The advance is the width from XRef to XMax plus the spacing share of
                    ' SpaceWidth. For example XMax 60, XRef 5, SPACING 50 and SpaceWidth 50 move
                    ' the pen 55 + 0.5 * 50 = 80 font units.
                    oNextPoint.X = oLastPoint.X + CSng(oChar.XMax - oChar.XRef) + sngSpacing * CSng(Me.SpaceWidth)
                    oNextPoint.Y = oLastPoint.Y


                    '** manage space (between character) case
                    If strChar.Substring(iChar, 1) <> " " Then
                        ' A space found in the font advances the pen but adds no points. Any other
                        ' character grows the array by its segment count, and each of its points
                        ' is placed at the pen position plus XRef and YRef.
                        If lSegmentsArraySlot = -1 Then
                            ReDim Preserve Segments(oChar.Segments.GetUpperBound(0))
                        Else
                            ReDim Preserve Segments(Segments.GetUpperBound(0) + 1 + oChar.Segments.GetUpperBound(0))
                        End If
                        For iSegment = 0 To oChar.Segments.GetUpperBound(0)
                            lSegmentsArraySlot += 1
                            Segments(lSegmentsArraySlot).pt = New PointF(CSng(oChar.Segments(iSegment).pt.X) + oLastPoint.X + oChar.XRef, CSng(oChar.Segments(iSegment).pt.Y) + oLastPoint.Y + oChar.YRef)
                            Segments(lSegmentsArraySlot).type = oChar.Segments(iSegment).type
                        Next iSegment
                    End If

                    oLastPoint = oNextPoint

                Catch

                End Try
            Next
            ' The largest X before any effect becomes the return value. It starts at 0, so text
            ' lying entirely at negative X returns 0.
            For iSegment = 0 To Segments.GetUpperBound(0)
                iMaxWidth = Math.Max(Segments(iSegment).pt.X, iMaxWidth)
            Next

            '* apply effects
            Dim strEffect As String
            strEffect = DirectCast(dtrBlock("EFFECT"), String)

            If strEffect = Effect.NORMAL(RENRENIAWritingMode.newModel) Then

                ' NORMAL negates Y, MIRRORED negates X and Y, and INVERTED negates X only; any
                ' other EFFECT value leaves both factors positive. The signs take effect later in
                ' MultSegment, after justification.
                sngHeightFactor = -sngHeightFactor

            ElseIf strEffect = Effect.MIRRORED(RENRENIAWritingMode.newModel) Then
                sngWidthFactor = -sngWidthFactor
                sngHeightFactor = -sngHeightFactor

            ElseIf strEffect = Effect.INVERTED(RENRENIAWritingMode.newModel) Then
                sngWidthFactor = -sngWidthFactor

            End If

            ' Italic receives the negated ITALIC angle and shears X by Y * tan(ITALIC degrees), so
            ' ITALIC 45 moves a sheared point (10, 20) to (30, 20). The shear is applied in font
            ' units, before scaling.
            Italic(Segments, -dtrBlock("ITALIC"))

            '* get the extreme points of the frame
            sngLeft1 = System.Single.MaxValue
            sngTop1 = System.Single.MaxValue
            sngRight1 = System.Single.MinValue
            sngBottom1 = System.Single.MinValue
            For iSegment = 0 To Segments.GetUpperBound(0)
                sngLeft1 = Math.Min(Segments(iSegment).pt.X, sngLeft1)
                sngTop1 = Math.Min(Segments(iSegment).pt.Y, sngTop1)
                sngRight1 = Math.Max(Segments(iSegment).pt.X, sngRight1)
                sngBottom1 = Math.Max(Segments(iSegment).pt.Y, sngBottom1)
            Next iSegment

            '* save the rectangle that bounds the character
            ReDim arrBoundRectangle(3)
            For iCounter = 0 To 3
                arrBoundRectangle(iCounter).type = False
            Next iCounter
            ' The corners run bottom-left, bottom-right, top-right, top-left. They get the same
            ' translation, scaling and rotation as the points, so ExtremPoints ends up as the
            ' transformed frame.
            arrBoundRectangle(0).pt.X = sngLeft1
            arrBoundRectangle(0).pt.Y = sngBottom1
            arrBoundRectangle(1).pt.X = sngRight1
            arrBoundRectangle(1).pt.Y = sngBottom1
            arrBoundRectangle(2).pt.X = sngRight1
            arrBoundRectangle(2).pt.Y = sngTop1
            arrBoundRectangle(3).pt.X = sngLeft1
            arrBoundRectangle(3).pt.Y = sngTop1


            '* extract the maximum width of the string
            For iSegment = 0 To Segments.GetUpperBound(0)
                ' fmaxY collects the largest X here, and justification shifts the text by a
                ' fraction of it.
                fmaxY = Math.Max(Segments(iSegment).pt.X, fmaxY)
            Next

            '* apply justification
            If dtrBlock("JUSTIFICATION") <> Justification.LEFT(RENRENIAWritingMode.newModel) Then

                Dim tbjustif As Object
                tbjustif = dtrBlock("JUSTIFICATION")
                ' CENTER shifts by minus half of it and RIGHT by minus all of it, so a widest X of
                ' 200 moves the text by -100 or -200 font units; the bounding frame is shifted the
                ' same way.
                If tbjustif = Justification.CENTER(RENRENIAWritingMode.newModel) Then
                    fmaxY *= -0.5
                ElseIf tbjustif = Justification.RIGHT(RENRENIAWritingMode.newModel) Then
                    fmaxY *= -1
                End If
                TranslateSegment(Segments, fmaxY, 0)
                TranslateSegment(arrBoundRectangle, fmaxY, 0)

            End If

            ' apply inclination
            MultSegment(Segments, sngWidthFactor, sngHeightFactor)
            MultSegment(arrBoundRectangle, sngWidthFactor, sngHeightFactor)

            ' Rotation is by the negated ANGLE in degrees, about the origin and after scaling, so
            ' the text turns before the final move to the block position.
            If dtrBlock("ANGLE") <> 0 Then
                RotateSegment(Segments, -dtrBlock("ANGLE"))
                RotateSegment(arrBoundRectangle, -dtrBlock("ANGLE"))
            End If

            ' lastangle holds a distance, not an angle: the arc length 2 * pi * DMCRADIUS *
            ' DMCANGLE / 360 plus Y. Radius 10 and 90 degrees give 15.71 plus Y.
            lastangle = ((2 * Math.PI * dtrBlock("DMCRADIUS") * dtrBlock("DMCANGLE") / 360) + dtrBlock("Y"))

            ' For DMC blocks the axes swap: the top offset plus the arc distance drives the X
            ' shift, and the left offset plus block X drives the Y shift.
            If bDMCBlock = False Then
                TranslateSegment(Segments, (iLeftPixelOffset + (Convert.ToSingle(dtrBlock("X")) * AxisConfiguration.sngPixelConversion)), (iTopPixelOffset + (Convert.ToSingle(dtrBlock("Y")) * AxisConfiguration.sngPixelConversion)))
                TranslateSegment(arrBoundRectangle, (iLeftPixelOffset + (Convert.ToSingle(dtrBlock("X")) * AxisConfiguration.sngPixelConversion)), (iTopPixelOffset + (Convert.ToSingle(dtrBlock("Y")) * AxisConfiguration.sngPixelConversion)))
            Else
                TranslateSegment(Segments, (iTopPixelOffset + (lastangle * AxisConfiguration.sngPixelConversion)), (iLeftPixelOffset + (Convert.ToSingle(dtrBlock("X")) * AxisConfiguration.sngPixelConversion)))
                TranslateSegment(arrBoundRectangle, (iTopPixelOffset + (lastangle * AxisConfiguration.sngPixelConversion)), (iLeftPixelOffset + (Convert.ToSingle(dtrBlock("X")) * AxisConfiguration.sngPixelConversion)))
            End If

            ReDim ExtremPoints(3)
            For iSegment = 0 To 3
                ExtremPoints(iSegment) = arrBoundRectangle(iSegment).pt
            Next

            If bDMCBlock = False Then
                ' BeginPoint is computed from the block values, not from the transformed points.
                ' Only its Y depends on bInvertedAxis, and in that case it is measured up from the
                ' bottom of the axis area.
                BeginPoint.X = Convert.ToSingle(dtrBlock("X")) * AxisConfiguration.sngPixelConversion
                BeginPoint.Y = (Convert.ToSingle(dtrBlock("Y"))) * AxisConfiguration.sngPixelConversion
            Else
                BeginPoint.X = (lastangle) * AxisConfiguration.sngPixelConversion
                BeginPoint.Y = (Convert.ToSingle(dtrBlock("X"))) * AxisConfiguration.sngPixelConversion
            End If

            BeginPoint.X = BeginPoint.X + AxisConfiguration.iXPixelOffset
            If AxisConfiguration.bInvertedAxis Then
                BeginPoint.Y = AxisConfiguration.iYPixelOffset + AxisConfiguration.sngYCourse - BeginPoint.Y
            Else
                BeginPoint.Y = BeginPoint.Y + AxisConfiguration.iYPixelOffset
            End If

            '* calculate position to verify the position of points
            sngLeft1 = Single.MaxValue
            sngTop1 = Single.MaxValue
            sngRight1 = Single.MinValue
            sngBottom1 = Single.MinValue
            For iSegment = 0 To Segments.GetUpperBound(0)
                sngLeft1 = Math.Min(Segments(iSegment).pt.X, sngLeft1)
                sngTop1 = Math.Min(Segments(iSegment).pt.Y, sngTop1)
                sngRight1 = Math.Max(Segments(iSegment).pt.X, sngRight1)
                sngBottom1 = Math.Max(Segments(iSegment).pt.Y, sngBottom1)
            Next iSegment

            ' Bounds are taken again on the final pixel points. bInLimits turns False if any point
            ' leaves the rectangle set by the pixel offsets plus sngXCourse and sngYCourse.
            bInLimits = True
            If sngLeft1 < iLeftPixelOffset Then bInLimits = False
            If sngRight1 > iRightPixelOffset Then bInLimits = False
            If sngTop1 < iTopPixelOffset Then bInLimits = False
            If sngBottom1 > iBottomPixelOffset Then bInLimits = False

            '* draw path
            If Type = FontTypes.TraitContinu Then
                '** return paths of segments
                For iSegment = 0 To Segments.GetUpperBound(0)
                    ' A False type starts a new figure without drawing, so that point acts as a
                    ' move; a True type draws a line from the previous point. The first segment
                    ' must therefore be False, because no point comes before it.
                    If Segments(iSegment).type = False Then
                        PathStylusDown.StartFigure()
                    Else
                        PathStylusDown.AddLine(Segments(iSegment - 1).pt, Segments(iSegment).pt)
                    End If
                Next iSegment

            ElseIf Type = FontTypes.PointParPoint Then
                Dim sngCircleRadius As Integer

                bDpdFont = True
                ' The value is passed as the ellipse's width and height, and each point is placed
                ' at the ellipse's centre. It is stored as an Integer, so 1.5 * iZoom is rounded
                ' on assignment: iZoom 3 gives 4.5, stored as 4 under VB's round-half-to-even.
                sngCircleRadius = 1.5 * AxisConfiguration.iZoom

                For iSegment = 0 To Segments.GetUpperBound(0)
                    PathStylusDown.AddEllipse(Convert.ToInt32(Segments(iSegment).pt.X - sngCircleRadius / 2), Convert.ToInt32(Segments(iSegment).pt.Y - sngCircleRadius / 2), sngCircleRadius, sngCircleRadius)
                Next
            End If

            ' The final pixel-space points are also kept in mExtendedPoint. PathStylusDown is
            ' added to without a Reset here, unlike in MarkBlockCircular.
            mExtendedPoint = Segments
        End If

        If strText = "" Then
            MarkBlockLinear = 0
        Else
            MarkBlockLinear = Math.Abs(iMaxWidth)
        End If
    End Function


    Public Function MarkBlockCircular(ByRef PathStylusDown As System.Drawing.Drawing2D.GraphicsPath, ByRef PathStylusUp As System.Drawing.Drawing2D.GraphicsPath, ByRef TotalPath As System.Drawing.Drawing2D.GraphicsPath, ByVal dtrBlock As System.Data.DataRow, ByVal bCharacterCase As Boolean, ByRef bInLimits As Boolean, ByRef BeginPoint As System.Drawing.PointF, ByRef ExtremPoints As System.Drawing.PointF(), ByRef StartAngle As Single, ByRef SweepAngle As Single, Optional ByVal strText As String = "", Optional ByRef bDpdFont As Boolean = False) As Single
        ' Builds the path for text on a circle. The helper for the font type returns the pixel
        ' points and the final angle, which goes back through SweepAngle and as the result. For
        ' other font types nothing is built, bInLimits is left as passed and the incoming
        ' SweepAngle is returned. At least one character of the text must be found in the font,
        ' since Segments starts as Nothing.
        Dim Segments() As StructExtendedPoint
        Dim iXmax As Single

        Segments = Nothing
        If Type = FontTypes.TraitContinu Then
            '** get vector of continuous char
            SweepAngle = GetCircularVectorContinuous(Segments, dtrBlock, strText)

            Dim iLeftPixelOffset, iRightPixelOffset, iTopPixelOffset, iBottomPixelOffset As Single

            iLeftPixelOffset = AxisConfiguration.iXPixelOffset
            iRightPixelOffset = AxisConfiguration.iXPixelOffset + AxisConfiguration.sngXCourse
            iTopPixelOffset = AxisConfiguration.iYPixelOffset
            iBottomPixelOffset = AxisConfiguration.iYPixelOffset + AxisConfiguration.sngYCourse


            '* calculate position to verify the position of points
            Dim sngLeft1, sngTop1, sngRight1, sngBottom1 As Single
            Dim iSegment As Integer
            sngLeft1 = Single.MaxValue
            sngTop1 = Single.MaxValue
            sngRight1 = Single.MinValue
            sngBottom1 = Single.MinValue
            For iSegment = 0 To Segments.GetUpperBound(0)
                sngLeft1 = Math.Min(Segments(iSegment).pt.X, sngLeft1)
                sngTop1 = Math.Min(Segments(iSegment).pt.Y, sngTop1)
                sngRight1 = Math.Max(Segments(iSegment).pt.X, sngRight1)
                sngBottom1 = Math.Max(Segments(iSegment).pt.Y, sngBottom1)
            Next iSegment

            bInLimits = True
            If sngLeft1 < iLeftPixelOffset Then bInLimits = False
            If sngRight1 > iRightPixelOffset Then bInLimits = False
            If sngTop1 < iTopPixelOffset Then bInLimits = False
            If sngBottom1 > iBottomPixelOffset Then bInLimits = False

            '* draw path
            iXmax = Segments.GetUpperBound(0)

            ' The path is cleared before the figures are added, so earlier content is discarded;
            ' figures start at False points and lines join True points to the one before.
            PathStylusDown.Reset()
            For iSegment = 0 To Segments.GetUpperBound(0)
                If Segments(iSegment).type = False Then
                    PathStylusDown.StartFigure()
                Else
                    PathStylusDown.AddLine(Segments(iSegment - 1).pt, Segments(iSegment).pt)
                End If
            Next iSegment

        ElseIf Type = FontTypes.PointParPoint Then

            bDpdFont = True
            SweepAngle = GetCircularVectorDotPerDot(Segments, dtrBlock, strText)


            Dim iLeftPixelOffset, iRightPixelOffset, iTopPixelOffset, iBottomPixelOffset As Single

            iLeftPixelOffset = AxisConfiguration.iXPixelOffset
            iRightPixelOffset = AxisConfiguration.iXPixelOffset + AxisConfiguration.sngXCourse
            iTopPixelOffset = AxisConfiguration.iYPixelOffset
            iBottomPixelOffset = AxisConfiguration.iYPixelOffset + AxisConfiguration.sngYCourse


            '* calculate position to verify the position of points
            Dim sngLeft1, sngTop1, sngRight1, sngBottom1 As Single
            Dim iSegment As Int32
            Dim sngCircleRadius As Single
            sngLeft1 = Single.MaxValue
            sngTop1 = Single.MaxValue
            sngRight1 = Single.MinValue
            sngBottom1 = Single.MinValue
            For iSegment = 0 To Segments.GetUpperBound(0)
                sngLeft1 = Math.Min(Segments(iSegment).pt.X, sngLeft1)
                sngTop1 = Math.Min(Segments(iSegment).pt.Y, sngTop1)
                sngRight1 = Math.Max(Segments(iSegment).pt.X, sngRight1)
                sngBottom1 = Math.Max(Segments(iSegment).pt.Y, sngBottom1)
            Next iSegment

            bInLimits = True
            If sngLeft1 < iLeftPixelOffset Then bInLimits = False
            If sngRight1 > iRightPixelOffset Then bInLimits = False
            If sngTop1 < iTopPixelOffset Then bInLimits = False
            If sngBottom1 > iBottomPixelOffset Then bInLimits = False

            '* draw path
            Dim ibasenbsegment As Integer
            ibasenbsegment = Segments.GetUpperBound(0)
            PathStylusDown.Reset()
            ' Here the dot size stays a Single, 1.55 * iZoom, with no rounding.
            sngCircleRadius = 1.55 * AxisConfiguration.iZoom

            For iSegment = 0 To ibasenbsegment
                PathStylusDown.AddEllipse(Convert.ToInt32(Segments(iSegment).pt.X - sngCircleRadius / 2),
                              Convert.ToInt32(Segments(iSegment).pt.Y - sngCircleRadius / 2),
                              sngCircleRadius, sngCircleRadius)
            Next iSegment
        End If
        Return SweepAngle

    End Function

    Private Function GetCircularVectorContinuous(ByRef Segments As StructExtendedPoint(), ByVal dtrBlock As DataRow, Optional ByVal strText As String = "") As Single
        ' When calling function to make path from a T500 Document ...:
        ' Text should be considered as C O C O C O etc - COCOCOCOCO ...
        ' Need to call place adapt & transform & translate every time the current char changes (no call to bloc.apply anymore...)
        Dim Yoffset As Single
        ' Places the characters one after another around the circle, starting from the block
        ' ANGLE, which is negated on an inverted axis and overwrites this first value.
        ' CircularVector scales and places each character found and returns the angle after it,
        ' and Yoffset is subtracted between characters to leave a gap.
        ' EffectsPlaceAdaptCircularVector then justifies the combined points and converts them to
        ' pixels, and the final angle is returned.
        Dim sngAngle As Single = CSng(dtrBlock("ANGLE"))

        ' Yoffset is the angle whose tangent is the spacing gap divided by RADIUS. SpaceWidth 50,
        ' SPACING 100, HEIGHT 10 and ReferenceCharHeight 100 give a gap of 5; over RADIUS 50 that
        ' is atan(0.1), about 5.71 degrees.
        Yoffset = (CSng(SpaceWidth) * dtrBlock("SPACING") * 0.01 * dtrBlock("HEIGHT")) / CSng(ReferenceCharHeight)
        Yoffset = Yoffset / dtrBlock("RADIUS")
        Yoffset = Math.Atan(Yoffset)

        Yoffset = Yoffset * (180 / Math.PI)
        Yoffset = Math.Abs(Yoffset)

        If AxisConfiguration.bInvertedAxis Then
            sngAngle = -dtrBlock("ANGLE")
        Else
            sngAngle = dtrBlock("ANGLE")
        End If
        ' The gap is negated for counterclockwise marking on a normal axis or clockwise marking on
        ' an inverted axis, the same test CircularVector uses to choose its turning direction.
        If (AxisConfiguration.bInvertedAxis AndAlso dtrBlock("MARKINGSENSE") = Trigo.CLOCKWISE(RENRENIAWritingMode.oldModel)) OrElse
                                ((Not AxisConfiguration.bInvertedAxis) AndAlso dtrBlock("MARKINGSENSE") = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.oldModel)) Then
            Yoffset = -Yoffset
        End If

        If strText Is Nothing Then
            strText = ""
        End If

        If strText = "" Then
            strText = dtrBlock("TEXT")
        End If
        Dim iLastCharIndex As Integer = strText.Length - 1

        Dim Xmaxfid As Short
        Dim Ymaxfid As Short
        Dim oCurrentSymbol As CCharacterPO3
        Dim XRefTmp As Short
        Dim YRefTmp As Short
        Dim charindex As Integer
        Dim iSegment As Integer
        Dim curcharnb As Integer
        Dim Segmentreal() As StructExtendedPoint
        Dim ibasenbsegment As Integer


        ibasenbsegment = -1
        curcharnb = 0

        ' A character missing from the font throws on lookup and is skipped by the empty Catch,
        ' with no angle advance and no gap.
        For curcharnb = 0 To iLastCharIndex
            oCurrentSymbol = New CCharacterPO3
            charindex = AscW(strText.Substring(curcharnb, 1))
            Try
                oCurrentSymbol = Characters(charindex.ToString)

                ' The points are copied element by element into Segmentreal, because
                ' CircularVector transforms its array in place and the font's stored segments must
                ' stay in font units.
                ReDim Segmentreal(oCurrentSymbol.Segments.GetUpperBound(0))
                If ibasenbsegment = -1 Then
                    ReDim Segments(oCurrentSymbol.Segments.GetUpperBound(0))
                Else
                    ' The output array grows to hold this character's points right after those
                    ' already placed; ibasenbsegment is the last filled index, or -1 before the
                    ' first character.
                    ReDim Preserve Segments(ibasenbsegment + oCurrentSymbol.Segments.GetUpperBound(0) + 1)
                End If

                '* transfert segments from oCurentsimbol to Segments
                For iSegment = 0 To oCurrentSymbol.Segments.GetUpperBound(0)
                    Segmentreal(iSegment).pt = oCurrentSymbol.Segments(iSegment).pt
                    Segmentreal(iSegment).type = oCurrentSymbol.Segments(iSegment).type
                Next iSegment

                Xmaxfid = oCurrentSymbol.XMax
                Ymaxfid = oCurrentSymbol.YMax
                ' XRef and YRef are passed negated; CircularVector scales them and uses them to
                ' centre the character before placing it.
                XRefTmp = CShort(oCurrentSymbol.XRef * -1)
                YRefTmp = CShort(oCurrentSymbol.YRef * -1)

                sngAngle = CircularVector(Segmentreal, dtrBlock, Xmaxfid, Ymaxfid, sngAngle, XRefTmp, YRefTmp)

                '* add offset
                If curcharnb < iLastCharIndex Then
                    ' No gap follows the last character, so the returned angle ends at its
                    ' trailing edge.
                    sngAngle = sngAngle - Yoffset
                End If

                For iSegment = 0 To Segmentreal.GetUpperBound(0)
                    Segments(ibasenbsegment + iSegment + 1) = Segmentreal(iSegment)
                Next iSegment

                ibasenbsegment = ibasenbsegment + (Segmentreal.GetUpperBound(0) + 1)
            Catch
            End Try
        Next curcharnb

        ' Called once for the whole string with the final angle, which sets how far justification
        ' turns the text.
        EffectsPlaceAdaptCircularVector(Segments, dtrBlock, sngAngle)

        Return sngAngle

    End Function

    Private Function GetCircularVectorDotPerDot(ByRef Segments As StructExtendedPoint(), ByVal dtrBlock As DataRow, Optional ByVal strText As String = "") As Single
        ' When calling function to make path from a T500 Document ...:
        ' Text should be considered as C O C O C O etc - COCOCOCOCO ...
        ' Need to call place adapt & transform & translate every time the current char changes (no call to bloc.apply anymore...)
        Dim Yoffset As Single
        ' Runs the same steps as GetCircularVectorContinuous, statement for statement;
        ' MarkBlockCircular only draws the result as dots instead of lines, so a change to the
        ' placement logic belongs in both methods.
        Dim sngAngle As Single = CSng(dtrBlock("ANGLE"))

        Yoffset = (CSng(SpaceWidth) * dtrBlock("SPACING") * 0.01 * dtrBlock("HEIGHT")) / CSng(ReferenceCharHeight)
        Yoffset = Yoffset / dtrBlock("RADIUS")
        Yoffset = Math.Atan(Yoffset)

        Yoffset = Yoffset * (180 / Math.PI)
        Yoffset = Math.Abs(Yoffset)

        If AxisConfiguration.bInvertedAxis Then
            sngAngle = -dtrBlock("ANGLE")
        Else
            sngAngle = dtrBlock("ANGLE")
        End If
        If (AxisConfiguration.bInvertedAxis AndAlso dtrBlock("MARKINGSENSE") = Trigo.CLOCKWISE(RENRENIAWritingMode.oldModel)) OrElse
                                ((Not AxisConfiguration.bInvertedAxis) AndAlso dtrBlock("MARKINGSENSE") = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.oldModel)) Then
            Yoffset = -Yoffset
        End If

        If strText Is Nothing Then
            strText = ""
        End If
        If strText = "" Then
            strText = dtrBlock("TEXT")
        End If
        Dim iLastCharIndex As Integer = strText.Length - 1

        Dim Xmaxfid As Short
        Dim Ymaxfid As Short
        Dim oCurrentSymbol As CCharacterPO3
        Dim XRefTmp As Short
        Dim YRefTmp As Short
        Dim charindex As Integer
        Dim iSegment As Integer
        Dim curcharnb As Integer
        Dim Segmentreal() As StructExtendedPoint
        Dim ibasenbsegment As Integer


        ibasenbsegment = -1
        curcharnb = 0

        For curcharnb = 0 To iLastCharIndex
            oCurrentSymbol = New CCharacterPO3
            charindex = AscW(strText.Substring(curcharnb, 1))
            Try
                oCurrentSymbol = Characters(charindex.ToString)

                ReDim Segmentreal(oCurrentSymbol.Segments.GetUpperBound(0))
                If ibasenbsegment = -1 Then
                    ReDim Segments(oCurrentSymbol.Segments.GetUpperBound(0))
                Else
                    ReDim Preserve Segments(ibasenbsegment + oCurrentSymbol.Segments.GetUpperBound(0) + 1)
                End If

                '* transfert segments from oCurentsimbol to Segments
                For iSegment = 0 To oCurrentSymbol.Segments.GetUpperBound(0)
                    Segmentreal(iSegment).pt = oCurrentSymbol.Segments(iSegment).pt
                    Segmentreal(iSegment).type = oCurrentSymbol.Segments(iSegment).type
                Next iSegment

                Xmaxfid = oCurrentSymbol.XMax
                Ymaxfid = oCurrentSymbol.YMax
                XRefTmp = CShort(oCurrentSymbol.XRef * -1)
                YRefTmp = CShort(oCurrentSymbol.YRef * -1)

                sngAngle = CircularVector(Segmentreal, dtrBlock, Xmaxfid, Ymaxfid, sngAngle, XRefTmp, YRefTmp)

                '* add offset
                If curcharnb < iLastCharIndex Then
                    sngAngle = sngAngle - Yoffset
                End If

                For iSegment = 0 To Segmentreal.GetUpperBound(0)
                    Segments(ibasenbsegment + iSegment + 1) = Segmentreal(iSegment)
                Next iSegment

                ibasenbsegment = ibasenbsegment + (Segmentreal.GetUpperBound(0) + 1)
            Catch
            End Try
        Next curcharnb

        EffectsPlaceAdaptCircularVector(Segments, dtrBlock, sngAngle)

        Return sngAngle

    End Function


    '******************************************************************
    '* Methods for currently unused "single string" of chars display
    '******************************************************************
    Public Overrides Function GetRealPaths(ByRef PathStylusDown As Drawing2D.GraphicsPath, _
                                           ByRef PathStylusUp As Drawing2D.GraphicsPath, _
                                           ByRef TotalPath As Drawing2D.GraphicsPath, _
                                           ByVal sText As String, _
                                           ByRef BeginPoint As PointF, _
                                           ByVal Height As Single, _
                                           ByVal sngSpacing As Single, _
                                           ByVal sngCompression As Single, _
                                           ByVal Inclination As Single, _
                                           ByVal sngAngle As Single, _
                                           ByVal iCentered As Integer, _
                                           ByVal bCharacterCase As Boolean, _
                                           ByRef bInLimits As Boolean) As Single
    End Function

    Private Function GetVectorContinuous() As Integer
    End Function

    Private Sub Italic(ByRef Segments As StructExtendedPoint(), ByVal sngAngle As Single, Optional ByVal bRadialBlock As Boolean = False)
        ' Shears points horizontally in place: X gains Y * tan(-sngAngle degrees), so callers pass
        ' the negated ITALIC value to shear by tan(ITALIC). When sngAngle is positive or
        ' bRadialBlock is True, every point is sheared. Otherwise shearing starts at the first
        ' point whose type is True, or at the last point, and the leading figure-start points are
        ' left unchanged.
        Dim indexDernierPointVectCourant%
        Dim lgVect%
        Dim ratio!
        Dim ind As Integer

        indexDernierPointVectCourant = -1
        lgVect = Segments.GetUpperBound(0)

        ratio = Math.Tan(((-sngAngle * Math.PI) / 180))

        If sngAngle > 0 Or bRadialBlock Then
            indexDernierPointVectCourant = 0
        Else
            ' Example: types False, True, True give a start index of 1, so only the first point
            ' keeps its X.
            Do
                indexDernierPointVectCourant = indexDernierPointVectCourant + 1
            Loop While (Not Segments(indexDernierPointVectCourant).type) AndAlso (indexDernierPointVectCourant <> lgVect)
        End If

        For ind = indexDernierPointVectCourant To lgVect
            Segments(ind).pt.X += Segments(ind).pt.Y * ratio
        Next
    End Sub

    Private Sub TranslateSegment(ByRef Segments As StructExtendedPoint(), ByVal tx As Single, ByVal ty As Single)

        Dim iSegment As Integer

        For iSegment = 0 To Segments.GetUpperBound(0)
            Segments(iSegment).pt.X += tx
            Segments(iSegment).pt.Y += ty
        Next iSegment
    End Sub

    Private Sub MultSegment(ByRef Segments As StructExtendedPoint(), ByVal Factor_X As Single, ByVal Factor_Y As Single)
        Dim iSegment As Integer

        ' Scaling is about the origin, which is why MarkBlockLinear justifies in font units before
        ' calling this and moves the text to the block position afterwards.
        For iSegment = 0 To Segments.GetUpperBound(0)
            Segments(iSegment).pt.X *= Factor_X
            Segments(iSegment).pt.Y *= Factor_Y
        Next iSegment

    End Sub

    Private Sub RotateSegment(ByRef Segments As StructExtendedPoint(), ByVal angle As Single)
        ' Rotates every point about the origin by angle degrees with the standard rotation matrix,
        ' so 90 degrees takes (1, 0) to (0, 1). The old X is saved first because the new Y needs
        ' it.
        Dim UpperBo As Integer
        UpperBo = Segments.GetUpperBound(0)

        Dim arc, Sina, cosa As Single
        Dim iSegment As Integer
        Dim xtmp, ytmp As Single

        ' Angle of rotation in radians
        arc = angle * Math.PI / 180

        ' Calc sine and cosine of angle of rotation
        Sina = System.Convert.ToSingle(Math.Sin(arc))
        cosa = System.Convert.ToSingle(Math.Cos(arc))

        '* calculate new coordinates of points
        For iSegment = 0 To UpperBo
            ' calc rotated x,y of each point of the original rectangle
            xtmp = Segments(iSegment).pt.X
            ytmp = Segments(iSegment).pt.Y
            Segments(iSegment).pt.X = xtmp * cosa - ytmp * Sina
            Segments(iSegment).pt.Y = xtmp * Sina + ytmp * cosa
        Next iSegment
    End Sub

    Private Sub CounterclockwiseTransform(ByRef Segments As StructExtendedPoint(), ByVal Xmax_mm As Single, ByVal Xref As Single, ByVal Yref As Single)
        Dim iIndexTmp As Integer

        ' Shifts X by minus half of (Xmax_mm + Xref), then negates Y and adds Yref. CircularVector
        ' passes the scaled width and the scaled, negated XRef and YRef.
        For iIndexTmp = 0 To Segments.GetUpperBound(0)
            Segments(iIndexTmp).pt.X -= (Xmax_mm + Xref) / 2
            Segments(iIndexTmp).pt.Y = (Segments(iIndexTmp).pt.Y * -1) + Yref
        Next iIndexTmp

    End Sub

    Private Sub PlaceCaractOnCircle(ByRef Segments As StructExtendedPoint(), ByVal alphaC As Single, ByVal alphaT As Single, ByVal rayon As Single, ByVal ellipse_ratio As Integer, ByVal radialdirection As String, ByVal size As Single)
        ' Rotates the character by alphaC degrees about its own origin, then moves it to the point
        ' at angle alphaT on a circle of radius rayon, pushed out by size when radialdirection is
        ' the counterclockwise value. Only the Y of that target point is scaled by ellipse_ratio
        ' percent, so 50 halves it and places the text on an ellipse without squashing the
        ' character itself.
        Dim iIndexTmp As Integer
        Dim Sina, cosa As Single
        Dim Translatex, TranslateY As Single
        Dim oldx, oldy As Single
        Dim arc As Single
        ' Angle of rotation in radians
        arc = alphaC * Math.PI / 180

        ' Calc sine and cosine of angle of rotation
        Sina = CType(Math.Sin(arc), Single)
        cosa = CType(Math.Cos(arc), Single)

        arc = alphaT * Math.PI / 180

        'calc translation coordinate for the caracter : the middle of the lett character that is place followed by the center of the text placed on the circle
        If radialdirection = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.oldModel) Then
            Translatex = CType((rayon + size) * Math.Cos(arc), Single)
            TranslateY = CType((rayon + size) * Math.Sin(arc), Single)
        Else
            Translatex = CType(rayon * Math.Cos(arc), Single)
            TranslateY = CType(rayon * Math.Sin(arc), Single)
        End If
        TranslateY = TranslateY * (ellipse_ratio * 0.01)

        '* calculate new coordinates of points
        For iIndexTmp = 0 To Segments.GetUpperBound(0)
            ' calc rotated x,y of each point of the original rectangle
            oldx = Segments(iIndexTmp).pt.X
            oldy = Segments(iIndexTmp).pt.Y
            Segments(iIndexTmp).pt.X = oldx * cosa - oldy * Sina + Translatex
            Segments(iIndexTmp).pt.Y = oldx * Sina + oldy * cosa + TranslateY
        Next iIndexTmp

    End Sub

    Private Sub EffectsPlaceAdaptCircularVector(ByRef Segments As StructExtendedPoint(), ByVal dtrBlock As DataRow, ByVal lastangle As Single)
        ' Final step for circular text. It rotates the whole string about the circle centre to
        ' apply justification, mirrors X for MIRRORED, then converts from block units to screen
        ' pixels, negating Y before the block Y position is added.
        Dim iSegment As Integer
        Dim endSegment As Integer

        Dim cariniX As Single

        Dim Sina, cosa As Single
        Dim xtmp, ytmp As Single

        Dim alpha As Single

        endSegment = Segments.GetUpperBound(0)
        cariniX = 1
        Dim sngAngle As Single
        sngAngle = 0
        If AxisConfiguration.bInvertedAxis Then
            sngAngle = -dtrBlock("ANGLE")
        Else
            sngAngle = dtrBlock("ANGLE")
        End If
        alpha = 0.0

        '* only justification left, center, right is handled
        Dim tbjust As Object
        tbjust = dtrBlock("JUSTIFICATION")
        If tbjust = Justification.CENTER(RENRENIAWritingMode.newModel) Then
            ' alpha is a share of the angle swept from the start ANGLE to lastangle: half for
            ' CENTER, all of it for RIGHT, none for LEFT. For example a start of 90 and a last
            ' angle of 60 give a 15-degree turn for CENTER. Its sign follows the same direction
            ' test as the gap between characters.
            alpha = Math.Abs(sngAngle - lastangle) / 2
        ElseIf tbjust = Justification.RIGHT(RENRENIAWritingMode.newModel) Then
            alpha = Math.Abs(sngAngle - lastangle)
        ElseIf tbjust = Justification.LEFT(RENRENIAWritingMode.newModel) Then

        End If
        If (AxisConfiguration.bInvertedAxis AndAlso dtrBlock("MARKINGSENSE") = Trigo.CLOCKWISE(RENRENIAWritingMode.oldModel)) OrElse
            ((Not AxisConfiguration.bInvertedAxis) AndAlso dtrBlock("MARKINGSENSE") = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.oldModel)) Then
            alpha = -alpha
        End If

        ' apply inclination
        If dtrBlock("EFFECT") = Effect.MIRRORED(RENRENIAWritingMode.newModel) Then
            cariniX = -1
        End If

        alpha = alpha * (Math.PI / 180)
        Sina = CType(Math.Sin(alpha), Single)
        cosa = CType(Math.Cos(alpha), Single)

        '* calculate new coordinates of points
        For iSegment = 0 To endSegment
            ' calc rotated x,y of each point of the original rectangle
            xtmp = Segments(iSegment).pt.X
            ytmp = Segments(iSegment).pt.Y
            ' Each point is rotated by alpha, offset by the block X and Y, multiplied by
            ' sngPixelConversion and shifted by the pixel offsets. For example (2, 3) with no
            ' rotation, block X 10, Y 5, conversion 4 and zero offsets becomes (48, 8).
            Segments(iSegment).pt.X = (((xtmp * cosa - ytmp * Sina) * cariniX) + dtrBlock("X")) * AxisConfiguration.sngPixelConversion + AxisConfiguration.iXPixelOffset
            Segments(iSegment).pt.Y = ((-(xtmp * Sina + ytmp * cosa)) + dtrBlock("Y")) * AxisConfiguration.sngPixelConversion + AxisConfiguration.iYPixelOffset
        Next iSegment

    End Sub

    Private Function CircularVector(ByRef Segments As StructExtendedPoint(), ByVal dtrBlock As DataRow, ByVal lchar As Single, ByVal hchar As Single, ByVal angle As Single, ByVal Xref As Integer, ByVal Yref As Integer) As Single
        '* translate character

        Dim lastangle As Single
        ' Scales one character to block units, centres it, italicises it and places it on the
        ' circle. It returns the angle where the next character starts, one character width
        ' further round in the turning direction.
        Dim letterangle As Single
        Dim offsetangle As Single
        Dim marginangle As Single
        Dim blockmargin As Single
        Dim tmphorizpos As Single
        Dim tmpverticalpos As Single

        letterangle = 0.0 : offsetangle = 0.0 : marginangle = 0.0 : blockmargin = 0.0

        Dim curheigthblock As Single

        Dim ResCompFactor As Single
        tmphorizpos = 0.0 : tmpverticalpos = 0.0

        curheigthblock = Convert.ToSingle(dtrBlock("HEIGHT"))
        ResCompFactor = Convert.ToSingle(dtrBlock("COMPRESSION")) * 0.01
        ' Same factors as in MarkBlockLinear but without pixel conversion, which
        ' EffectsPlaceAdaptCircularVector applies later to the whole string.
        Dim sngWidthFactor As Single = curheigthblock * ResCompFactor / CSng(ReferenceCharHeight)
        Dim sngHeightFactor As Single = curheigthblock / CSng(ReferenceCharHeight)
        tmphorizpos = Xref * sngWidthFactor
        tmpverticalpos = Yref * sngHeightFactor
        lchar = lchar * sngWidthFactor
        hchar = hchar * sngHeightFactor

        MultSegment(Segments, sngWidthFactor, sngHeightFactor)
        ' offsetangle is the angle the scaled width lchar subtends at the centre. Since atan(2R /
        ' lchar) equals 90 - atan(lchar / 2R), 180 - 2 * letterangle is 2 * atan(lchar / 2R). For
        ' example R 50 and lchar 10 give letterangle 84.29 and offsetangle 11.42 degrees.
        letterangle = ((2 * dtrBlock("RADIUS")) / lchar)
        letterangle = Math.Atan(letterangle)
        letterangle = (letterangle * 180) / Math.PI
        offsetangle = 180 - ((2) * Math.Abs(letterangle))


        ' Centring depends on the raw marking sense. Counterclockwise uses
        ' CounterclockwiseTransform, which also flips Y; otherwise the character is shifted by
        ' minus half of (width plus tmphorizpos) in X and by minus tmpverticalpos in Y.
        If dtrBlock("MARKINGSENSE") = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.oldModel) Then
            CounterclockwiseTransform(Segments, lchar, tmphorizpos, tmpverticalpos)
        Else

            TranslateSegment(Segments, -(lchar + tmphorizpos) / 2, -tmpverticalpos)
        End If

        '* put in italic
        Italic(Segments, -dtrBlock("ITALIC"), True)

        ' The turning direction uses the axis-adjusted test. In both branches lastangle ends as
        ' the character's mid-angle and marginangle equals lastangle - 90. For example, turning
        ' clockwise from 90 with offsetangle 11.42 gives a next angle of 78.58, lastangle 84.29
        ' and marginangle -5.71.
        If (AxisConfiguration.bInvertedAxis AndAlso dtrBlock("MARKINGSENSE") = Trigo.CLOCKWISE(RENRENIAWritingMode.oldModel)) OrElse
            ((Not AxisConfiguration.bInvertedAxis) AndAlso dtrBlock("MARKINGSENSE") = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.oldModel)) Then
            '* turn counterclockwise
            marginangle = -(180 - (angle + (Math.Abs(letterangle)) + offsetangle))

            MultSegment(Segments, -1, 1)
            angle = angle + offsetangle
            lastangle = angle - (offsetangle / 2)

        Else
            '* turn clockwise
            marginangle = -(180 - (angle + (Math.Abs(letterangle))))
            angle = angle - offsetangle
            lastangle = angle + (offsetangle / 2)
        End If

        '* place sur le cercle
        PlaceCaractOnCircle(Segments, marginangle, lastangle, dtrBlock("RADIUS"), dtrBlock("YCOEFF"), dtrBlock("MARKINGSENSE"), dtrBlock("HEIGHT"))
        CircularVector = angle
    End Function

    Private Sub Italic()
    End Sub

    Private Sub MultSegment(ByRef PathStylusDown As Drawing2D.GraphicsPath, ByVal Factor_X As Single, ByVal Factor_Y As Single)
    End Sub

    Private Sub RotateSegment()
    End Sub
#End Region

    '******************************************************************
    '* read bytes, in the good order
    '******************************************************************
    Public Shared Function ReadBigEndian(ByVal ResultType As System.Type, ByVal Reader As System.IO.BinaryReader) As Object
        ' Reads one value of the requested type and returns it boxed. Multi-byte values are
        ' reversed before BitConverter, which turns the file's big-endian bytes into native order
        ' on a little-endian machine. The type is matched by its name string, and any type not
        ' listed returns Nothing without reading.
        Dim ArrayOfBytes() As Byte

        Select Case ResultType.ToString
            Case GetType(Byte).ToString
                Return (Reader.ReadByte())
            Case GetType(Int16).ToString
                ' If the stream ends early, ReadBytes returns fewer bytes and BitConverter throws,
                ' and ReadByte throws at the end of the stream too; the load loops catch these.
                ArrayOfBytes = Reader.ReadBytes(2)
                Array.Reverse(ArrayOfBytes)
                Return (BitConverter.ToInt16(ArrayOfBytes, 0))
            Case GetType(UInt16).ToString
                ArrayOfBytes = Reader.ReadBytes(2)
                Array.Reverse(ArrayOfBytes)
                Return (BitConverter.ToUInt16(ArrayOfBytes, 0))
            Case GetType(Integer).ToString
                ArrayOfBytes = Reader.ReadBytes(4)
                Array.Reverse(ArrayOfBytes)
                Return (BitConverter.ToInt32(ArrayOfBytes, 0))
            Case GetType(UInteger).ToString
                ArrayOfBytes = Reader.ReadBytes(4)
                Array.Reverse(ArrayOfBytes)
                Return (BitConverter.ToUInt32(ArrayOfBytes, 0))

        End Select
        Return Nothing
    End Function

    Public Sub WriteBigEndian(ByVal Value As Byte, ByVal BinaryWriter As System.IO.BinaryWriter)
        ' Single bytes need no reordering.
        BinaryWriter.Write(Value)
    End Sub

    Public Sub WriteBigEndian(ByVal Value As UInt16, ByVal BinaryWriter As System.IO.BinaryWriter)
        Dim ArrayOfBytes() As Byte

        ' Reversed so the most significant byte is written first, the order ReadBigEndian undoes;
        ' for example 43 as a UInt16 goes out as the bytes 0 then 43.
        ArrayOfBytes = BitConverter.GetBytes(Value)
        Array.Reverse(ArrayOfBytes)
        BinaryWriter.Write(ArrayOfBytes)
    End Sub

    Public Sub WriteBigEndian(ByVal Value As Short, ByVal BinaryWriter As System.IO.BinaryWriter)
        Dim ArrayOfBytes() As Byte

        ArrayOfBytes = BitConverter.GetBytes(Value)
        Array.Reverse(ArrayOfBytes)
        BinaryWriter.Write(ArrayOfBytes)
    End Sub

    Public Sub WriteBigEndian(ByVal Value As UInt32, ByVal BinaryWriter As System.IO.BinaryWriter)
        Dim ArrayOfBytes() As Byte

        ArrayOfBytes = BitConverter.GetBytes(Value)
        Array.Reverse(ArrayOfBytes)
        BinaryWriter.Write(ArrayOfBytes)
    End Sub

    Public Sub WriteBigEndian(ByVal Value() As Byte, ByVal BinaryWriter As System.IO.BinaryWriter)
        ' Byte arrays such as the signature and the name are written as they are, with no
        ' reversal.
        BinaryWriter.Write(Value)
    End Sub

End Class
