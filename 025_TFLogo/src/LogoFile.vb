Imports System.Drawing
Imports System.IO

''' <summary>
''' LO3 class
''' </summary>
''' <remarks></remarks>
Public Class CLO3

    ''' <summary>
    ''' Stored as one byte at offset 37.
    ''' </summary>
    Enum eLogoType
        Reserved = 0 '0x00 Reserved
        Continuous = 1 '0x01 Continuous line (The LO3 format initially proposed just this format)
        DotPerDot = 2 '0x02 Dot per dot or Manga (every point is considere isolated from the others, so the origin and the destination of a vector are together)
        LO3Dot = DotPerDot ' name the logo editor (008) uses for a dot per dot LO3
        logoTypeMacroMarking = Continuous ' continuous lines: the marking file (021) shows the dot spacing for them, as for fonts that are not dot per dot
        TTF_Font = 3 ' filled outline (021 fills the path); no LO3 that SaveAs writes holds it
    End Enum

    ''' <summary>
    ''' Stored as one byte at offset 38; SaveAs always writes Vector.
    ''' </summary>
    Enum eEncodingFormat
        Reserved = 0 '0x00 Reserved
        Vector = 1 '0x01 Vector (The LO3 format initially proposed just this format)
        Vector2Levels = 2 '0x02 Vector with 2 levels of coordinates (this format use an intermediate stage of 16 pixels which are easier to code on the cutplotter)
        Bezier = 3 '0x03 Bezier
    End Enum

    ''' <summary>Logo Filename</summary>
    ''' <remarks></remarks>
    Public LogoFileName As String
    ''' <summary>
    ''' Supplies the pixel conversion, offsets and course to GetRealPathsFromDatarow. Left at its
    ''' default, every factor and limit there is zero.
    ''' </summary>
    Public AxisConfiguration As CommonStructure.AxisConfigurationStruct

    ''' <summary>
    ''' Each item is a Collection of Point with 1-based indexes, holding absolute file coordinates.
    ''' </summary>
    Public Contours As New Collection
    ''' <summary>X Max values for contours</summary>
    ''' <remarks></remarks>
    Public XMax As UShort
    ''' <summary>Y Max values for contours</summary>
    ''' <remarks></remarks>
    Public YMax As UShort
    ''' <summary>Nb Segments</summary>
    ''' <remarks></remarks>
    Public NbSeg As UShort
    ''' <summary>
    ''' Every LO3 file starts with these three bytes, which Load, GetLogoName and SaveAs compare or
    ''' write in this order.
    ''' </summary>
    Public Shared IDLO3() As Byte = New Byte(2) {&HC, &HAC, &HA0}

    ''' <summary>Indique si le logo est chargé</summary>
    ''' <remarks></remarks>
    Private bLoaded As Boolean = False

    ''' <summary>Logo file ID</summary>
    ''' <remarks></remarks>
    Public LO3FileID(3) As Byte
    ''' <summary>Header Size (in bytes), from the first byte of the version number (0x01) to the last byte of the logo height</summary>
    ''' <remarks></remarks>
    Public HeaderSize As UShort
    ''' <summary>
    ''' Holds the 32 bytes found at offset 5; SaveAs pads it with zeros.
    ''' </summary>
    Public NameBytesArray(31) As Byte
    ''' <summary>Logo's name (32 bytes, stored in Bytes)</summary>
    ''' <remarks></remarks>
    Public Name As String
    Public LogoType As eLogoType
    Public EncodingFormat As eEncodingFormat

    ''' <summary>Original logo physical height, in unit system</summary>
    ''' <remarks></remarks>
    Public Height As UShort

    ''' <summary>
    ''' Holds the state of loaded property
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Loaded()
        Get
            Return bLoaded
        End Get
        Set(ByVal Value)
            bLoaded = Value
        End Set
    End Property

    ''' <summary>
    ''' Close the LO3 instance
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Close()
        ' Only a loaded logo is reset, and the file name and header fields are kept.
        If bLoaded Then
            Contours = New Collection
            bLoaded = False
        End If
    End Sub

    ''' <summary>
    ''' Load the LO3 file
    ''' </summary>
    ''' <param name="sFileName">Logo's filename</param>
    ''' <returns>True if the LO3 is successfully loaded otherwise False</returns>
    ''' <remarks></remarks>
    Public Function Load(ByVal sFileName As String) As Boolean
        ' Only the last three characters are checked, ignoring case.
        If UCase(Microsoft.VisualBasic.Right(sFileName, 3)) <> "LO3" Then
            Throw New Exception("Invalid filename")
        End If
        Me.Close()
        Me.LogoFileName = sFileName
        Dim InputFileStream As FileStream
        Dim FileLen As Integer
        Dim FileData() As Byte
        Dim i As Integer
        If System.IO.File.Exists(sFileName) Then
            ' A read-only file is never opened; Load then returns False without a message.
            If (IO.File.GetAttributes(sFileName) And FileAttributes.ReadOnly) <> FileAttributes.ReadOnly Then
                InputFileStream = New FileStream(sFileName, FileMode.Open, FileAccess.Read)
                FileLen = InputFileStream.Length
                Dim InputBinaryReader As New BinaryReader(InputFileStream)
                FileData = InputBinaryReader.ReadBytes(FileLen)
                InputBinaryReader.Close()
                InputFileStream.Close()

                Try
                    For i = 0 To 2
                        LO3FileID(i) = FileData(i)
                    Next
                    ' An exception thrown inside the Try ends in the message box below and a False
                    ' return, not an exception to the caller.
                    If (LO3FileID(0) <> IDLO3(0)) Or (LO3FileID(1) <> IDLO3(1)) Or (LO3FileID(2) <> IDLO3(2)) Then
                        Throw New Exception("Not a valid LO3 Logo file")
                    End If

                    Me.HeaderSize = ReadBigEndian(GetType(UShort), FileData, 3)
                    Array.Copy(FileData, 5, Me.NameBytesArray, 0, 32)
                    Me.Name = System.Text.Encoding.ASCII.GetString(Me.NameBytesArray)
                    Me.LogoType = FileData(37)
                    Me.EncodingFormat = FileData(38)
                    Me.Height = ReadBigEndian(GetType(UShort), FileData, 39)

                    'I suppose the header size number or its description is wrong
                    i = HeaderSize + 1 + 5

                    ' Data starts six bytes after HeaderSize. SaveAs writes 36 there and places
                    ' XMax at offset 42: 3 ID bytes, 2 size bytes, 32 name bytes, the type byte,
                    ' the encoding byte, a 2-byte height and one format byte. That matches 36 + 1
                    ' + 5 = 42.
                    Me.XMax = ReadBigEndian(GetType(UShort), FileData, i)
                    Me.YMax = ReadBigEndian(GetType(UShort), FileData, i + 2)
                    Me.NbSeg = ReadBigEndian(GetType(UShort), FileData, i + 4)
                    Dim vertex As Point, PrevVertex As Point
                    Dim nbCount As Integer = Me.NbSeg
                    Dim StatBytePtr As Integer
                    StatBytePtr = i + 6
                    Dim contour As New Collection
                    Dim X_format As Short
                    Dim Y_format As Short
                    Dim X_sign As Short, Y_sign As Short, bPenUp As Boolean
                    For i = 1 To nbCount
                        ' extract fields from status byte
                        ' bit mask is done to avoid any status byte correction
                        Dim StatusByte As Byte = FileData(StatBytePtr)

                        ' Status byte layout: bits 0-1 hold the X size, bits 2-3 the Y size, bits
                        ' 4 and 5 are set for positive X and Y, and bit 6 is the pen bit. Size 0
                        ' means no data and a zero delta, 2 means one byte, and 3 means a
                        ' big-endian UShort.
                        X_format = StatusByte And &H3
                        Y_format = (StatusByte And &HC) >> 2
                        X_sign = 1 : Y_sign = 1
                        If ((StatusByte And &H10) >> 4) = 0 Then
                            X_sign = -1
                        End If
                        If ((StatusByte And &H20) >> 5) = 0 Then
                            Y_sign = -1
                        End If
                        ' A clear bit 6 closes the current contour and starts a new one. SaveAs
                        ' clears it only on the first point of each contour, so contours survive a
                        ' save and reload.
                        bPenUp = ((StatusByte And &H40) >> 6) = 1
                        If Not bPenUp Then
                            If contour.Count > 0 Then
                                Contours.Add(contour)
                            End If
                            contour = New Collection
                        End If
                        vertex = New Point
                        ' go to next byte
                        StatBytePtr += 1

                        Select Case X_format
                            Case 0
                                vertex.X = 0
                            Case 1
                                vertex.X = (FileData(StatBytePtr) And &HF0) >> 4
                                ' A size-1 X shares its byte with Y, with X in the high nibble and
                                ' Y in the low one. The pointer moves on here only when Y does not
                                ' use the same byte.
                                If Y_format <> 1 Then
                                    StatBytePtr += 1
                                End If
                            Case 2
                                vertex.X = FileData(StatBytePtr)
                                StatBytePtr += 1
                            Case 3
                                vertex.X = Convert.ToInt32(ReadBigEndian(GetType(UShort), FileData, StatBytePtr))
                                StatBytePtr += 2
                        End Select
                        vertex.X = vertex.X * X_sign

                        Select Case Y_format
                            Case 0
                                vertex.Y = 0
                            Case 1
                                vertex.Y = (FileData(StatBytePtr) And &HF)
                                StatBytePtr += 1
                            Case 2
                                vertex.Y = FileData(StatBytePtr)
                                StatBytePtr += 1
                            Case 3
                                vertex.Y = Convert.ToInt32(ReadBigEndian(GetType(UShort), FileData, StatBytePtr))
                                StatBytePtr += 2
                        End Select
                        vertex.Y = vertex.Y * Y_sign

                        ' Coordinates are deltas from the previous point, and PrevVertex is not
                        ' reset between contours. A contour's first point is therefore relative to
                        ' the last point of the one before, and SaveAs carries xPrev and yPrev
                        ' across contours the same way.
                        vertex.X += PrevVertex.X
                        vertex.Y += PrevVertex.Y
                        contour.Add(vertex)
                        PrevVertex.X = vertex.X
                        PrevVertex.Y = vertex.Y
                    Next
                    If contour.Count > 0 Then
                        Contours.Add(contour)
                    End If

                    bLoaded = True
                Catch ex As Exception
                    MsgBox(Me.LogoFileName, MsgBoxStyle.Critical, "Not a valid LO3 Logo file")
                    Me.bLoaded = False
                    Me.Contours = New Collection
                End Try
            End If
        End If

        Return bLoaded
    End Function

    Public Function GetRealPathsFromDatarow(ByRef PathStylusDown As System.Drawing.Drawing2D.GraphicsPath, ByRef PathStylusUp As System.Drawing.Drawing2D.GraphicsPath, ByRef TotalPath As System.Drawing.Drawing2D.GraphicsPath, ByVal dtrBlock As System.Data.DataRow, ByVal bCharacterCase As Boolean, ByRef bInLimits As Boolean, ByRef BeginPoint As System.Drawing.PointF, ByRef ExtremPoints() As System.Drawing.PointF, ByRef StartAngle As Single, ByRef SweepAngle As Single, Optional ByVal strText As String = "") As Single
        Dim gpthPolice As New Drawing2D.GraphicsPath
        Dim sngHeight As Single = Convert.ToSingle(dtrBlock.Item("HEIGHT")) * Me.AxisConfiguration.sngPixelConversion
        Dim sngFontWidthScale As Single = Convert.ToSingle(dtrBlock.Item("COMPRESSION")) / 100
        Dim sngAngle As Single = (Convert.ToSingle(dtrBlock.Item("ANGLE")) * Math.PI) / 180
        ' Both factors map YMax file units to the block HEIGHT in pixels, and X is also scaled by
        ' the COMPRESSION percentage. For example, HEIGHT 10, sngPixelConversion 4, YMax 1000 and
        ' COMPRESSION 80 give 0.032 for X and 0.04 for Y.
        Dim sngXMultConst As Single = (sngHeight * sngFontWidthScale) / Convert.ToSingle(Me.YMax)
        Dim sngYMultConst As Single = sngHeight / Convert.ToSingle(Me.YMax)
        Dim points() As CommonStructure.StructExtendedPoint
        Dim i As Integer
        Dim ktr As Integer

        Dim CharLength As Single = Single.MinValue
        Dim point1 As New System.Drawing.PointF(0, 0)
        Dim point2 As New System.Drawing.PointF(0, 0)
        Dim sngXMin As Single = Me.AxisConfiguration.iXPixelOffset
        Dim sngXMax As Single = Me.AxisConfiguration.iXPixelOffset + Me.AxisConfiguration.sngXCourse
        Dim sngYMin As Single = Me.AxisConfiguration.iYPixelOffset
        Dim sngYMax As Single = Me.AxisConfiguration.iYPixelOffset + Me.AxisConfiguration.sngYCourse
        Dim cliprect As RectangleF = New RectangleF(sngXMin, sngYMin, Me.AxisConfiguration.sngXCourse, Me.AxisConfiguration.sngYCourse)

        ' Convert contours in points to draw
        ' Store in type if pen is up (False) or down (True)
        Dim nbp As Integer
        Dim nbCount As Integer
        For Each c As Collection In Me.Contours
            nbp += c.Count
        Next
        ReDim points(Math.Max(nbp - 1, 0))
        ' Load points & type
        ktr = -1
        For Each c As Collection In Me.Contours
            nbCount = c.Count
            For i = 1 To nbCount
                ktr += 1
                ' The first point of each contour gets type False, so the path loop below starts a
                ' new figure there instead of drawing a line from the previous contour.
                points(ktr).type = (i <> 1)
                points(ktr).pt.X = Convert.ToSingle(DirectCast(c.Item(i), System.Drawing.Point).X)
                points(ktr).pt.Y = Convert.ToSingle(DirectCast(c.Item(i), System.Drawing.Point).Y)
            Next
        Next

        'eventually change the x stretch coeff if the effect is mirrored
        Select Case DirectCast(dtrBlock.Item("EFFECT"), String)
            ' Any EFFECT value other than these three leaves both factors positive.
            Case CommonStructure.Effect.NORMAL(CommonStructure.RENRENIAWritingMode.HumanReadable)
                sngYMultConst = -sngYMultConst
            Case CommonStructure.Effect.MIRRORED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                sngXMultConst = -sngXMultConst
                sngYMultConst = -sngYMultConst
            Case CommonStructure.Effect.INVERTED(CommonStructure.RENRENIAWritingMode.HumanReadable)
                sngXMultConst = -sngXMultConst
        End Select
        ' -----  LO3 have an inverted Y axis
        ' Rotation Center correction
        Dim tminX As Single = Single.MaxValue
        Dim tminY As Single = Single.MaxValue
        Dim tmaxX As Single = Single.MinValue
        Dim tmaxY As Single = Single.MinValue
        For i = 0 To points.GetUpperBound(0)
            tminX = Math.Min(points(i).pt.X, tminX)
            tminY = Math.Min(points(i).pt.Y, tminY)
            tmaxX = Math.Max(points(i).pt.X, tmaxX)
            tmaxY = Math.Max(points(i).pt.Y, tmaxY)
        Next
        ' Build the extrem points from x & y max comming from analyse of the logo
        ' (corrected by font height / XYmax factor and miror if font effect is one of them)
        Dim llim(3) As CommonStructure.StructExtendedPoint
        ' The corners, in the order (minX, maxY), (maxX, maxY), (maxX, minY), (minX, minY), are
        ' taken in file units. They then go through the same justification, scaling, rotation and
        ' translation as the points.
        For i = 0 To 3
            llim(i).type = False
        Next
        llim(0).pt.X = tminX : llim(0).pt.Y = tmaxY
        llim(1).pt.X = tmaxX : llim(1).pt.Y = tmaxY
        llim(2).pt.X = tmaxX : llim(2).pt.Y = tminY
        llim(3).pt.X = tminX : llim(3).pt.Y = tminY

        'end of rotation center correction

        'This part of code must handle the justification ( 0=left, 1=center, 2=right justification)
        For i = 0 To points.GetUpperBound(0)
            CharLength = Math.Max(points(i).pt.X, CharLength)
        Next i
        ' CharLength is the largest X in file units, before scaling. Center shifts every point by
        ' -CharLength/2 and right by -CharLength, so 800 gives -400 or -800. X = 0 then becomes
        ' the anchor that rotation and placement use.
        If dtrBlock.Item("JUSTIFICATION") <> CommonStructure.Justification.LEFT(CommonStructure.RENRENIAWritingMode.HumanReadable) Then
            Select Case (dtrBlock.Item("JUSTIFICATION"))
                Case CommonStructure.Justification.CENTER(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    CharLength *= -0.5
                Case CommonStructure.Justification.RIGHT(CommonStructure.RENRENIAWritingMode.HumanReadable)
                    CharLength *= -1
            End Select
            TranslateSegment(points, CharLength, 0)
            ' llim gets the same shift so that ExtremPoints still frames the logo after the later
            ' steps.
            TranslateSegment(llim, CharLength, 0)
        End If
        ' -----  Last justification

        ' -----  Scaling of the points coordinates
        MultSegment(points, sngXMultConst, sngYMultConst)
        MultSegment(llim, sngXMultConst, sngYMultConst)
        ' MaxLen is taken after scaling but before rotation, so the returned length is the
        ' horizontal pixel extent of the unrotated logo.
        Dim MaxLen As Single = 0
        For i = 0 To points.GetUpperBound(0)
            MaxLen = Math.Max(Math.Abs(points(i).pt.X), MaxLen)
        Next
        ' -----  End of the scaling
        ' -----  Rotation symulating the font rotation
        If (dtrBlock.Item("ANGLE") <> 0) Then
            RotateSegment(points, -dtrBlock.Item("ANGLE"))
            RotateSegment(llim, -dtrBlock.Item("ANGLE"))
        End If
        ' -----  End of the rotation
        ' -----  Translation to the left bottom (pixel coordinate)
        TranslateSegment(points, sngXMin + (Convert.ToSingle(dtrBlock.Item("X")) * Me.AxisConfiguration.sngPixelConversion), sngYMin + (Convert.ToSingle(dtrBlock.Item("Y")) * Me.AxisConfiguration.sngPixelConversion))
        TranslateSegment(llim, sngXMin + (Convert.ToSingle(dtrBlock.Item("X")) * Me.AxisConfiguration.sngPixelConversion), sngYMin + (Convert.ToSingle(dtrBlock.Item("Y")) * Me.AxisConfiguration.sngPixelConversion))
        ReDim ExtremPoints(3)
        For i = 0 To 3
            ExtremPoints(i) = llim(i).pt
        Next i
        BeginPoint.X = Convert.ToSingle(dtrBlock.Item("X")) * Me.AxisConfiguration.sngPixelConversion
        BeginPoint.Y = Convert.ToSingle(dtrBlock.Item("Y")) * Me.AxisConfiguration.sngPixelConversion
        BeginPoint.X += Me.AxisConfiguration.iXPixelOffset
        ' When bInvertedAxis is set, BeginPoint is mirrored within the area. With offset 10,
        ' course 500 and Y at 100 pixels, it becomes 410.
        If (Me.AxisConfiguration.bInvertedAxis) Then
            BeginPoint.Y = Me.AxisConfiguration.iYPixelOffset + Me.AxisConfiguration.sngYCourse - BeginPoint.Y
        Else
            BeginPoint.Y += Me.AxisConfiguration.iYPixelOffset
        End If
        ' Determine the minimum & maximum points of the logo
        ' --------------------------------------------------
        ' Reset variables
        tminX = Single.MaxValue
        tminY = Single.MaxValue
        tmaxX = Single.MinValue
        tmaxY = Single.MinValue
        For i = 0 To points.GetUpperBound(0)
            tminX = Math.Min(points(i).pt.X, tminX)
            tminY = Math.Min(points(i).pt.Y, tminY)
            tmaxX = Math.Max(points(i).pt.X, tmaxX)
            tmaxY = Math.Max(points(i).pt.Y, tmaxY)
        Next
        ' Compare if a point is not beyould text area limits
        ' ---------------------------------------------------
        bInLimits = True
        ' Limits are checked on the final pixel coordinates, and a point exactly on an edge counts
        ' as inside.
        If tminX < sngXMin Then bInLimits = False
        If tmaxX > sngXMax Then bInLimits = False
        If tminY < sngYMin Then bInLimits = False
        If tmaxY > sngYMax Then bInLimits = False
        ' End of X & Y contours verification

        Dim sngDelta As Single = 1.5 * Me.AxisConfiguration.iZoom

        ' The loop starts at 1 because each line needs the previous point. Two consecutive equal
        ' points, such as those DotPerDot writes, become a dot 1.5 × iZoom pixels wide (3 for zoom
        ' 2), with the point as its top-left corner. Only PathStylusDown receives geometry.
        For i = 1 To points.GetUpperBound(0)
            If Not points(i).type Then
                PathStylusDown.StartFigure()
            Else

                If points(i - 1).pt.X = points(i).pt.X AndAlso points(i - 1).pt.Y = points(i).pt.Y Then
                    PathStylusDown.AddEllipse(points(i - 1).pt.X, points(i - 1).pt.Y, sngDelta, sngDelta)
                Else
                    PathStylusDown.AddLine(points(i - 1).pt, points(i).pt)
                End If
            End If
        Next

        Return Math.Abs(MaxLen)
    End Function

    Private Sub TranslateSegment(ByRef Segments() As CommonStructure.StructExtendedPoint, ByVal tx As Single, ByVal ty As Single)
        Dim i As Integer
        With Segments
            For i = 0 To Segments.GetUpperBound(0)
                Segments(i).pt.X += tx
                Segments(i).pt.Y += ty
            Next i
        End With
    End Sub

    Private Sub MultSegment(ByRef Segments() As CommonStructure.StructExtendedPoint, ByVal Factor_X As Single, ByVal Factor_Y As Single)
        Dim i As Integer
        With Segments
            For i = 0 To Segments.GetUpperBound(0)
                Segments(i).pt.X *= Factor_X
                Segments(i).pt.Y *= Factor_Y
            Next i
        End With
    End Sub

    Private Function GetVectorLength(ByVal Point1 As Point, ByVal Point2 As Point) As Double
        GetVectorLength = Math.Sqrt(((Point2.Y - Point1.Y) ^ 2) + ((Point2.X - Point1.X) ^ 2))
    End Function

    ''' <summary>
    ''' Returns the direction from Point1 to Point2 in radians, between -π/2 and 3π/2. Vertical
    ''' vectors are handled first so the division below never sees a zero. For (0,0) to (-1,1), Atan
    ''' gives -π/4, and because Point2 lies left of Point1, π is added to give 3π/4.
    ''' </summary>
    Private Function Pente(ByVal Point1 As Point, ByVal Point2 As Point) As Double
        Dim angle As Double
        If Point1.X - Point2.X = 0 Then
            If Point1.Y > Point2.Y Then
                Pente = (-Math.PI / 2.0)
            Else
                Pente = (Math.PI / 2.0)
            End If
            Exit Function
        End If
        angle = Math.Atan((Point1.Y - Point2.Y) / (Point1.X - Point2.X))
        If angle > Math.PI / 2.0 Then
            If Point2.X > Point1.X Then Pente = (angle - Math.PI) Else Pente = (angle)
        Else
            If Point2.X > Point1.X Then Pente = (angle) Else Pente = (angle + Math.PI)
        End If
    End Function

    '==================================
    '   Description : Function that converts the logo to a dotperdot logo whith a given precision.
    '   Parameters : 
    '       Input: 
    '           The size of the 'destination/origin' part of each contour
    '==================================
    Public Sub DotPerDot(ByVal DeltaPercent As Integer)
        Dim HVectorPosition As Double
        Dim DistanceOrigDest As Double
        Dim nbrseg As Long
        Dim Dta, BegX, BegY As Double
        Dim iSeg As Integer

        Dim tmpCollection As New Collection
        Dim contourtmp As Collection
        Dim printerprecision = Math.Max(CInt(Me.XMax), CInt(Me.YMax)) * DeltaPercent / 100
        HVectorPosition = 0
        For Each contourtmp In Me.Contours
            If contourtmp.Count > 1 Then
                Dim vector As New Collection
                vector.Add(New Point(contourtmp(1).x, contourtmp(1).y))
                vector.Add(New Point(contourtmp(1).x, contourtmp(1).y))
                tmpCollection.Add(vector)
                Dim iVirguleSeg As Integer
                For iVirguleSeg = 1 To contourtmp.Count - 1
                    DistanceOrigDest = GetVectorLength(contourtmp.Item(iVirguleSeg), contourtmp.Item(iVirguleSeg + 1))
                    ' Segments longer than the precision are split into dots. Shorter ones add up
                    ' in HVectorPosition until the sum reaches half the precision, which then
                    ' places a dot at the current end point. The sum is not reset between
                    ' contours.
                    If (DistanceOrigDest > printerprecision) Then
                        If DistanceOrigDest > (2 * printerprecision) Then
                            ' add Dots to compose the line
                            nbrseg = DistanceOrigDest / printerprecision
                            ' Formule 1 : Utiliser toute la place
                            Dta = (DistanceOrigDest - printerprecision * nbrseg) / nbrseg ' Delta de correction
                            ' Let's add the Dots the Logo
                            For iSeg = 1 To nbrseg
                                ' Calculer l'angle
                                Dim dAngle As Double = Pente(contourtmp.Item(iVirguleSeg), contourtmp.Item(iVirguleSeg + 1))
                                BegX = contourtmp.Item(iVirguleSeg).X + iSeg * Math.Cos(dAngle) * (printerprecision + Dta)
                                BegY = contourtmp.Item(iVirguleSeg).Y + iSeg * Math.Sin(dAngle) * (printerprecision + Dta)
                                vector = New Collection
                                ' Adding half with the value's sign before Fix rounds halves away
                                ' from zero: 2.5 gives 3 and -2.5 gives -3.
                                vector.Add(New Point(CInt(Fix(BegX + (Math.Sign(BegX) * 0.5))), CInt(Fix(BegY + (Math.Sign(BegY) * 0.5)))))
                                vector.Add(New Point(CInt(Fix(BegX + (Math.Sign(BegX) * 0.5))), CInt(Fix(BegY + (Math.Sign(BegY) * 0.5)))))
                                tmpCollection.Add(vector)
                            Next iSeg
                        Else
                            ' Between 1.3 and 2 steps, both the midpoint and the end point become
                            ' dots; between 1 and 1.3 steps, only the end point does.
                            If DistanceOrigDest > (1.3 * printerprecision) Then
                                BegX = contourtmp.Item(iVirguleSeg).X + ((contourtmp(iVirguleSeg + 1).X - contourtmp.Item(iVirguleSeg).X) / 2)
                                BegY = contourtmp.Item(iVirguleSeg).Y + ((contourtmp(iVirguleSeg + 1).Y - contourtmp.Item(iVirguleSeg).Y) / 2)
                                vector = New Collection
                                vector.Add(New Point(CInt(Fix(BegX + (Math.Sign(BegX) * 0.5))), CInt(Fix(BegY + (Math.Sign(BegY) * 0.5)))))
                                vector.Add(New Point(CInt(Fix(BegX + (Math.Sign(BegX) * 0.5))), CInt(Fix(BegY + (Math.Sign(BegY) * 0.5)))))
                                tmpCollection.Add(vector)
                                vector = New Collection
                                vector.Add(New Point(Fix(contourtmp(iVirguleSeg + 1).X + Math.Sign(contourtmp(iVirguleSeg + 1).X) * 0.5), Fix(contourtmp(iVirguleSeg + 1).Y + Math.Sign(contourtmp(iVirguleSeg + 1).Y) * 0.5)))
                                vector.Add(New Point(Fix(contourtmp(iVirguleSeg + 1).X + Math.Sign(contourtmp(iVirguleSeg + 1).X) * 0.5), Fix(contourtmp(iVirguleSeg + 1).Y + Math.Sign(contourtmp(iVirguleSeg + 1).Y) * 0.5)))
                                tmpCollection.Add(vector)
                            Else
                                ' add one Dot
                                vector = New Collection
                                vector.Add(New Point(Fix(contourtmp(iVirguleSeg + 1).X + Math.Sign(contourtmp(iVirguleSeg + 1).X) * 0.5), Fix(contourtmp(iVirguleSeg + 1).Y + Math.Sign(contourtmp(iVirguleSeg + 1).Y) * 0.5)))
                                vector.Add(New Point(Fix(contourtmp(iVirguleSeg + 1).X + Math.Sign(contourtmp(iVirguleSeg + 1).X) * 0.5), Fix(contourtmp(iVirguleSeg + 1).Y + Math.Sign(contourtmp(iVirguleSeg + 1).Y) * 0.5)))
                                tmpCollection.Add(vector)
                            End If
                        End If
                        HVectorPosition = 0
                    Else
                        HVectorPosition += DistanceOrigDest
                        If HVectorPosition >= (printerprecision * 0.5) Then
                            vector = New Collection
                            vector.Add(New Point(Fix(contourtmp(iVirguleSeg + 1).X + Math.Sign(contourtmp(iVirguleSeg + 1).X) * 0.5), Fix(contourtmp(iVirguleSeg + 1).Y + Math.Sign(contourtmp(iVirguleSeg + 1).Y) * 0.5)))
                            vector.Add(New Point(Fix(contourtmp(iVirguleSeg + 1).X + Math.Sign(contourtmp(iVirguleSeg + 1).X) * 0.5), Fix(contourtmp(iVirguleSeg + 1).Y + Math.Sign(contourtmp(iVirguleSeg + 1).Y) * 0.5)))
                            tmpCollection.Add(vector)
                            HVectorPosition = 0
                        End If
                    End If
                Next
            End If
        Next
        ' XMax and YMax keep their loaded values here; SaveAs recomputes the extents from the
        ' contours.
        Me.Contours = tmpCollection
    End Sub

    Private Sub RotateSegment(ByRef Segments() As CommonStructure.StructExtendedPoint, ByVal angle As Single)
        Dim RadianAngle As Single
        Dim SinAngle As Single
        Dim CosAngle As Single
        Dim i As Integer
        Dim maxi As Integer
        Dim ptx As Single, pty As Single

        maxi = Segments.GetUpperBound(0)
        RadianAngle = (angle * Math.PI) / 180
        SinAngle = Convert.ToSingle(Math.Sin(RadianAngle))
        CosAngle = Convert.ToSingle(Math.Cos(RadianAngle))
        For i = 0 To maxi
            ptx = Segments(i).pt.X
            pty = Segments(i).pt.Y
            Segments(i).pt.X = (ptx * CosAngle) - (pty * SinAngle)
            Segments(i).pt.Y = (ptx * SinAngle) + (pty * CosAngle)
        Next
    End Sub

    ''' <summary>
    ''' Draws into a fresh bitmap of PreviewSize + 1 pixels square so that the coordinate
    ''' PreviewSize still falls inside, and flips Y so the file's Y grows upward. When no logo is
    ''' loaded, nothing happens and oResult is left unchanged.
    ''' </summary>
    Public Sub GetPreview(ByRef oResult As Bitmap, Optional ByVal PreviewSize As Integer = 200)
        If Me.bLoaded Then
            ' Zero extents would divide by zero in the scaling below.
            If (XMax = 0) Or (YMax = 0) Then
                oResult = New System.Drawing.Bitmap(1, 1)
                Exit Sub
            End If

            If Not (oResult Is Nothing) Then
                oResult.Dispose()
            End If
            oResult = New System.Drawing.Bitmap(PreviewSize + 1, PreviewSize + 1)
            Dim gr As System.Drawing.Graphics = Graphics.FromImage(oResult)
            gr.Clear(System.Drawing.Color.WhiteSmoke)
            Dim LastPoint As Point
            Dim iSeg As Integer
            For Each contour As Collection In Me.Contours
                ' Item(1) needs a non-empty contour; Load and DotPerDot never store an empty one.
                LastPoint = contour.Item(1)
                For iSeg = 2 To contour.Count
                    gr.DrawLine(Pens.Black, CInt((LastPoint.x * PreviewSize) / CInt(Me.XMax)), PreviewSize - CInt((LastPoint.y * PreviewSize) / CInt(Me.YMax)), CInt((contour.Item(iSeg).x * PreviewSize) / CInt(Me.XMax)), PreviewSize - CInt((contour.Item(iSeg).y * PreviewSize) / CInt(Me.YMax)))
                    LastPoint = contour.Item(iSeg)
                    ' DoEvents after every segment keeps the window responsive on large logos.
                    System.Windows.Forms.Application.DoEvents()
                Next
                ' set Pen red
                gr.FillEllipse(Brushes.Red, CInt(contour.Item(1).X * PreviewSize / CInt(Me.XMax)) - 1, PreviewSize - CInt(contour.Item(1).Y * PreviewSize / CInt(Me.YMax)) - 1, 2, 2)
            Next contour
            gr.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Reads only the signature, header size and name, so the rest of the file is never read.
    ''' </summary>
    Public Shared Function GetLogoName(ByVal sFileName As String) As String
        If UCase(Microsoft.VisualBasic.Right(sFileName, 3)) <> "LO3" Then
            Throw New Exception("Invalid filename")
        End If
        Dim InputFileStream As New FileStream(sFileName, FileMode.Open, FileAccess.Read)
        Try
            Dim InputBinaryReader As New BinaryReader(InputFileStream)
            Dim bSignature() As Byte
            bSignature = InputBinaryReader.ReadBytes(3)
            If bSignature.Length <> 3 OrElse bSignature(0) <> IDLO3(0) OrElse bSignature(1) <> IDLO3(1) OrElse bSignature(2) <> IDLO3(2) Then Throw New Exception("Not a valid LO3 logo file")
            ' HeaderSize is read only to move the reader on to the name.
            Dim HeaderSize As UShort = ReadBigEndian(GetType(UShort), InputBinaryReader)
            Dim NameBytesArray(31) As Byte
            NameBytesArray = InputBinaryReader.ReadBytes(32)
            Dim sLogoname As String = System.Text.Encoding.ASCII.GetString(NameBytesArray)
            ' The name is cut at its first NUL, whereas Load keeps the padding in Name.
            Dim index As Integer = sLogoname.IndexOf(Chr(0))
            If index <> -1 Then
                sLogoname = sLogoname.Substring(0, index)
            End If
            InputBinaryReader.Close()
            Return sLogoname
        Finally
            InputFileStream.Close()
        End Try
    End Function

    ''' <summary>
    ''' Writes a Continuous or DotPerDot header with Vector encoding, then every point as a delta
    ''' from the one before. Any exception is caught and gives False, for example an extent or point
    ''' count above 65535 in the UShort conversions.
    ''' </summary>
    Public Function SaveAs(ByVal sFilePath As String, ByVal sFileName As String, Optional ByVal bQualavikSimplification As Boolean = False, Optional ByVal bDotPerDotLogo As Boolean = False) As Boolean
        ' It is assumed that the actual logo is loaded
        '   New contours are not supported !
        If Not bLoaded Then Throw New System.Exception("No logo loaded !")
        Dim bReturnState As Boolean

        Dim contour As Collection
        Dim OutputFileStream As FileStream = Nothing
        Try
            If Dir(sFilePath, FileAttribute.Normal) <> "" Then
                ' a file is already there so let's kill it
                File.SetAttributes(sFilePath, FileAttributes.Normal)
                Kill(sFilePath)
            End If
            OutputFileStream = New FileStream(sFilePath, FileMode.Create)
            Dim BinaryWriter As New BinaryWriter(OutputFileStream)
            'Write the logo ID(3 bytes)
            WriteBigEndian(IDLO3(0), BinaryWriter)
            WriteBigEndian(IDLO3(1), BinaryWriter)
            WriteBigEndian(IDLO3(2), BinaryWriter)
            ' Write headerSize (33 header +  32 name length ) --> 0x24=36
            Dim headersize As UShort = &H24 ' 36 octects
            WriteBigEndian(headersize, BinaryWriter)

            ' Write name (0x24 - 0x05 octets)
            Name = sFileName
            ' The name is cut to 32 bytes by the ReDim Preserve below or padded with zeros up to
            ' 32.
            NameBytesArray = System.Text.Encoding.ASCII.GetBytes(Me.Name)
            Dim length As Integer = Me.Name.Length
            ReDim Preserve Me.NameBytesArray(31)
            For length = Me.Name.Length To 31
                Me.NameBytesArray(length) = 0
            Next length
            WriteBigEndian(NameBytesArray, BinaryWriter)

            ' write logo type
            If Not bDotPerDotLogo Then
                WriteBigEndian(CByte(eLogoType.Continuous), BinaryWriter)
            Else
                ' mange mode
                WriteBigEndian(CByte(eLogoType.DotPerDot), BinaryWriter)
            End If

            ' write encoding Format
            WriteBigEndian(CByte(eEncodingFormat.Vector), BinaryWriter)

            ' calculate logo XMax, YMax, and Nb segments
            Dim XTMax As Integer = 0
            Dim YTMax As Integer = 0
            Dim LogoSegments As Integer = 0
            ' The extents start at 0, so negative coordinates never lower them and the written
            ' XMax and YMax are never negative.
            For Each contour In Me.Contours
                For i As Integer = 1 To contour.Count
                    XTMax = Math.Max(XTMax, contour.Item(i).X)
                    YTMax = Math.Max(YTMax, contour.Item(i).y)
                    LogoSegments += 1
                Next
            Next
            ' we use the same value for x and y to set a square logo
            If XTMax > YTMax Then
                ' This value lands at offset 39, which Load reads back as Height.
                WriteBigEndian(CType(XTMax, UShort), BinaryWriter)
            Else
                WriteBigEndian(CType(YTMax, UShort), BinaryWriter)
            End If

            ' we use 7 decimals as client (it is necessary, dont change these lines)
            Dim format As Byte = &H7
            WriteBigEndian(format, BinaryWriter)
            WriteBigEndian(CType(XTMax, UShort), BinaryWriter)
            WriteBigEndian(CType(YTMax, UShort), BinaryWriter)
            WriteBigEndian(CType(LogoSegments, UShort), BinaryWriter)

            ' write data
            Dim xPrev As Integer = 0
            Dim yPrev As Integer = 0
            For Each contour In Me.Contours
                For i As Integer = 1 To contour.Count
                    Dim xDelta As Integer = contour.Item(i).X - xPrev
                    Dim yDelta As Integer = contour.Item(i).Y - yPrev
                    Dim Xsize As Byte
                    Dim Ysize As Byte
                    Dim BytePair As Byte
                    ' StatusByteEvaluation replaces xDelta and yDelta with their absolute values,
                    ' so the writes below store magnitudes and the sign is kept only in the status
                    ' byte.
                    Dim StatusByte As Byte = StatusByteEvaluation(xDelta, yDelta, i <> 1, Xsize, Ysize)
                    WriteBigEndian(StatusByte, BinaryWriter)
                    Select Case Xsize
                        Case 1
                            If Ysize <> 1 Then
                                WriteBigEndian(CType(xDelta, Byte), BinaryWriter)
                            Else
                                ' X gets size 1 only when Y gets it too, so this packed branch is
                                ' the only size-1 path SaveAs takes. For deltas (3, -5) on a
                                ' pen-down point, the status byte is 0x55 and the data byte is
                                ' 0x35.
                                BytePair = CType(xDelta, Byte) << 4
                            End If
                        Case 2
                            WriteBigEndian(CType(xDelta, Byte), BinaryWriter)
                        Case 3
                            WriteBigEndian(CType(xDelta, UShort), BinaryWriter)
                        Case 0
                    End Select
                    Select Case Ysize
                        Case 1
                            If Xsize <> 1 Then
                                WriteBigEndian(CType(yDelta, Byte), BinaryWriter)
                            Else
                                BytePair += CType(yDelta, Byte)
                                WriteBigEndian(BytePair, BinaryWriter)
                            End If
                        Case 2
                            WriteBigEndian(CType(yDelta, Byte), BinaryWriter)
                        Case 3
                            WriteBigEndian(CType(yDelta, UShort), BinaryWriter)
                        Case 0
                    End Select
                    xPrev = contour.Item(i).X
                    yPrev = contour.Item(i).Y
                Next
            Next

            BinaryWriter.Close()
            OutputFileStream.Close()
            bReturnState = True
        Catch ex As Exception
            If OutputFileStream IsNot Nothing Then OutputFileStream.Close()
            bReturnState = False
        End Try

        Return bReturnState
    End Function

    ''' <summary>
    '''  0x00−0x1f Reserved for future functionality
    ''' The reserved bit in the status byte always has to be 0
    ''' </summary>
    ''' <param name="XDelta">the horizontal delta point modified by reference</param>
    ''' <param name="YDelta">the vertical delta point modified by reference</param>
    ''' <param name="bPenDown"></param>
    ''' <returns>the status byte</returns>
    ''' <remarks></remarks>
    Public Function StatusByteEvaluation(ByRef XDelta As Integer, ByRef YDelta As Integer, ByVal bPenDown As Boolean, ByRef XSize As Byte, ByRef YSize As Byte) As Byte
        Dim Result As Byte = &H0
        ' A zero delta leaves its sign bit clear, which Load reads as negative; negating zero
        ' changes nothing.
        If XDelta > 0 Then Result += CType(&H10, Byte) ' -- X delta sign
        If YDelta > 0 Then Result += CType(&H20, Byte) ' -- Y delta sign
        XDelta = Math.Abs(XDelta)
        YDelta = Math.Abs(YDelta)
        ' XDelta is coded on 12 bits, YDelta is coded on 12 bits
        ' The resulting coducation is done on 4 bits : a value 0 indicates that the vector is alignedon the x or y ax. 
        ' Then the resulting coduation can use the size : 0, 4, 8, 12 pais cf status byte
        ' If the vector use the maximum value, let's code it  with 12 bits.
        Dim bNeedFurtherCoductionInX As Boolean = XDelta > &H0 AndAlso XDelta < &H10
        Dim bNeedFurtherCoductionInY As Boolean = YDelta > &H0 AndAlso YDelta < &H10
        'Le status byte est construit avec 
        ' the last 7 bits.
        ' b6 is for pen up (0)/down(1). 
        ' b5-b4 is for Y and X delta sign. 
        ' b3-b2 is for Y data size (0 or 4 or 8 or 12).
        ' b1-b0 is for X data size (0 or 4 or 8 or 12)
        XSize = 0
        ' When both magnitudes are below 0x10 and at least one is nonzero, both axes get size 1
        ' and share one data byte. When both are zero, both sizes are 0 and no data byte follows,
        ' which Load decodes as a repeated point.
        If XDelta = 0 Then
            If bNeedFurtherCoductionInY Then
                Result += CType(&H1, Byte)
                XSize = 1
            End If
        ElseIf XDelta < &H10 Then
            If YDelta < &H10 Then
                ' b0 (0001 byte) will be used for both xsize and ysize
                Result += CType(&H1, Byte)
                XSize = 1
            Else
                'will put 0010 becouse XDelta is coded on a byte
                Result += CType(&H2, Byte)
                XSize = 2
            End If
        ElseIf XDelta < &H100 Then
            'will put 0010 becouse XDelta is coded on a byte
            Result += CType(&H2, Byte)
            XSize = 2
        Else
            'will put 0011 becouse XDelta is coded on a short
            Result += CType(&H3, Byte)
            XSize = 3
        End If
        YSize = 0
        If YDelta = 0 Then
            If bNeedFurtherCoductionInX Then
                Result += CType(&H4, Byte)
                YSize = 1
            End If
        ElseIf YDelta < &H10 Then
            If XDelta < &H10 Then
                ' b2 (0100 byte) will be used for YDelta (stored in two 4-bit values)
                Result += CType(&H4, Byte)
                YSize = 1
            Else
                'will put 1000 becouse ydelta is coded on a byte
                Result += CType(&H8, Byte)
                YSize = 2
            End If
        ElseIf YDelta < &H100 Then
            'will put 1000 becouse ydelta is coded on a byte
            Result += CType(&H8, Byte)
            YSize = 2
        Else
            'will put 1100 becouse ydelta is coded on a short
            Result += CType(&HC, Byte)
            YSize = 3
        End If
        ' Pen position is codded in bit 6
        If bPenDown Then
            Result += CType(&H40, Byte)
        End If
        ' Bit 7 is never set, because the largest possible sum is 0x10 + 0x20 + 0x3 + 0xC + 0x40 =
        ' 0x7F.
        Return Result
    End Function


    ''' <summary>
    ''' Values in the file are big-endian, so the bytes are reversed for BitConverter, which reads
    ''' in the platform's little-endian order: 0x01 0x2C gives 300. An unsupported type returns
    ''' Nothing.
    ''' </summary>
    Public Shared Function ReadBigEndian(ByVal ResultType As System.Type, ByVal Reader As System.IO.BinaryReader)
        Dim Result
        Select Case ResultType.ToString
            Case GetType(Byte).ToString
                Result = Reader.ReadByte
            Case GetType(Short).ToString
                Dim ValueBytesArray() As Byte
                ValueBytesArray = Reader.ReadBytes(2)
                System.Array.Reverse(ValueBytesArray)
                Result = BitConverter.ToInt16(ValueBytesArray, 0)
            Case GetType(UShort).ToString
                Dim ValueBytesArray() As Byte
                ValueBytesArray = Reader.ReadBytes(2)
                System.Array.Reverse(ValueBytesArray)
                Result = BitConverter.ToUInt16(ValueBytesArray, 0)
            Case GetType(Integer).ToString
                Dim ValueBytesArray() As Byte
                ValueBytesArray = Reader.ReadBytes(4)
                System.Array.Reverse(ValueBytesArray)
                Result = BitConverter.ToInt32(ValueBytesArray, 0)
            Case GetType(UInteger).ToString
                Dim ValueBytesArray() As Byte
                ValueBytesArray = Reader.ReadBytes(4)
                System.Array.Reverse(ValueBytesArray)
                Result = BitConverter.ToUInt32(ValueBytesArray, 0)
        End Select
        Return Result
    End Function

    ''' <summary>
    ''' Only UShort is handled, and other types return Nothing. Array.Copy throws if two bytes are
    ''' not available at iStartIndex.
    ''' </summary>
    Public Shared Function ReadBigEndian(ByVal ResultType As System.Type, ByVal bArray() As Byte, ByVal iStartIndex As Integer)
        Dim Result
        Select Case ResultType.ToString
            Case GetType(UShort).ToString
                Dim ValueBytesArray(1) As Byte
                Array.Copy(bArray, iStartIndex, ValueBytesArray, 0, 2)
                System.Array.Reverse(ValueBytesArray)
                Result = BitConverter.ToUInt16(ValueBytesArray, 0)
        End Select
        Return Result
    End Function

    ''' <summary>
    ''' A single byte has no byte order to reverse.
    ''' </summary>
    Public Sub WriteBigEndian(ByVal Value As Byte, ByVal BinaryWriter As System.IO.BinaryWriter)
        BinaryWriter.Write(Value)
    End Sub

    Public Sub WriteBigEndian(ByVal Value As UShort, ByVal BinaryWriter As System.IO.BinaryWriter)
        Dim ValueBytesArray() As Byte
        ValueBytesArray = BitConverter.GetBytes(Value)
        System.Array.Reverse(ValueBytesArray)
        BinaryWriter.Write(ValueBytesArray)
    End Sub

    Public Sub WriteBigEndian(ByVal Value As Short, ByVal BinaryWriter As System.IO.BinaryWriter)
        Dim ValueBytesArray() As Byte
        ValueBytesArray = BitConverter.GetBytes(Value)
        System.Array.Reverse(ValueBytesArray)
        BinaryWriter.Write(ValueBytesArray)
    End Sub

    Public Sub WriteBigEndian(ByVal Value As UInteger, ByVal BinaryWriter As System.IO.BinaryWriter)
        Dim ValueBytesArray() As Byte
        ValueBytesArray = BitConverter.GetBytes(Value)
        System.Array.Reverse(ValueBytesArray)
        BinaryWriter.Write(ValueBytesArray)
    End Sub

    ''' <summary>
    ''' The array is written as it is, with no reversal.
    ''' </summary>
    Public Sub WriteBigEndian(ByVal Value As Byte(), ByVal BinaryWriter As System.IO.BinaryWriter)
        BinaryWriter.Write(Value)
    End Sub

End Class
