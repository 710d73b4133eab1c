' Turns a text into the dark/light module grid of a 2D symbol, then into drawing geometry: one
' small ellipse per dark module, the rotated and translated bounding corners, a start point, and a
' flag saying whether the symbol fits the machine's axis window. GetRealPathsFromDatarow runs the
' zint executable for DataMatrix, QR, Micro QR and Grid Matrix and parses the text file it writes
' into the shared m_strData grid; for the IQR type it builds a fixed 5x5 corner pattern with
' random filler instead. Dark cells then become points that pass through RotateSegment and
' TranslateSegment before ellipses are added to the stylus-down path. EncodeTecITDll fills the
' same grid a different way, through the TBC6 library, whose registered callback MyDrawRow appends
' each reported line as a new slice. AxisConfiguration must be set before geometry is computed,
' and each zint run deletes and rewrites one fixed result file, so calls on an instance must not
' overlap.
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Class CTecIT
    ''' <summary>
    ''' Index 0 is the automatic choice and every other entry reads "rows * columns", square sizes
    ''' first and rectangular ones after. The list is in the same order as the DATAMATRIXDIMENSIONS
    ''' index, which selects an entry, so inserting or reordering entries shifts the meaning of
    ''' stored indexes.
    ''' </summary>
    Public strDatamatrixDimensions() As String = New String() {"Auto", _
                                                               "10 * 10", "12 * 12", "14 * 14", "16 * 16", "18 * 18", _
                                                               "20 * 20", "22 * 22", "24 * 24", "26 * 26", "32 * 32", "36 * 36", _
                                                               "40 * 40", "44 * 44", "48 * 48", "52 * 52", "64 * 64", _
                                                               "72 * 72", "80 * 80", "88 * 88", "96 * 96", "104 * 104", _
                                                               "120 * 120", "132 * 132", "144 * 144", _
                                                               "8 * 18", "8 * 32", _
                                                               "12 * 26", "12 * 36", _
                                                               "16 * 36", "16 * 48"}
    ''' <summary>
    ''' Supplies the pixel offsets, course lengths, pixel-per-unit conversion and inverted-axis flag
    ''' that GetRealPathsFromDatarow reads for scaling, translation and the limits test. It has to
    ''' be filled before that method is called.
    ''' </summary>
    Public AxisConfiguration As CommonStructure.AxisConfigurationStruct
    ''' <summary>
    ''' Native barcode handle filled by BCAlloc and released by BCFree within a single
    ''' EncodeTecITDll call; after that call the field still holds the released value.
    ''' </summary>
    Public hBarcode As UIntPtr
    ''' <summary>
    ''' Passed as user data when the row callback is registered, and handed back to MyDrawRow as
    ''' pMyData, which does not read it.
    ''' </summary>
    Public pData As Int64
    ''' <summary>
    ''' Holding the delegate in a field keeps it referenced for as long as native code may call it,
    ''' so the garbage collector cannot reclaim it while the library still holds the callback
    ''' pointer.
    ''' </summary>
    Public cb As TBC6.Callback
    ''' <summary>
    ''' Grid of "0"/"1" strings, one per module. GetRealPathsFromDatarow indexes it as (line,
    ''' column), while MyDrawRow indexes it as (position within line, line number), so which index
    ''' is the row depends on the method that filled it last.
    ''' </summary>
    Private m_strData(,) As String
    ''' <summary>
    ''' Row count of the current grid. It is set by each code-type branch and drives both the point
    ''' loop and the cell-size division in the auto-size case.
    ''' </summary>
    Private m_iNbLines As Integer
    ''' <summary>
    ''' Column count of the current grid; in auto-sized symbols it also divides CELLSIZE to get the
    ''' size of one cell.
    ''' </summary>
    Private m_iNbColumns As Integer
    ''' <summary>
    ''' The zint executable is expected in a Zint folder under the application's startup folder; the
    ''' path is quoted when the command line is built, so spaces in it are allowed.
    ''' </summary>
    Public strZintPath As String = Application.StartupPath & "\Zint\zint.exe"
    ''' <summary>
    ''' Single shared output file. Each branch deletes it before running zint and again after
    ''' parsing it, so its existence after the run is the only success signal.
    ''' </summary>
    Public strZintResult As String = Application.StartupPath & "\Zint\result.txt"


    ''' <summary>
    ''' Returns the field itself, not a copy, so a caller holding the array sees any later ReDim
    ''' only by reading the property again.
    ''' </summary>
    Public ReadOnly Property Data() As String(,)
        Get
            Return m_strData
        End Get
    End Property

    ''' <summary>
    ''' Builds the grid through the TBC6 library instead of zint. The data is set, the type is fixed
    ''' to DataMatrix, an optional size is applied, and the barcode is then checked, created and
    ''' drawn so that the registered callback receives its lines. iSize of -1 means no size is set,
    ''' which leaves the library's own choice in place.
    ''' </summary>
    Public Sub EncodeTecITDll(sData As String, Optional iSize As Integer = -1)
        ' Registers the library licence on every call, before any other TBC6 function is used.
        TBC6.BCLicenseMe("Mem: YOUR-LICENSEE", &H3, &H1, "YOUR-LICENSE-KEY", 16)

        ' Clearing the grid makes MyDrawRow treat its next call as the first line and size the
        ' array afresh, instead of appending to the previous symbol.
        m_strData = Nothing
        ' The callback is created and stored before registration so that the same delegate
        ' instance lives in cb for the whole native call sequence.
        cb = New TBC6.Callback(AddressOf MyDrawRow)
        TBC6.BCAlloc(hBarcode)
        ' pData is handed over as user data; the library passes it back on each callback.
        TBC6.BCSetFuncDrawRow(hBarcode, cb, pData)

        ' The length passed is the .NET character count of the string.
        TBC6.BCSetText(hBarcode, sData, sData.Length)

        TBC6.BCSetBCType(hBarcode, TBC6.BarCodeType.BC_DM)
        ' -1 is the sentinel for "no explicit size"; any other value is passed straight through to
        ' the library.
        If iSize <> -1 Then
            TBC6.BCSet_DM_Size(hBarcode, iSize)
        End If

        ' The order is check, compute check digit, create, draw. Only the drawing step hands out
        ' device-context arguments, and the grid is filled solely by MyDrawRow, so m_strData holds
        ' data afterwards only if the library called the callback during these steps.
        TBC6.BCCheck(hBarcode)
        TBC6.BCCalcCD(hBarcode)
        TBC6.BCCreate(hBarcode)
        ' No real device context and an empty rectangle are passed, because only the callback's
        ' metadata is wanted, not pixels.
        TBC6.BCDraw(hBarcode, New IntPtr(0), New Rectangle(0, 0, 0, 0))
        ' Frees the native handle; m_strData keeps whatever the callback collected, and cb stays
        ' referenced by the field.
        TBC6.BCFree(hBarcode)
    End Sub

    ''' <summary>
    ''' Row callback whose signature must match TBC6.Callback. Each call reads the current line's
    ''' metadata and stores it as a new slice along the second index of m_strData, so the first
    ''' index is the position within the line. The return value is always 0.
    ''' </summary>
    Function MyDrawRow(ByRef pMyData As Int64, ByVal pBarCode As UIntPtr, ByVal hDC As IntPtr, ByVal hTargetDC As IntPtr, ByRef pRect As Rectangle) As UInt32
        ' Trim removes surrounding whitespace, so the line length that sizes the first dimension
        ' counts only the module characters.
        Dim strCurrentLine As String = TBC6.BCGetMetaData(pBarCode).Trim
        Dim charArray() As Char
        Dim i As Integer
        Dim iCurrentDim As Integer

        ' The first call sees Nothing, because EncodeTecITDll cleared the grid, and creates a
        ' single slice whose first dimension is the length of this line.
        If Data Is Nothing Then
            ReDim m_strData(strCurrentLine.Length - 1, 0)
        Else
            ' ReDim Preserve can only grow the last dimension, which is why lines are appended
            ' along the second index. A later line of a different length changes the first bound,
            ' and the runtime rejects that with an exception, so all lines must be the same
            ' length.
            ReDim Preserve m_strData(strCurrentLine.Length - 1, m_strData.GetUpperBound(1) + 1)
        End If

        ' The newest slice is always the last one; for example, after three calls the upper bound
        ' is 2 and the third line is written into column 2.
        iCurrentDim = Data.GetUpperBound(1)

        charArray = strCurrentLine.ToCharArray
        For i = 0 To strCurrentLine.Length - 1
            ' Each character becomes its own one-character string, the same cell format the zint
            ' parsers use.
            m_strData(i, iCurrentDim) = charArray(i)
        Next

        ' 0 is returned unconditionally; nothing here reports an error back to the library.
        Return 0
    End Function
    ''' <summary>
    ''' Builds the module grid for the block's CODETYPE, maps every dark cell to a point at the
    ''' block's position and angle, and adds one ellipse per dark cell to PathStylusDown. It also
    ''' returns the four rotated and translated bounding corners in ExtremPoints, the block origin
    ''' in BeginPoint, and whether all dark cells fall inside the axis window in bInLimits. It
    ''' returns False only when a zint-backed type left no result file; otherwise it returns True.
    ''' </summary>
    Public Function GetRealPathsFromDatarow(ByVal m_UC As UCTranslation.Uc, _
                                            ByRef PathStylusDown As Drawing2D.GraphicsPath, _
                                            ByRef PathStylusUp As Drawing2D.GraphicsPath, _
                                            ByRef TotalPath As Drawing2D.GraphicsPath, _
                                            ByVal dtrBlock As DataRow, _
                                            ByVal bCharacterCase As Boolean, _
                                            ByRef bInLimits As Boolean, _
                                            ByRef BeginPoint As PointF, _
                                            ByRef ExtremPoints() As PointF, _
                                            ByRef StartAngle As Single, _
                                            ByRef SweepAngle As Single, _
                                            Optional ByVal strText As String = "") As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim strDimensions(1) As String
        Dim sngObjectOrigin_Y As Single
        Dim sngObjectOrigin_X As Single
        Dim sngObjectWidth As Single
        Dim sngObjectHeight As Single
        Dim iNumberOfPoints As Integer = -1
        Dim sngLocalY As Single
        Dim sngXOffset As Single
        Dim sngRight As Single
        Dim sngYOffset As Single
        Dim sngTop As Single
        Dim dblOrigin_X As Double
        Dim dblOrigin_Y As Double
        Dim sngObjectRelativeX As Single
        Dim sngObjectRelativeY As Single
        Dim sngCurentPixelCell As Single
        Dim FlexSegments() As CommonStructure.StructExtendedPoint
        Dim StructureSegments() As CommonStructure.StructExtendedPoint

        ' The axis window runs from the pixel offset to offset plus course on each axis; the
        ' limits test in step 5.2 compares the symbol's extents against these four values.
        sngXOffset = AxisConfiguration.iXPixelOffset
        sngRight = AxisConfiguration.iXPixelOffset + AxisConfiguration.sngXCourse
        sngYOffset = AxisConfiguration.iYPixelOffset
        sngTop = AxisConfiguration.iYPixelOffset + AxisConfiguration.sngYCourse
        ' Clearing the grid and its counts makes each code type below size them afresh from this
        ' call's symbol.
        m_strData = Nothing
        ' Resetting the counts matters for a CODETYPE that no branch below handles: the point
        ' loops then run zero times instead of reading the previous symbol's sizes.
        m_iNbLines = 0
        m_iNbColumns = 0

        '************************************************************************************************************
        '************************************************************************************************************
        '                               Calcul des segments réels                                                   '
        '************************************************************************************************************
        '************************************************************************************************************
        Select Case dtrBlock.Item("CODETYPE")
            ' Only the Compact variant of each type is handled in this Select; any other CODETYPE
            ' builds no grid, so no ellipses are added, yet the method still returns True.
            Case CommonStructure.CODETYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.Compact)
                '----------------------------------------------------------------
                '     DataMatrix
                '----------------------------------------------------------------
                'Suppression d'une éventuelle ancienne image
                If System.IO.File.Exists(strZintResult) = True Then
                    ' Deleting a leftover file first is what lets the existence check after zint
                    ' tell whether this run actually produced output.
                    System.IO.File.Delete(strZintResult)
                End If

                'Création Code-Barres
                Try
                    ' Shell waits for zint to exit, so the result file is complete when it is
                    ' read. If the file is missing afterwards, the method returns False. Launch
                    ' errors are swallowed here and end the same way.
                    Shell(Chr(34) & strZintPath & Chr(34) & " -b 71 --binary" & IIf(CInt(dtrBlock("DATAMATRIXDIMENSIONS")) > 0, " --vers=" & dtrBlock("DATAMATRIXDIMENSIONS"), "") & " -o " & Chr(34) & strZintResult & Chr(34) & " -d " & Chr(34) & EscapeArgument(strText) & Chr(34), AppWinStyle.MinimizedFocus, True)
                Catch ex As Exception

                End Try

                'Création de la matrice pour affichage
                If System.IO.File.Exists(strZintResult) = True Then
                    'Lecture du fichier-image
                    Dim SR As StreamReader = New StreamReader(strZintResult)
                    ' iLine counts grid rows as they are read; iColumn walks the characters of one
                    ' row.
                    Dim iLine, iColumn As Integer
                    Dim strCurrentLine As String

                    iLine = 0
                    ' The first line of the result file is read and discarded; only the lines
                    ' after it hold rows.
                    strCurrentLine = SR.ReadLine
                    ' This second read yields the first row.
                    strCurrentLine = SR.ReadLine
                    ' Parsing stops at a line that is exactly "]" or at end of file, whichever
                    ' comes first; the IsNot Nothing test also stops the loop if the file ends
                    ' without a closing bracket.
                    Do While strCurrentLine <> "]" AndAlso strCurrentLine IsNot Nothing
                        ' Removing spaces and brackets leaves one character per module, so the
                        ' row's length equals its column count; for example, "[1 0 1]" becomes
                        ' "101".
                        strCurrentLine = strCurrentLine.Replace(" ", "").Replace("[", "").Replace("]", "")

                        ' Sizing happens only while m_strData is Nothing, that is at the first
                        ' row of this call's symbol.
                        If m_strData Is Nothing Then
                            ' Index 0 means automatic size: the grid is made square, with its side
                            ' equal to the first row's length.
                            If CInt(dtrBlock.Item("DATAMATRIXDIMENSIONS")) = 0 Then
                                ReDim m_strData(strCurrentLine.Length - 1, strCurrentLine.Length - 1)
                                m_iNbLines = strCurrentLine.Length
                                m_iNbColumns = strCurrentLine.Length
                            Else
                                ' A fixed size is read from the user control's dimension list; the
                                ' entry is split on "*" and each half converted with CInt, which
                                ' accepts the surrounding spaces. For example, "12 * 26" gives 12
                                ' lines and 26 columns.
                                strDimensions = m_UC.strDatamatrixDimensions(CInt(dtrBlock.Item("DATAMATRIXDIMENSIONS"))).Split("*"c)
                                ReDim m_strData(CInt(strDimensions(0)), CInt(strDimensions(1)))
                                m_iNbLines = CInt(strDimensions(0))
                                m_iNbColumns = CInt(strDimensions(1))
                            End If
                        End If

                        ' Every character is stored as its own cell string, and each "1" advances
                        ' iNumberOfPoints, which started at -1, so it ends as the index of the
                        ' last dark cell.
                        For iColumn = 0 To strCurrentLine.Length - 1
                            m_strData(iLine, iColumn) = strCurrentLine.Substring(iColumn, 1)
                            If m_strData(iLine, iColumn) = "1" Then
                                iNumberOfPoints += 1
                            End If
                        Next

                        ' Rows are filled top to bottom in file order; row 0 is the first row
                        ' after the skipped header line.
                        iLine += 1
                        strCurrentLine = SR.ReadLine
                    Loop

                    ' The reader is closed before the delete, because the file cannot be deleted
                    ' while this reader still holds it open.
                    SR.Close()
                    'Suppression du ficher
                    System.IO.File.Delete(strZintResult)
                Else
                    ' No result file means zint failed to run or rejected the input, and the
                    ' method gives up before building any geometry.
                    Return False
                End If
            ' QR is the only zint type here that is not run with --binary, and its data goes
            ' through the UTF-8 round trip below.
            Case CommonStructure.CODETYPE.QRCODE(CommonStructure.RENRENIAWritingMode.Compact)
                'Conversion du string en UTF-8
                Dim objUTF8Encoding As New System.Text.UTF8Encoding(True)
                Dim arrayBytes() As Byte
                Dim strConvert As String

                ' Encoding and decoding with UTF-8 gives back the same text for well-formed
                ' strings; a lone surrogate half cannot be encoded and comes back as the
                ' replacement character U+FFFD.
                arrayBytes = objUTF8Encoding.GetBytes(strText)
                ' strConvert, not strText, is what is passed to zint in this branch.
                strConvert = objUTF8Encoding.GetString(arrayBytes)

                'Suppression d'une éventuelle ancienne image
                If System.IO.File.Exists(strZintResult) = True Then
                    System.IO.File.Delete(strZintResult)
                End If

                'Création Code-Barres
                Try
                    ' A fixed version (index above 0) is passed as --vers and no error-correction
                    ' level is given; only in automatic mode is --secure passed, with the stored
                    ' 0-based QRECLEVEL plus 1, so level 0 becomes --secure=1.
                    Shell(Chr(34) & strZintPath & Chr(34) & " -b 58" & IIf(CInt(dtrBlock("DATAMATRIXDIMENSIONS")) > 0, " --vers=" & dtrBlock("DATAMATRIXDIMENSIONS"), " --secure=" & (CInt(dtrBlock("QRECLEVEL")) + 1)) & " -o " & Chr(34) & strZintResult & Chr(34) & " -d " & Chr(34) & EscapeArgument(strConvert) & Chr(34), AppWinStyle.MinimizedFocus, True)
                Catch ex As Exception

                End Try

                'Création de la matrice pour affichage
                If System.IO.File.Exists(strZintResult) = True Then
                    'Lecture du fichier-image
                    Dim SR As StreamReader = New StreamReader(strZintResult)
                    Dim iLine, iColumn As Integer
                    Dim strCurrentLine As String

                    iLine = 0
                    strCurrentLine = SR.ReadLine
                    strCurrentLine = SR.ReadLine
                    Do While strCurrentLine <> "]" AndAlso strCurrentLine IsNot Nothing
                        strCurrentLine = strCurrentLine.Replace(" ", "").Replace("[", "").Replace("]", "")

                        ' QR grids are always sized square from the first row's length, whatever
                        ' DATAMATRIXDIMENSIONS holds.
                        If m_strData Is Nothing Then
                            ReDim m_strData(strCurrentLine.Length - 1, strCurrentLine.Length - 1)
                            m_iNbLines = strCurrentLine.Length
                            m_iNbColumns = strCurrentLine.Length
                        End If

                        For iColumn = 0 To strCurrentLine.Length - 1
                            m_strData(iLine, iColumn) = strCurrentLine.Substring(iColumn, 1)
                            If m_strData(iLine, iColumn) = "1" Then
                                iNumberOfPoints += 1
                            End If
                        Next

                        iLine += 1
                        strCurrentLine = SR.ReadLine
                    Loop

                    SR.Close()
                    'Suppression du ficher
                    System.IO.File.Delete(strZintResult)
                Else
                    Return False
                End If
            ' Micro QR passes --binary and always sends --secure, adding --vers when a fixed
            ' version is chosen, unlike the QR branch, which sends only one of the two.
            Case CommonStructure.CODETYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.Compact)
                'Suppression d'une éventuelle ancienne image
                If System.IO.File.Exists(strZintResult) = True Then
                    System.IO.File.Delete(strZintResult)
                End If

                'Création Code-Barres
                Try
                    Shell(Chr(34) & strZintPath & Chr(34) & " -b 97 --binary" & IIf(CInt(dtrBlock("DATAMATRIXDIMENSIONS")) > 0, " --vers=" & dtrBlock("DATAMATRIXDIMENSIONS"), "") & " --secure=" & (CInt(dtrBlock("QRECLEVEL")) + 1) & " -o " & Chr(34) & strZintResult & Chr(34) & " -d " & Chr(34) & EscapeArgument(strText) & Chr(34), AppWinStyle.MinimizedFocus, True)
                Catch ex As Exception

                End Try

                'Création de la matrice pour affichage
                If System.IO.File.Exists(strZintResult) = True Then
                    'Lecture du fichier-image
                    Dim SR As StreamReader = New StreamReader(strZintResult)
                    Dim iLine, iColumn As Integer
                    Dim strCurrentLine As String

                    iLine = 0
                    strCurrentLine = SR.ReadLine
                    strCurrentLine = SR.ReadLine
                    Do While strCurrentLine <> "]" AndAlso strCurrentLine IsNot Nothing
                        strCurrentLine = strCurrentLine.Replace(" ", "").Replace("[", "").Replace("]", "")

                        If m_strData Is Nothing Then
                            ReDim m_strData(strCurrentLine.Length - 1, strCurrentLine.Length - 1)
                            m_iNbLines = strCurrentLine.Length
                            m_iNbColumns = strCurrentLine.Length
                        End If

                        For iColumn = 0 To strCurrentLine.Length - 1
                            m_strData(iLine, iColumn) = strCurrentLine.Substring(iColumn, 1)
                            If m_strData(iLine, iColumn) = "1" Then
                                iNumberOfPoints += 1
                            End If
                        Next

                        iLine += 1
                        strCurrentLine = SR.ReadLine
                    Loop

                    SR.Close()
                    'Suppression du ficher
                    System.IO.File.Delete(strZintResult)
                Else
                    Return False
                End If
            ' No external tool is used for IQR: a size is chosen from the text length, a fixed
            ' pattern goes in the top-left 5x5 cells, and every other cell is filled at random, so
            ' the grid's content does not depend on the text itself.
            Case CommonStructure.CODETYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.Compact)
                'A mes risques et périls ;)
                'Faire choisir la version utilisée --> Redimensionner le tableau de data
                'La matrice n'ayant qu'une taille, si on est OK, on imprime les carrés rescencés alors que
                'pour un DM classique, il faut avoir le diamètre moyen pour imprimer le point 
                'sur le CdB ([LinesCount / 2], [ColumnsCount / 2]).
                '-------------------------------------------------------------------
                'Chercher la version adaptée à la longueur du texte
                If CInt(dtrBlock("QRSHAPE")) = 0 Then
                    '    '#############################################################################
                    If strText.Length <= 10 Then
                        ' The square sizes rise in steps of 2 from 11 to 27 and then jump to 31
                        ' and 35. Because the ranges do not overlap, at most one of these Ifs
                        ' matches; for example, 25 characters fall in 20..30 and give 15 x 15.
                        strDimensions(0) = 11
                        strDimensions(1) = 11
                    End If

                    If strText.Length > 10 AndAlso strText.Length <= 19 Then
                        strDimensions(0) = 13
                        strDimensions(1) = 13
                    End If

                    If strText.Length > 19 AndAlso strText.Length <= 30 Then
                        strDimensions(0) = 15
                        strDimensions(1) = 15
                    End If

                    If strText.Length > 30 AndAlso strText.Length <= 38 Then
                        strDimensions(0) = 17
                        strDimensions(1) = 17
                    End If

                    If strText.Length > 38 AndAlso strText.Length <= 51 Then
                        strDimensions(0) = 19
                        strDimensions(1) = 19
                    End If

                    If strText.Length > 51 AndAlso strText.Length <= 64 Then
                        strDimensions(0) = 21
                        strDimensions(1) = 21
                    End If

                    If strText.Length > 64 AndAlso strText.Length <= 81 Then
                        strDimensions(0) = 23
                        strDimensions(1) = 23
                    End If

                    If strText.Length > 81 AndAlso strText.Length <= 100 Then
                        strDimensions(0) = 25
                        strDimensions(1) = 25
                    End If

                    If strText.Length > 100 AndAlso strText.Length <= 114 Then
                        strDimensions(0) = 27
                        strDimensions(1) = 27
                    End If

                    If strText.Length > 114 AndAlso strText.Length <= 129 Then
                        strDimensions(0) = 31
                        strDimensions(1) = 31
                    End If

                    If strText.Length > 129 AndAlso strText.Length <= 256 Then
                        strDimensions(0) = 35
                        strDimensions(1) = 35
                    End If
                    '    '#############################################################################
                Else
                    ' IsNumeric also accepts forms such as "-3.2" or "1e5", so such texts take the
                    ' numeric table, whose thresholds allow more characters per size than the text
                    ' table below.
                    If IsNumeric(strText) = True Then
                        '**********************************************
                        If strText.Length <= 10 Then
                            ' Rectangular sizes are written as lines then columns, so 5 and 29
                            ' mean 5 rows by 29 columns.
                            strDimensions(0) = 5
                            strDimensions(1) = 29
                        End If

                        If strText.Length > 10 AndAlso strText.Length <= 21 Then
                            strDimensions(0) = 7
                            strDimensions(1) = 29
                        End If

                        If strText.Length > 21 AndAlso strText.Length <= 34 Then
                            strDimensions(0) = 9
                            strDimensions(1) = 29
                        End If

                        If strText.Length > 34 AndAlso strText.Length <= 42 Then
                            strDimensions(0) = 9
                            strDimensions(1) = 35
                        End If

                        If strText.Length > 42 AndAlso strText.Length <= 65 Then
                            strDimensions(0) = 11
                            strDimensions(1) = 35
                        End If

                        If strText.Length > 65 AndAlso strText.Length <= 81 Then
                            strDimensions(0) = 13
                            strDimensions(1) = 35
                        End If

                        If strText.Length > 81 AndAlso strText.Length <= 111 Then
                            strDimensions(0) = 15
                            strDimensions(1) = 47
                        End If

                        If strText.Length > 111 AndAlso strText.Length <= 165 Then
                            strDimensions(0) = 19
                            strDimensions(1) = 59
                        End If

                        ' The numeric table ends at 256 characters; for example, 200 digits give
                        ' 23 x 71.
                        If strText.Length > 165 AndAlso strText.Length <= 256 Then
                            strDimensions(0) = 23
                            strDimensions(1) = 71
                        End If
                    Else
                        ' For non-numeric text the same sizes are reached at lower lengths; for
                        ' example, 10 characters give 7 x 29 here but only 5 x 29 in the numeric
                        ' table.
                        If strText.Length <= 6 Then
                            strDimensions(0) = 5
                            strDimensions(1) = 29
                        End If

                        If strText.Length > 6 AndAlso strText.Length <= 12 Then
                            strDimensions(0) = 7
                            strDimensions(1) = 29
                        End If

                        If strText.Length > 12 AndAlso strText.Length <= 20 Then
                            strDimensions(0) = 9
                            strDimensions(1) = 29
                        End If

                        If strText.Length > 20 AndAlso strText.Length <= 26 Then
                            strDimensions(0) = 9
                            strDimensions(1) = 35
                        End If

                        If strText.Length > 26 AndAlso strText.Length <= 34 Then
                            strDimensions(0) = 11
                            strDimensions(1) = 35
                        End If

                        If strText.Length > 34 AndAlso strText.Length <= 43 Then
                            strDimensions(0) = 13
                            strDimensions(1) = 35
                        End If

                        If strText.Length > 43 AndAlso strText.Length <= 68 Then
                            strDimensions(0) = 15
                            strDimensions(1) = 47
                        End If

                        If strText.Length > 68 AndAlso strText.Length <= 100 Then
                            strDimensions(0) = 19
                            strDimensions(1) = 59
                        End If

                        If strText.Length > 100 AndAlso strText.Length <= 256 Then
                            strDimensions(0) = 23
                            strDimensions(1) = 71
                        End If
                    End If
                End If
                ' The text must be at most 256 characters: longer text matches no range, so both
                ' entries stay Nothing and this Trim raises a NullReferenceException. Assigning
                ' the String to the Integer field converts it back to a number.
                m_iNbLines = strDimensions(0).Trim
                m_iNbColumns = strDimensions(1).Trim
                ' Upper bounds are the counts minus one, so a 15 x 15 choice gives indexes 0..14
                ' on both axes.
                ReDim m_strData(m_iNbLines - 1, m_iNbColumns - 1)

                ' Cells are visited row by row. Border and inner-ring cells take a fixed value and
                ' skip the random fill with Continue For; border cells are counted as dark right
                ' where they are set.
                For i = 0 To m_iNbLines - 1
                    For j = 0 To m_iNbColumns - 1
                        'Bordures

                        If (i = 0) OrElse (i = 4) Then
                            If j < 5 Then
                                m_strData(i, j) = "1"
                                iNumberOfPoints += 1
                                Continue For
                            End If
                        End If

                        If (j = 0) OrElse (j = 4) Then
                            If i < 5 Then
                                m_strData(i, j) = "1"
                                iNumberOfPoints += 1
                                Continue For
                            End If
                        End If

                        'Centre
                        If (i = 2) AndAlso (j = 2) Then
                            ' The single dark centre at (2,2) is not skipped with Continue For, so
                            ' it is counted by the check at the end of the loop body.
                            m_strData(i, j) = "1"
                        Else
                            ' Rows 1 and 3 in columns 1..3, together with columns 1 and 3 in rows
                            ' 1..3, form the light ring between the dark border and the dark
                            ' centre.
                            If (i = 1) OrElse (i = 3) Then
                                If (j > 0) AndAlso (j < 4) Then
                                    m_strData(i, j) = "0"
                                    Continue For
                                End If
                            End If

                            If (j = 1) OrElse (j = 3) Then
                                If (i > 0) AndAlso (i < 4) Then
                                    m_strData(i, j) = "0"
                                    Continue For
                                End If
                            End If

                            'Random
                            If Rnd() >= 0.4 Then
                                ' Rnd returns values in [0, 1), so the test marks about 60% of the
                                ' remaining cells dark. Rnd is not reseeded here, so the pattern
                                ' follows the generator's current state.
                                m_strData(i, j) = "1"
                            Else
                                m_strData(i, j) = "0"
                            End If
                        End If
                        ' Counting here, after the value is set, covers both the centre cell and
                        ' the random cells; fixed light cells never reach this line.
                        If m_strData(i, j) = "1" Then
                            iNumberOfPoints += 1
                        End If
                    Next
                Next

            ' Grid Matrix always sends --binary and --secure but never --vers, and its grid is
            ' sized square from the first row whatever DATAMATRIXDIMENSIONS holds.
            Case CommonStructure.CODETYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact)
                '----------------------------------------------------------------
                '     GridMatrix
                '----------------------------------------------------------------
                'Suppression d'une éventuelle ancienne image
                If System.IO.File.Exists(strZintResult) = True Then
                    System.IO.File.Delete(strZintResult)
                End If

                'Création Code-Barres
                Try
                    Shell(Chr(34) & strZintPath & Chr(34) & " -b 142 --binary --secure=" & (CInt(dtrBlock("QRECLEVEL")) + 1) & " -o " & Chr(34) & strZintResult & Chr(34) & " -d " & Chr(34) & EscapeArgument(strText) & Chr(34), AppWinStyle.MinimizedFocus, True)
                Catch ex As Exception

                End Try

                'Création de la matrice pour affichage
                If System.IO.File.Exists(strZintResult) = True Then
                    'Lecture du fichier-image
                    Dim SR As StreamReader = New StreamReader(strZintResult)
                    Dim iLine, iColumn As Integer
                    Dim strCurrentLine As String

                    iLine = 0
                    strCurrentLine = SR.ReadLine
                    strCurrentLine = SR.ReadLine
                    Do While strCurrentLine <> "]" AndAlso strCurrentLine IsNot Nothing
                        strCurrentLine = strCurrentLine.Replace(" ", "").Replace("[", "").Replace("]", "")

                        If m_strData Is Nothing Then
                            ReDim m_strData(strCurrentLine.Length - 1, strCurrentLine.Length - 1)
                            m_iNbLines = strCurrentLine.Length
                            m_iNbColumns = strCurrentLine.Length
                        End If

                        For iColumn = 0 To strCurrentLine.Length - 1
                            m_strData(iLine, iColumn) = strCurrentLine.Substring(iColumn, 1)
                            If m_strData(iLine, iColumn) = "1" Then
                                iNumberOfPoints += 1
                            End If
                        Next

                        iLine += 1
                        strCurrentLine = SR.ReadLine
                    Loop

                    SR.Close()
                    'Suppression du ficher
                    System.IO.File.Delete(strZintResult)
                Else
                    Return False
                End If
        End Select

        '************************************************************************************************************
        '************************************************************************************************************
        '                   Création des Dataflex pour les segments de path                                         '
        '************************************************************************************************************
        '************************************************************************************************************
        '1--> ReDim des dataflex
        ReDim FlexSegments(iNumberOfPoints)

        '2--> Remplissage des dataflex
        If dtrBlock("CODETYPE") = CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact) OrElse _
           dtrBlock("CODETYPE") = CommonStructure.BLOCKTYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable) Then
            ' The Grid Matrix cell size comes from GMCELLSIZE per cell, converted to pixels, and
            ' ignores the dimension index.
            sngCurentPixelCell = dtrBlock("GMCELLSIZE") * AxisConfiguration.sngPixelConversion
        ElseIf CInt(dtrBlock.Item("DATAMATRIXDIMENSIONS")) = 0 Then
            ' In automatic mode CELLSIZE is the size of the whole symbol, so it is divided by a
            ' module count to get one cell; IQR divides by its line count, every other type by its
            ' column count.
            If dtrBlock("CODETYPE") = CommonStructure.BLOCKTYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.Compact) OrElse _
            dtrBlock("CODETYPE") = CommonStructure.BLOCKTYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable) Then
                ' Example: CELLSIZE 12, 10 pixels per unit and 24 lines give 120 / 24 = 5 pixels
                ' per cell.
                sngCurentPixelCell = (dtrBlock("CELLSIZE") * AxisConfiguration.sngPixelConversion) / m_iNbLines

            Else
                sngCurentPixelCell = (dtrBlock("CELLSIZE") * AxisConfiguration.sngPixelConversion) / m_iNbColumns
            End If
        Else
            ' With a fixed size, CELLSIZE is already the size of one cell and only needs
            ' converting to pixels.
            sngCurentPixelCell = dtrBlock("CELLSIZE") * AxisConfiguration.sngPixelConversion
        End If

        '2.1--> Ecriture des points dans un tableau de point
        '------------------------------------ 
        iNumberOfPoints = -1
        ' iNumberOfPoints was reset to -1 just above and is advanced once per dark cell. The grid
        ' is read in the same order as when it was counted, so the final index again matches the
        ' upper bound of FlexSegments.
        For i = 0 To m_iNbLines - 1 Step 1
            ' Rows map to negative Y, from -N*cell for row 0 up to -cell for the last row.
            ' Example: 10 lines and 5 pixels per cell put row 0 at -50 and row 9 at -5.
            sngLocalY = (sngCurentPixelCell * (i - m_iNbLines))

            ' Columns map to X as cell * j, so column 3 at 5 pixels per cell sits at X = 15. Each
            ' point is the cell's corner, not its centre.
            For j = 0 To m_iNbColumns - 1 Step 1
                If m_strData(i, j) = "1" Then
                    'Génération du datapoint
                    ' ----------------------------------------------------------------
                    iNumberOfPoints += 1
                    ' type True marks every point as a dot of the code; the four corner points
                    ' below are marked False.
                    FlexSegments(iNumberOfPoints).type = True
                    FlexSegments(iNumberOfPoints).pt = New PointF(sngCurentPixelCell * j, sngLocalY)
                    ' ----------------------------------------------------------------
                End If
            Next
        Next

        '2.2--> Calcul du rectangle qui contient le code
        Dim sngXMin As Single = Single.MaxValue
        ' The extents start at the opposite extremes so that the first point sets all four. With
        ' no dark cells the loop does not run and they keep these starting values.
        Dim sngYMin As Single = Single.MaxValue
        Dim sngXMax As Single = Single.MinValue
        Dim sngYMax As Single = Single.MinValue

        ' The extents are taken over cell corner points, so the box does not include the width of
        ' the last row and column of cells.
        For i = 0 To FlexSegments.GetUpperBound(0) Step 1
            sngXMin = Math.Min(FlexSegments(i).pt.X, sngXMin)
            sngYMin = Math.Min(FlexSegments(i).pt.Y, sngYMin)
            sngXMax = Math.Max(FlexSegments(i).pt.X, sngXMax)
            sngYMax = Math.Max(FlexSegments(i).pt.Y, sngYMax)
        Next

        ' ----------------------------------------------------------------
        ReDim StructureSegments(3)
        ' The four corners are marked False so that they can be told apart from the code's dots,
        ' which are marked True.
        For i = 0 To 3 Step 1
            StructureSegments(i).type = False
        Next

        ' The corners go in order (min X, max Y), (max X, max Y), (max X, min Y), (min X, min Y),
        ' so consecutive entries walk around the rectangle.
        StructureSegments(0).pt.X = sngXMin
        StructureSegments(0).pt.Y = sngYMax
        StructureSegments(1).pt.X = sngXMax
        StructureSegments(1).pt.Y = sngYMax
        StructureSegments(2).pt.X = sngXMax
        StructureSegments(2).pt.Y = sngYMin
        StructureSegments(3).pt.X = sngXMin
        StructureSegments(3).pt.Y = sngYMin

        '2.3-->ROTATION 1/2
        If dtrBlock("ANGLE") <> 0 Then
            'Les flèches
            RotateSegment(FlexSegments, -dtrBlock("ANGLE"))

            'Les valeurs extremes
            RotateSegment(StructureSegments, -dtrBlock("ANGLE"))
        End If


        '2.2.1--> Calcul du point MAX pour un DM
        ' ----------------------------------------------------------------
        '                L'angle registration
        Dim dbl_tot_data As Double, dblAngleInitial As Double, dblAngleSkewing As Double

        ' dbl_tot_data is the diagonal of the grid measured in cells; for 20 x 20 it is sqrt(800),
        ' about 28.28.
        dbl_tot_data = Math.Sqrt(Math.Pow(m_iNbColumns, 2) + Math.Pow(m_iNbLines, 2))
        ' The angle between the grid's diagonal and its rows: for 20 x 20 it is acos(20 / 28.28) =
        ' 45 degrees, and for 12 lines by 26 columns about 24.8 degrees.
        dblAngleInitial = Math.Acos((m_iNbColumns / dbl_tot_data))

        ' The block angle in radians plus the diagonal angle; ANGLE 30 on a square grid gives 75
        ' degrees, about 1.309 rad. Step 6 uses the cosine and sine of this value.
        dblAngleSkewing = dtrBlock("ANGLE") * Math.PI / 180.0 + dblAngleInitial
        ' A copy of the same angle in degrees.
        Dim dblDegSkewingAngle As Double = dblAngleSkewing * 180.0 / Math.PI

        '3-->Translation du segment
        ' ----------------------------------------------------------------
        TranslateSegment(FlexSegments, CSng(sngXOffset + (Convert.ToSingle(dtrBlock("X")) * AxisConfiguration.sngPixelConversion) + dblOrigin_X), CSng(sngYOffset + (Convert.ToSingle(dtrBlock("Y")) * AxisConfiguration.sngPixelConversion) + dblOrigin_Y))

        '3.2--> Translation des diagonales
        ' ----------------------------------------------------------------
        TranslateSegment(StructureSegments, CSng(sngXOffset + (Convert.ToSingle(dtrBlock("X")) * AxisConfiguration.sngPixelConversion) + dblOrigin_X), CSng(sngYOffset + (Convert.ToSingle(dtrBlock("Y")) * AxisConfiguration.sngPixelConversion) + dblOrigin_Y))

        ' The caller receives the corners after rotation and translation, in the corner order set
        ' above.
        ReDim ExtremPoints(3)
        For i = 0 To 3
            ExtremPoints(i) = StructureSegments(i).pt
        Next

        '4-->Calcul de la position initiale
        BeginPoint.X = (Convert.ToSingle(dtrBlock("X")) * AxisConfiguration.sngPixelConversion)
        ' BeginPoint is built separately from the segments: it is the block's X and Y converted to
        ' pixels and placed in the axis window.
        BeginPoint.Y = (Convert.ToSingle(dtrBlock("Y")) * AxisConfiguration.sngPixelConversion)

        ' X always just adds the pixel offset.
        BeginPoint.X += AxisConfiguration.iXPixelOffset
        ' With an inverted axis, Y is measured down from the top of the window. Example: offset
        ' 10, course 300 and Y converted to 20 pixels give 10 + 300 - 20 = 290. The translation
        ' applied to the segments above does not make this inversion.
        If AxisConfiguration.bInvertedAxis = True Then
            BeginPoint.Y = CSng(AxisConfiguration.iYPixelOffset + AxisConfiguration.sngYCourse - BeginPoint.Y)
        Else
            ' Without inversion Y is offset like X.
            BeginPoint.Y += AxisConfiguration.iYPixelOffset
        End If

        '5-->Calcul si out of limits
        '5.1--> Calcul du rectangle qui contient le code
        sngXMin = Single.MaxValue
        ' The extents are measured again because rotation and translation have moved the points
        ' since the first box was computed.
        sngYMin = Single.MaxValue
        sngXMax = Single.MinValue
        sngYMax = Single.MinValue

        ' These are the final pixel positions of the dot corners, in the same coordinates as the
        ' window limits.
        For i = 0 To FlexSegments.GetUpperBound(0) Step 1
            sngXMin = Math.Min(FlexSegments(i).pt.X, sngXMin)
            sngYMin = Math.Min(FlexSegments(i).pt.Y, sngYMin)
            sngXMax = Math.Max(FlexSegments(i).pt.X, sngXMax)
            sngYMax = Math.Max(FlexSegments(i).pt.Y, sngYMax)
        Next

        '5.2 --> Calcul si dedans ou pas
        bInLimits = True
        ' A single coordinate outside the window on any side clears the flag; the test is on dot
        ' corner points only, not on the full ellipses.
        If sngXMin < sngXOffset Then bInLimits = False
        If sngXMax > sngRight Then bInLimits = False
        If sngYMin < sngYOffset Then bInLimits = False
        If sngYMax > sngTop Then bInLimits = False

        '6--> Calcul du point de départ pour la "doublure" 
        ' ----------------------------------------------------------------
        Select Case CInt(dtrBlock("ANGLE"))
            ' At 0 degrees each dot is pulled up and left by a sixth of a cell.
            Case 0
                sngObjectRelativeX = -(sngCurentPixelCell * 1 / 6)
                sngObjectRelativeY = -(sngCurentPixelCell * 1 / 6)
            Case 1 To 89
                ' Example: a square grid at ANGLE 30 has a skew angle of 75 degrees (cos 0.2588,
                ' sin 0.9659); with 6-pixel cells X = 1.553 - 1 = 0.553 and Y = -5.796 + 3 =
                ' -2.796.
                sngObjectRelativeX = (Math.Cos(dblAngleSkewing) * sngCurentPixelCell) - (sngCurentPixelCell * 1 / 6)
                sngObjectRelativeY = -(Math.Sin(dblAngleSkewing) * sngCurentPixelCell) + (sngCurentPixelCell / 2)
            ' The exact right angles use fixed fractions of a cell instead of the trigonometric
            ' forms.
            Case 90
                sngObjectRelativeX = -(sngCurentPixelCell * 1 / 6)
                sngObjectRelativeY = -(sngCurentPixelCell * 1.2)
            Case 91 To 179
                ' In this quadrant the cosine of the skew angle can be negative, and Abs keeps the
                ' X shift pointing left.
                sngObjectRelativeX = -(Math.Abs(Math.Cos(dblAngleSkewing)) * sngCurentPixelCell)
                sngObjectRelativeY = -(Math.Sin(dblAngleSkewing) * sngCurentPixelCell) - sngCurentPixelCell
            Case 180
                sngObjectRelativeX = -(sngCurentPixelCell * 1.2)
                sngObjectRelativeY = -(sngCurentPixelCell * 1.2)
            Case 181 To 269
                ' Both terms are made positive with Abs, so the X shift is always to the left,
                ' while the half-cell term pushes Y back down.
                sngObjectRelativeX = -(Math.Abs(Math.Cos(dblAngleSkewing)) * sngCurentPixelCell) - (sngCurentPixelCell / 2)
                sngObjectRelativeY = -(Math.Abs(Math.Sin(dblAngleSkewing)) * sngCurentPixelCell) + (sngCurentPixelCell / 2)
            Case 270
                sngObjectRelativeX = -(sngCurentPixelCell * 1.2)
                sngObjectRelativeY = -(sngCurentPixelCell * 1 / 6)
            Case 271 To 359
                ' The X sign is the opposite of the 1..89 case, and a quarter cell is added to Y.
                sngObjectRelativeX = -(Math.Cos(dblAngleSkewing) * sngCurentPixelCell) + (sngCurentPixelCell / 2)
                sngObjectRelativeY = (Math.Sin(dblAngleSkewing) * sngCurentPixelCell) + (sngCurentPixelCell / 4)
            Case 360
                ' 360 is handled apart from 0 and gives no X shift and a full-cell Y shift.
                sngObjectRelativeX = 0
                sngObjectRelativeY = sngCurentPixelCell
        End Select

        ' Dot width depends on the machine's unit string; a value other than "mm" or "inch" leaves
        ' sngObjectWidth at 0.
        Select Case m_UC.m_Machine.Units
            Case "mm"
                If dtrBlock("CODETYPE") = CommonStructure.CODETYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact) OrElse _
                dtrBlock("CODETYPE") = CommonStructure.CODETYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable) Then
                    ' Cells under 0.5 mm get a dot a quarter of a unit wide, larger cells a third;
                    ' with 40 pixels per mm that is 10 or about 13.33 pixels.
                    sngObjectWidth = IIf(dtrBlock("GMCELLSIZE") < 0.5, AxisConfiguration.sngPixelConversion / 4, AxisConfiguration.sngPixelConversion / 3)
                Else
                    ' With a fixed size CELLSIZE is already per cell, so it is compared with 0.5
                    ' as it is.
                    If Not dtrBlock.Item("DATAMATRIXDIMENSIONS") = 0 Then
                        sngObjectWidth = IIf(dtrBlock("CELLSIZE") < 1 / 2, AxisConfiguration.sngPixelConversion / 4, AxisConfiguration.sngPixelConversion / 3)
                    Else
                        ' In automatic mode CELLSIZE covers the whole symbol and is divided by the
                        ' line count first; for example, 12 mm over 24 lines is 0.5 mm per cell,
                        ' which is not below 0.5 and so gets the third-unit dot.
                        sngObjectWidth = IIf(dtrBlock("CELLSIZE") / m_iNbLines < 1 / 2, AxisConfiguration.sngPixelConversion / 4, AxisConfiguration.sngPixelConversion / 3)
                    End If
                End If
            Case "inch"
                If dtrBlock("CODETYPE") = CommonStructure.CODETYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact) OrElse _
                dtrBlock("CODETYPE") = CommonStructure.CODETYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable) Then
                    ' The threshold (1/25.4)/2, about 0.0197 inch, is 0.5 mm in inches, and
                    ' dividing by 25.4 turns the chosen width back to millimetre scale. Example:
                    ' 1016 pixels per inch (40 per mm) gives 1016 / 3 / 25.4, about 13.33 pixels,
                    ' the same as the mm case.
                    sngObjectWidth = IIf(dtrBlock("GMCELLSIZE") < (1 / 25.4) / 2, AxisConfiguration.sngPixelConversion / 4, AxisConfiguration.sngPixelConversion / 3) / 25.4
                Else
                    If Not dtrBlock.Item("DATAMATRIXDIMENSIONS") = 0 Then
                        sngObjectWidth = IIf(dtrBlock("CELLSIZE") < (1 / 25.4) / 2, AxisConfiguration.sngPixelConversion / 4, AxisConfiguration.sngPixelConversion / 3) / 25.4
                    Else
                        sngObjectWidth = IIf(dtrBlock("CELLSIZE") / m_iNbLines < (1 / 25.4) / 2, AxisConfiguration.sngPixelConversion / 4, AxisConfiguration.sngPixelConversion / 3) / 25.4
                    End If
                End If
        End Select

        '     ' ----------------------------------------------------------------
        For i = 0 To FlexSegments.GetUpperBound(0) Step 1
            ' The CODETYPE is compared as a string here; a type that matches none of the cases
            ' adds no ellipse for its points.
            Select Case CStr(dtrBlock("CODETYPE"))
                Case CommonStructure.CODETYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.Compact), _
                     CommonStructure.CODETYPE.DATAMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable), _
                     CommonStructure.CODETYPE.QRCODE(CommonStructure.RENRENIAWritingMode.Compact), _
                     CommonStructure.CODETYPE.QRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    ' For DataMatrix and QR each dot is placed half a cell from the cell corner
                    ' plus the angle-dependent offset. Convert.ToInt32 rounds half to even, so
                    ' 12.5 becomes 12 and 13.5 becomes 14.
                    PathStylusDown.AddEllipse(Convert.ToInt32(FlexSegments(i).pt.X + sngCurentPixelCell / 2 + sngObjectRelativeX), _
                            Convert.ToInt32(FlexSegments(i).pt.Y + (sngCurentPixelCell / 2) + sngObjectRelativeY), _
                            sngObjectWidth, sngObjectWidth)
                Case CommonStructure.CODETYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.Compact), _
                    CommonStructure.CODETYPE.MQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    ' Micro QR shifts left by an eighth of a cell minus three times the X offset,
                    ' and down by half a cell, with no Y offset.
                    PathStylusDown.AddEllipse(Convert.ToInt32(FlexSegments(i).pt.X - sngCurentPixelCell / 8 - (sngObjectRelativeX * 3)), _
                        Convert.ToInt32(FlexSegments(i).pt.Y + (sngCurentPixelCell / 2)), _
                        sngObjectWidth, sngObjectWidth)
                Case CommonStructure.CODETYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.Compact), _
                     CommonStructure.CODETYPE.IQRCODE(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    ' IQR uses half a cell on X and moves Y by six times the angle-dependent Y
                    ' offset.
                    PathStylusDown.AddEllipse(Convert.ToInt32(FlexSegments(i).pt.X + (sngCurentPixelCell / 2)), _
                        Convert.ToInt32(FlexSegments(i).pt.Y - (sngCurentPixelCell / 2) - (sngObjectRelativeY * 6)), _
                        sngObjectWidth, sngObjectWidth)
                Case CommonStructure.CODETYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.Compact), _
                     CommonStructure.CODETYPE.GRIDMATRIX(CommonStructure.RENRENIAWritingMode.HumanReadable)

                    ' Grid Matrix moves Y up by half the dot width instead of down by half a cell,
                    ' and applies twice the Y offset.
                    PathStylusDown.AddEllipse(Convert.ToInt32(FlexSegments(i).pt.X + sngCurentPixelCell / 2 + sngObjectRelativeX), _
                      Convert.ToInt32(FlexSegments(i).pt.Y - sngObjectWidth / 2 - (sngObjectRelativeY * 2)), _
                        sngObjectWidth, sngObjectWidth)
            End Select
        Next

        ' Reaching this point means the grid was built or left empty; either way geometry was
        ' produced, so True is returned.
        Return True
    End Function
    ''' <summary>
    ''' Escapes a value so that it survives as one argument inside the double quotes the caller
    ''' wraps around it on a Windows command line.
    ''' </summary>
    Private Function EscapeArgument(ByVal strValue As String) As String
        ' Nothing is returned as it is; the & concatenation in the caller then treats it as an
        ' empty string.
        If strValue Is Nothing Then Return strValue
        ' Each quote gets a backslash, and any backslashes right before it are doubled. Example:
        ' a"b becomes a\"b, and a\"b becomes a\\\"b.
        strValue = Regex.Replace(strValue, "(\\*)""", "$1$1\""")
        ' Trailing backslashes are doubled so that the closing quote added by the caller stays a
        ' delimiter; x\ becomes x\\.
        Return Regex.Replace(strValue, "(\\+)$", "$1$1")
    End Function
    ''' <summary>
    ''' Maps text length, whether the text is numeric, and an error-correction index 0..3 to a
    ''' square QR side, returned as two equal strings (lines, columns). A length beyond the table or
    ''' an index outside 0..3 leaves both entries Nothing.
    ''' </summary>
    Private Function GetQRCodeAutoFormat(ByVal strText As String, ByVal iErrorCorrection As Integer) As String()
        Dim strDimensions(1) As String

        ' IsNumeric also accepts forms such as "-3.2" or "1e5", so these use the numeric table,
        ' which allows more characters per size.
        If IsNumeric(strText) = True Then
            ' Lower indexes allow longer text at each size; for example, 27 digits fit 21 x 21 at
            ' index 2, while index 0 takes up to 41.
            Select Case iErrorCorrection
                Case 0 '7%
                    ' Each If returns at once, so the first matching range wins. Example: 5 digits
                    ' at index 0 give 21 x 21.
                    If strText.Length <= 41 Then
                        strDimensions(0) = 21
                        strDimensions(1) = 21
                        Return strDimensions
                    End If

                    If strText.Length > 41 AndAlso strText.Length <= 77 Then
                        strDimensions(0) = 25
                        strDimensions(1) = 25
                        Return strDimensions
                    End If

                    If strText.Length > 77 AndAlso strText.Length <= 127 Then
                        strDimensions(0) = 29
                        strDimensions(1) = 29
                        Return strDimensions
                    End If

                    If strText.Length > 127 AndAlso strText.Length <= 187 Then
                        strDimensions(0) = 33
                        strDimensions(1) = 33
                        Return strDimensions
                    End If

                    If strText.Length > 187 AndAlso strText.Length <= 255 Then
                        strDimensions(0) = 37
                        strDimensions(1) = 37
                        Return strDimensions
                    End If
                ' At this index numeric text reaches 41 x 41, one size further than at index 0,
                ' whose table stops at 255 characters.
                Case 1 '15%
                    If strText.Length <= 34 Then
                        strDimensions(0) = 21
                        strDimensions(1) = 21
                        Return strDimensions
                    End If

                    If strText.Length > 34 AndAlso strText.Length <= 63 Then
                        strDimensions(0) = 25
                        strDimensions(1) = 25
                        Return strDimensions
                    End If

                    If strText.Length > 63 AndAlso strText.Length <= 101 Then
                        strDimensions(0) = 29
                        strDimensions(1) = 29
                        Return strDimensions
                    End If

                    If strText.Length > 101 AndAlso strText.Length <= 149 Then
                        strDimensions(0) = 33
                        strDimensions(1) = 33
                        Return strDimensions
                    End If

                    If strText.Length > 149 AndAlso strText.Length <= 202 Then
                        strDimensions(0) = 37
                        strDimensions(1) = 37
                        Return strDimensions
                    End If

                    If strText.Length > 202 AndAlso strText.Length <= 255 Then
                        strDimensions(0) = 41
                        strDimensions(1) = 41
                        Return strDimensions
                    End If
                Case 2 '25%
                    If strText.Length <= 27 Then
                        strDimensions(0) = 21
                        strDimensions(1) = 21
                        Return strDimensions
                    End If

                    If strText.Length > 27 AndAlso strText.Length <= 48 Then
                        strDimensions(0) = 25
                        strDimensions(1) = 25
                        Return strDimensions
                    End If

                    If strText.Length > 48 AndAlso strText.Length <= 77 Then
                        strDimensions(0) = 29
                        strDimensions(1) = 29
                        Return strDimensions
                    End If

                    If strText.Length > 77 AndAlso strText.Length <= 111 Then
                        strDimensions(0) = 33
                        strDimensions(1) = 33
                        Return strDimensions
                    End If

                    If strText.Length > 111 AndAlso strText.Length <= 144 Then
                        strDimensions(0) = 37
                        strDimensions(1) = 37
                        Return strDimensions
                    End If

                    If strText.Length > 144 AndAlso strText.Length <= 178 Then
                        strDimensions(0) = 41
                        strDimensions(1) = 41
                        Return strDimensions
                    End If

                    If strText.Length > 178 AndAlso strText.Length <= 207 Then
                        strDimensions(0) = 45
                        strDimensions(1) = 45
                        Return strDimensions
                    End If

                    If strText.Length > 207 AndAlso strText.Length <= 259 Then
                        strDimensions(0) = 49
                        strDimensions(1) = 49
                        Return strDimensions
                    End If
                Case 3 '30%
                    If strText.Length <= 17 Then
                        strDimensions(0) = 21
                        strDimensions(1) = 21
                        Return strDimensions
                    End If

                    If strText.Length > 17 AndAlso strText.Length <= 34 Then
                        strDimensions(0) = 25
                        strDimensions(1) = 25
                        Return strDimensions
                    End If

                    If strText.Length > 34 AndAlso strText.Length <= 58 Then
                        strDimensions(0) = 29
                        strDimensions(1) = 29
                        Return strDimensions
                    End If

                    If strText.Length > 58 AndAlso strText.Length <= 82 Then
                        strDimensions(0) = 33
                        strDimensions(1) = 33
                        Return strDimensions
                    End If

                    If strText.Length > 82 AndAlso strText.Length <= 106 Then
                        strDimensions(0) = 37
                        strDimensions(1) = 37
                        Return strDimensions
                    End If

                    If strText.Length > 106 AndAlso strText.Length <= 139 Then
                        strDimensions(0) = 41
                        strDimensions(1) = 41
                        Return strDimensions
                    End If

                    If strText.Length > 139 AndAlso strText.Length <= 154 Then
                        strDimensions(0) = 45
                        strDimensions(1) = 45
                        Return strDimensions
                    End If

                    If strText.Length > 154 AndAlso strText.Length <= 202 Then
                        strDimensions(0) = 49
                        strDimensions(1) = 49
                        Return strDimensions
                    End If

                    If strText.Length > 202 AndAlso strText.Length <= 235 Then
                        strDimensions(0) = 53
                        strDimensions(1) = 53
                        Return strDimensions
                    End If

                    If strText.Length > 235 AndAlso strText.Length <= 288 Then
                        strDimensions(0) = 57
                        strDimensions(1) = 57
                        Return strDimensions
                    End If
            End Select
        Else
            ' The non-numeric branch uses ElseIf chains and falls through to the single Return at
            ' the end, so an unmatched length still returns an array of two Nothing entries.
            Select Case iErrorCorrection
                Case 0 '7%
                    ' Example: 30 characters at index 0 fall in 26..47 and give 25 x 25.
                    If strText.Length <= 25 Then
                        strDimensions(0) = 21
                        strDimensions(1) = 21
                    ElseIf strText.Length > 25 AndAlso strText.Length <= 47 Then
                        strDimensions(0) = 25
                        strDimensions(1) = 25
                    ElseIf strText.Length > 47 AndAlso strText.Length <= 77 Then
                        strDimensions(0) = 29
                        strDimensions(1) = 29
                    ElseIf strText.Length > 77 AndAlso strText.Length <= 114 Then
                        strDimensions(0) = 33
                        strDimensions(1) = 33
                    ElseIf strText.Length > 114 AndAlso strText.Length <= 154 Then
                        strDimensions(0) = 37
                        strDimensions(1) = 37
                    ElseIf strText.Length > 154 AndAlso strText.Length <= 195 Then
                        strDimensions(0) = 41
                        strDimensions(1) = 41
                    ElseIf strText.Length > 195 AndAlso strText.Length <= 224 Then
                        strDimensions(0) = 45
                        strDimensions(1) = 45
                    ElseIf strText.Length > 224 AndAlso strText.Length <= 279 Then
                        strDimensions(0) = 49
                        strDimensions(1) = 49
                    End If
                    '-------------------------------------------------------------------------------------------------------------------
                Case 1 '15%
                    ' Example: 30 characters at index 1 fall in 21..38 and give 25 x 25.
                    If strText.Length <= 20 Then
                        strDimensions(0) = 21
                        strDimensions(1) = 21
                    ElseIf strText.Length > 20 AndAlso strText.Length <= 38 Then
                        strDimensions(0) = 25
                        strDimensions(1) = 25
                    ElseIf strText.Length > 38 AndAlso strText.Length <= 61 Then
                        strDimensions(0) = 29
                        strDimensions(1) = 29
                    ElseIf strText.Length > 61 AndAlso strText.Length <= 90 Then
                        strDimensions(0) = 33
                        strDimensions(1) = 33
                    ElseIf strText.Length > 90 AndAlso strText.Length <= 122 Then
                        strDimensions(0) = 37
                        strDimensions(1) = 37
                    ElseIf strText.Length > 122 AndAlso strText.Length <= 154 Then
                        strDimensions(0) = 41
                        strDimensions(1) = 41
                    ElseIf strText.Length > 154 AndAlso strText.Length <= 178 Then
                        strDimensions(0) = 45
                        strDimensions(1) = 45
                    ElseIf strText.Length > 178 AndAlso strText.Length <= 221 Then
                        strDimensions(0) = 49
                        strDimensions(1) = 49
                    ElseIf strText.Length > 221 AndAlso strText.Length <= 262 Then
                        strDimensions(0) = 53
                        strDimensions(1) = 53
                    End If
                    '-------------------------------------------------------------------------------------------------------------------
                Case 2 '25%
                    If strText.Length <= 16 Then
                        strDimensions(0) = 21
                        strDimensions(1) = 21
                    ElseIf strText.Length > 16 AndAlso strText.Length <= 29 Then
                        strDimensions(0) = 25
                        strDimensions(1) = 25
                    ElseIf strText.Length > 29 AndAlso strText.Length <= 47 Then
                        strDimensions(0) = 29
                        strDimensions(1) = 29
                    ElseIf strText.Length > 47 AndAlso strText.Length <= 67 Then
                        strDimensions(0) = 33
                        strDimensions(1) = 33
                    ElseIf strText.Length > 67 AndAlso strText.Length <= 87 Then
                        strDimensions(0) = 37
                        strDimensions(1) = 37
                    ElseIf strText.Length > 87 AndAlso strText.Length <= 108 Then
                        strDimensions(0) = 41
                        strDimensions(1) = 41
                    ElseIf strText.Length > 108 AndAlso strText.Length <= 125 Then
                        strDimensions(0) = 45
                        strDimensions(1) = 45
                    ElseIf strText.Length > 125 AndAlso strText.Length <= 157 Then
                        strDimensions(0) = 49
                        strDimensions(1) = 49
                    ElseIf strText.Length > 157 AndAlso strText.Length <= 189 Then
                        strDimensions(0) = 53
                        strDimensions(1) = 53
                    ElseIf strText.Length > 189 AndAlso strText.Length <= 221 Then
                        strDimensions(0) = 57
                        strDimensions(1) = 57
                    ElseIf strText.Length > 221 AndAlso strText.Length <= 259 Then
                        strDimensions(0) = 61
                        strDimensions(1) = 61
                    End If
                    '-------------------------------------------------------------------------------------------------------------------
                Case 3 '30%
                    ' The strongest index has the smallest steps; 30 characters here give 29 x 29,
                    ' and the table reaches 69 x 69 at 259 characters.
                    If strText.Length <= 10 Then
                        strDimensions(0) = 21
                        strDimensions(1) = 21
                    ElseIf strText.Length > 10 AndAlso strText.Length <= 20 Then
                        strDimensions(0) = 25
                        strDimensions(1) = 25
                    ElseIf strText.Length > 20 AndAlso strText.Length <= 35 Then
                        strDimensions(0) = 29
                        strDimensions(1) = 29
                    ElseIf strText.Length > 35 AndAlso strText.Length <= 50 Then
                        strDimensions(0) = 33
                        strDimensions(1) = 33
                    ElseIf strText.Length > 50 AndAlso strText.Length <= 64 Then
                        strDimensions(0) = 37
                        strDimensions(1) = 37
                    ElseIf strText.Length > 64 AndAlso strText.Length <= 84 Then
                        strDimensions(0) = 41
                        strDimensions(1) = 41
                    ElseIf strText.Length > 84 AndAlso strText.Length <= 93 Then
                        strDimensions(0) = 45
                        strDimensions(1) = 45
                    ElseIf strText.Length > 93 AndAlso strText.Length <= 122 Then
                        strDimensions(0) = 49
                        strDimensions(1) = 49
                    ElseIf strText.Length > 122 AndAlso strText.Length <= 143 Then
                        strDimensions(0) = 53
                        strDimensions(1) = 53
                    ElseIf strText.Length > 143 AndAlso strText.Length <= 174 Then
                        strDimensions(0) = 57
                        strDimensions(1) = 57
                    ElseIf strText.Length > 174 AndAlso strText.Length <= 200 Then
                        strDimensions(0) = 61
                        strDimensions(1) = 61
                    ElseIf strText.Length > 200 AndAlso strText.Length <= 227 Then
                        strDimensions(0) = 65
                        strDimensions(1) = 65
                    ElseIf strText.Length > 227 AndAlso strText.Length <= 259 Then
                        strDimensions(0) = 69
                        strDimensions(1) = 69
                    End If
            End Select
        End If

        ' Reached only when nothing returned earlier, that is for any non-numeric text or for
        ' numeric text that matched no range.
        Return strDimensions
    End Function
    ''' <summary>
    ''' Same contract as the QR version, but with Micro QR sides 11 to 17; text beyond the last
    ''' range or an index outside 0..3 gives two Nothing entries.
    ''' </summary>
    Private Function GetMicroQRCodeAutoFormat(ByVal strText As String, ByVal iErrorCorrection As Integer) As String()
        Dim strDimensions(1) As String

        ' Numeric text can use the smallest 11 x 11 size; non-numeric text starts at 13 x 13.
        If IsNumeric(strText) = True Then
            Select Case iErrorCorrection
                Case 0 '7%
                    ' Example: 5 digits at index 0 give 11 x 11, and 20 digits give 15 x 15.
                    If strText.Length <= 5 Then
                        strDimensions(0) = 11
                        strDimensions(1) = 11
                        Return strDimensions
                    End If
                    If strText.Length > 5 AndAlso strText.Length <= 10 Then
                        strDimensions(0) = 13
                        strDimensions(1) = 13
                        Return strDimensions
                    End If
                    If strText.Length > 10 AndAlso strText.Length <= 23 Then
                        strDimensions(0) = 15
                        strDimensions(1) = 15
                        Return strDimensions
                    End If
                    If strText.Length > 23 AndAlso strText.Length <= 35 Then
                        strDimensions(0) = 17
                        strDimensions(1) = 17
                        Return strDimensions
                    End If
                Case 1 '15%
                    If strText.Length <= 5 Then
                        strDimensions(0) = 11
                        strDimensions(1) = 11
                        Return strDimensions
                    End If
                    If strText.Length > 5 AndAlso strText.Length <= 8 Then
                        strDimensions(0) = 13
                        strDimensions(1) = 13
                        Return strDimensions
                    End If
                    If strText.Length > 8 AndAlso strText.Length <= 18 Then
                        strDimensions(0) = 15
                        strDimensions(1) = 15
                        Return strDimensions
                    End If
                    If strText.Length > 18 AndAlso strText.Length <= 30 Then
                        strDimensions(0) = 17
                        strDimensions(1) = 17
                        Return strDimensions
                    End If
                ' Indexes 2 and 3 share one table, and numeric text above 21 characters gets no
                ' size.
                Case 2, 3 '25% - 30%
                    If strText.Length <= 5 Then
                        strDimensions(0) = 11
                        strDimensions(1) = 11
                        Return strDimensions
                    End If
                    If strText.Length > 5 AndAlso strText.Length <= 8 Then
                        strDimensions(0) = 13
                        strDimensions(1) = 13
                        Return strDimensions
                    End If
                    If strText.Length > 8 AndAlso strText.Length <= 18 Then
                        strDimensions(0) = 15
                        strDimensions(1) = 15
                        Return strDimensions
                    End If
                    If strText.Length > 18 AndAlso strText.Length <= 21 Then
                        strDimensions(0) = 17
                        strDimensions(1) = 17
                        Return strDimensions
                    End If
            End Select
        Else
            ' As in the QR version, this branch sets values without returning and relies on the
            ' final Return.
            Select Case iErrorCorrection
                Case 0 '7%
                    If strText.Length <= 6 Then
                        strDimensions(0) = 13
                        strDimensions(1) = 13
                    ElseIf strText.Length > 6 AndAlso strText.Length <= 14 Then
                        strDimensions(0) = 15
                        strDimensions(1) = 15
                    ElseIf strText.Length > 14 AndAlso strText.Length <= 21 Then
                        strDimensions(0) = 17
                        strDimensions(1) = 17
                    End If
                Case 1 '15%
                    If strText.Length <= 5 Then
                        strDimensions(0) = 13
                        strDimensions(1) = 13
                    ElseIf strText.Length > 5 AndAlso strText.Length <= 11 Then
                        strDimensions(0) = 15
                        strDimensions(1) = 15
                    ElseIf strText.Length > 11 AndAlso strText.Length <= 18 Then
                        strDimensions(0) = 17
                        strDimensions(1) = 17
                    End If
                Case 2, 3 '25% - 30%
                    ' Non-numeric text at the two strongest indexes has a single size, 17 x 17,
                    ' for up to 13 characters; longer text gets no size.
                    If strText.Length <= 13 Then
                        strDimensions(0) = 17
                        strDimensions(1) = 17
                    End If
            End Select
        End If

        ' Returns either the chosen side twice or two Nothing entries.
        Return strDimensions
    End Function
    ''' <summary>
    ''' Scales every point in place by separate X and Y factors, around the origin; for example,
    ''' factors 2 and 0.5 turn (4, 6) into (8, 3).
    ''' </summary>
    Private Sub MultSegment(ByRef Segments() As CommonStructure.StructExtendedPoint, ByVal Factor_X As Single, ByVal Factor_Y As Single)
        '**********************************************************************************
        'Multiplie un segment par un facteur pour le remettre à l'échelle
        For curent As Integer = 0 To Segments.GetUpperBound(0) Step 1
            Segments(curent).pt.X *= Factor_X
            Segments(curent).pt.Y *= Factor_Y
        Next
        '**********************************************************************************
    End Sub
    ''' <summary>
    ''' Rotates every point in place about the origin (0, 0) by the given angle in degrees. It is
    ''' called before translation, so the block's anchor point is the pivot.
    ''' </summary>
    Private Sub RotateSegment(ByRef Segments() As CommonStructure.StructExtendedPoint, ByVal angle As Single)
        '**********************************************************************************
        Dim upperbound As Integer

        Dim x As Single
        Dim y As Single
        Dim radAngle As Single
        Dim sinAngle As Single
        Dim cosAngle As Single

        ' An empty array has upper bound -1, so the loop does nothing.
        upperbound = Segments.GetUpperBound(0)
        ' Sine and cosine are computed once for all points; with Single precision the cosine of 90
        ' degrees comes out near -4.4e-8 rather than exactly 0.
        radAngle = angle * Math.PI / 180.0
        sinAngle = Math.Sin(radAngle)
        cosAngle = Math.Cos(radAngle)

        For curentPoint As Integer = 0 To upperbound Step 1
            x = Segments(curentPoint).pt.X
            y = Segments(curentPoint).pt.Y

            ' Standard rotation: at 90 degrees (1, 0) becomes (0, 1). The caller passes the
            ' negated ANGLE, so ANGLE 90 turns (1, 0) into (0, -1).
            Segments(curentPoint).pt.X = x * cosAngle - y * sinAngle
            Segments(curentPoint).pt.Y = x * sinAngle + y * cosAngle
        Next
        '**********************************************************************************
    End Sub
    ''' <summary>
    ''' Adds tx and ty to every point in place. This is the affine translation matrix written below,
    ''' applied to row vectors.
    ''' </summary>
    Private Sub TranslateSegment(ByRef Segments() As CommonStructure.StructExtendedPoint, ByVal tx As Single, ByVal ty As Single)
        '**********************************************************************************
        'Translation d'un segment suivant une matrice de translation
        '
        '       [1     0    0]
        '       [0     1    0]
        '       [tx    ty   1]
        '
        '**********************************************************************************
        For curent As Integer = 0 To Segments.GetUpperBound(0) Step 1
            Segments(curent).pt.X += tx
            Segments(curent).pt.Y += ty
        Next
        '**********************************************************************************
    End Sub
End Class
