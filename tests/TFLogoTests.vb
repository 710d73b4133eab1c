Imports System.Data
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports TFLogo
Imports Xunit

Public Class TFLogoTests

    ''' <summary>
    ''' Each call builds a new path in the system temp folder from a GUID with no hyphens ("N"
    ''' format), so repeated or parallel tests never share a file. The extension is appended as
    ''' given, so it must include its dot.
    ''' </summary>
    Private Shared Function TempPath(ByVal ext As String) As String
        Return Path.Combine(Path.GetTempPath(), "tflogo_" & Guid.NewGuid().ToString("N") & ext)
    End Function

    ' LO3 as Load reads it: ID, header size 36, 32-byte name, type, encoding, height, format,
    ' then XMax, YMax, point count and one status byte (+ data) per point, deltas from the last point.
    Private Shared Function Lo3Bytes(ByVal name As String, ByVal logoType As Byte, ByVal xMax As Integer, ByVal yMax As Integer, ByVal count As Integer, ByVal data As Byte()) As Byte()
        ' The list begins with the ID bytes and the header size 36. A List(Of Byte) lets the name,
        ' the header fields and the point data be appended in file order and then returned as one
        ' array.
        Dim b As New List(Of Byte) From {&HC, &HAC, &HA0, 0, 36}
        ' nameBytes(31) has 32 elements, so the name field is always 32 bytes. A shorter name is
        ' padded with zero bytes, and a name longer than 32 ASCII bytes makes CopyTo throw.
        Dim nameBytes(31) As Byte
        System.Text.Encoding.ASCII.GetBytes(name).CopyTo(nameBytes, 0)
        b.AddRange(nameBytes)
        ' The height field is the larger of XMax and YMax. For the sample 300 x 25 it is 300,
        ' written high byte first as 1 and then 44.
        Dim height As Integer = Math.Max(xMax, yMax)
        ' Each 16-bit field is split high byte first, by shifting right 8 and masking with &HFF.
        ' The count must stay within 0 to 255, because CByte throws an OverflowException on larger
        ' values.
        b.AddRange(New Byte() {logoType, 1, CByte(height >> 8), CByte(height And &HFF), 7,
                               CByte(xMax >> 8), CByte(xMax And &HFF), CByte(yMax >> 8), CByte(yMax And &HFF), 0, CByte(count)})
        ' The point data follows the header with no length of its own, so the caller must make
        ' data match count.
        b.AddRange(data)
        Return b.ToArray()
    End Function

    ' Two contours: (300,0) (297,5) (297,25), then a dot at (0,0) written as the same point twice.
    ' Sizes used: 16-bit X, packed nibbles (-3,+5), one byte Y, 16-bit X with byte Y, and no data.
    Private Shared ReadOnly SampleData As Byte() = {&H13, &H1, &H2C, &H65, &H35, &H68, &H14, &HB, &H1, &H29, &H19, &H40}

    ''' <summary>
    ''' Contours is a 1-based VB Collection of boxed Point values. Copying them into an array lets
    ''' Assert.Equal compare the whole ordered sequence against an expected Point array in one call.
    ''' </summary>
    Private Shared Function Pts(ByVal contour As Collection) As Point()
        Dim r As New List(Of Point)
        For Each p As Point In contour
            r.Add(p)
        Next
        Return r.ToArray()
    End Function

    ''' <summary>
    ''' The count of 5 in the header yields two contours, and Contours(1) is the first because the
    ''' Collection is 1-based. GetLogoName is Shared and reads the name from the file alone, and the
    ''' result has no trace of the zero padding.
    ''' </summary>
    <Fact>
    Public Sub Lo3_Load_ReadsHeaderAndDeltaCodedContours()
        Dim f As String = TempPath(".lo3")
        File.WriteAllBytes(f, Lo3Bytes("ABC", 2, 300, 25, 5, SampleData))
        Try
            Dim logo As New CLO3
            Assert.True(logo.Load(f))
            ' The type byte 2 written by Lo3Bytes is read back as the DotPerDot member of
            ' eLogoType.
            Assert.Equal(CLO3.eLogoType.DotPerDot, logo.LogoType)
            Assert.Equal(CUShort(300), logo.XMax)
            Assert.Equal(CUShort(25), logo.YMax)
            Assert.Equal(2, logo.Contours.Count)
            Assert.Equal(New Point() {New Point(300, 0), New Point(297, 5), New Point(297, 25)}, Pts(logo.Contours(1)))
            Assert.Equal(New Point() {New Point(0, 0), New Point(0, 0)}, Pts(logo.Contours(2)))
            Assert.Equal("ABC", CLO3.GetLogoName(f))
        Finally
            File.Delete(f)
        End Try
    End Sub

    ''' <summary>
    ''' This is a round trip: SaveAs must reproduce the input byte for byte, so it has to keep the
    ''' name, type and height fields and choose the same coordinate sizes for each delta. With type
    ''' DotPerDot, the last argument evaluates to False.
    ''' </summary>
    <Fact>
    Public Sub Lo3_SaveAs_WritesTheFormatLoadReads()
        Dim src As String = TempPath(".lo3"), dst As String = TempPath(".lo3")
        Dim expected As Byte() = Lo3Bytes("ABC", 2, 300, 25, 5, SampleData)
        File.WriteAllBytes(src, expected)
        Try
            Dim logo As New CLO3
            logo.Load(src)
            Assert.True(logo.SaveAs(dst, "ABC", False, logo.LogoType = CLO3.eLogoType.LO3Dot))
            Assert.Equal(expected, File.ReadAllBytes(dst))
        Finally
            File.Delete(src) : File.Delete(dst)
        End Try
    End Sub

    <Fact>
    Public Sub Lo3_RejectsWrongExtensionAndSignature()
        Dim f As String = TempPath(".lo3")
        Dim bytes As Byte() = Lo3Bytes("X", 1, 1, 1, 0, New Byte() {})
        ' Only the first ID byte is zeroed and the rest of the file stays well formed, so
        ' GetLogoName can fail only on the signature.
        bytes(0) = 0
        File.WriteAllBytes(f, bytes)
        Try
            ' xUnit's Assert.Throws matches the exact exception type, so Load must throw a plain
            ' Exception for a .plt path rather than return False or throw a derived type.
            Assert.Throws(Of Exception)(Function() New CLO3().Load(Path.ChangeExtension(f, ".plt")))
            Assert.Throws(Of Exception)(Function() CLO3.GetLogoName(f))
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Lo3_DotPerDot_SplitsSegmentsIntoEvenlySpacedDots()
        Dim f As String = TempPath(".lo3")
        ' One contour (0,0) -> (100,0); XMax 100 so 10 % gives a dot every 10 units.
        File.WriteAllBytes(f, Lo3Bytes("L", 1, 100, 100, 2, New Byte() {&H0, &H52, &H64}))
        Try
            Dim logo As New CLO3
            logo.Load(f)
            ' The argument is a percentage of XMax: 10 % of 100 gives one dot every 10 units. The
            ' 100-unit segment becomes 10 intervals, so there are 11 dots counting both ends, and
            ' each dot is a two-point contour.
            logo.DotPerDot(10)
            Assert.Equal(11, logo.Contours.Count)
            For i As Integer = 1 To 11
                Assert.Equal(New Point() {New Point((i - 1) * 10, 0), New Point((i - 1) * 10, 0)}, Pts(logo.Contours(i)))
            Next
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Lo3_GetRealPathsFromDatarow_ScalesFlipsAndPlacesTheLogo()
        Dim f As String = TempPath(".lo3")
        ' (0,0) -> (100,50), YMax 100.
        File.WriteAllBytes(f, Lo3Bytes("P", 1, 100, 100, 2, New Byte() {&H0, &H7A, &H64, &H32}))
        Try
            Dim logo As New CLO3
            logo.Load(f)
            ' Setting both pixel offsets lets the test check that the placement adds the axis
            ' offset to the row's X and Y.
            logo.AxisConfiguration.iXPixelOffset = 10
            logo.AxisConfiguration.iYPixelOffset = 20
            logo.AxisConfiguration.sngXCourse = 500
            logo.AxisConfiguration.sngYCourse = 500
            logo.AxisConfiguration.sngPixelConversion = 2
            logo.AxisConfiguration.iZoom = 1
            Dim t As New DataTable
            For Each c As String In {"HEIGHT", "COMPRESSION", "ANGLE", "EFFECT", "JUSTIFICATION", "X", "Y"}
                t.Columns.Add(c, GetType(String))
            Next
            ' Every value is passed as a string and read by column name. At 2 px per unit, X 30
            ' becomes 60 and Y 40 becomes 80, which puts the start at (70,100). The end point
            ' (100,50) scales to (20,10) and, with Y flipped, lands at (90,90).
            Dim row As DataRow = t.Rows.Add("10", "100", "0", "NORMAL", "LEFT", "30", "40")
            Dim down As New GraphicsPath, up As New GraphicsPath, total As New GraphicsPath
            Dim inLimits As Boolean, begin As PointF, extrem() As PointF = Nothing
            ' HEIGHT 10 x 2 px = 20 px for YMax 100: factor 0.2, Y flipped; placed at (10+60, 20+80).
            Dim length As Single = logo.GetRealPathsFromDatarow(down, up, total, row, False, inLimits, begin, extrem, 0, 0)
            ' The returned length 20 equals the scaled width, XMax 100 x 0.2.
            Assert.Equal(20.0F, length)
            Assert.True(inLimits)
            Assert.Equal(New PointF() {New PointF(70, 100), New PointF(90, 90)}, down.PathPoints)
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Plt_Load_ReadsMovesAndScalesLargerSideTo500To1000()
        Dim f As String = TempPath(".plt")
        ' IN, SP1 and SP0 carry no coordinates and add no points. PU10 70 starts a second contour,
        ' and PD10 70 repeats that same point, so the second contour is a two-point dot.
        ' Subtracting the minimum (10,20) maps (110,70) to (100,50) before scaling.
        File.WriteAllText(f, "IN;" & vbCrLf & "SP1;" & vbCrLf & "PU10 20;" & vbCrLf & "PD110 20;" & vbCrLf & "PD110 70;" & vbCrLf & "PU10 70;" & vbCrLf & "PD10 70;" & vbCrLf & "SP0;" & vbCrLf)
        Try
            Dim logo As New CPlt
            Assert.True(logo.Load(f))
            ' Shifted to start at 0: 100 x 50, doubled three times to 800 x 400.
            Assert.Equal(800, logo.XMax)
            Assert.Equal(400, logo.YMax)
            Assert.Equal(2, logo.Contours.Count)
            Assert.Equal(New Point() {New Point(0, 0), New Point(800, 0), New Point(800, 400)}, Pts(logo.Contours(1)))
            Assert.Equal(New Point() {New Point(0, 400), New Point(0, 400)}, Pts(logo.Contours(2)))
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Plt_Load_ReadsAbsoluteMovesWithThePenStateAndHalvesLargeLogos()
        Dim f As String = TempPath(".plt")
        ' Several semicolon-separated commands share one line. The bare PU and PD set the pen
        ' state that the following PA moves use. The 2500 x 1000 logo is halved twice, to 1250 and
        ' then 625, so 1000 in Y becomes 250.
        File.WriteAllText(f, "IN;SP1;" & vbCrLf & "PU;PA0,0;PD;" & vbCrLf & "PA2500,0;" & vbCrLf & "PA2500,1000;" & vbCrLf)
        Try
            Dim logo As New CPlt
            Assert.True(logo.Load(f))
            Assert.Equal(625, logo.XMax)
            Assert.Equal(1, logo.Contours.Count)
            Assert.Equal(New Point() {New Point(0, 0), New Point(625, 0), New Point(625, 250)}, Pts(logo.Contours(1)))
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Plt_Load_ReadsEveryCommandOfALineAfterABarePenChange()
        Dim f As String = TempPath(".plt")
        ' Every command sits on one line, so parsing must continue past the bare SP1, PU and PD on
        ' that line. The larger side is already 800, within 500 to 1000, so no scaling is applied.
        File.WriteAllText(f, "IN;SP1;PU;PA0,0;PD;PA800,0;PA0,400;" & vbCrLf)
        Try
            Dim logo As New CPlt
            Assert.True(logo.Load(f))
            Assert.Equal(New Point() {New Point(0, 0), New Point(800, 0), New Point(0, 400)}, Pts(logo.Contours(1)))
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Plt_Load_EndingPenUpOnTheLastPointAddsNoContour()
        Dim f As String = TempPath(".plt")
        ' The closing PU repeats the last drawn point. After shifting by (10,20), the logo is 800
        ' x 400, so it is neither doubled nor halved.
        File.WriteAllText(f, "PU10 20;" & vbCrLf & "PD810 20;" & vbCrLf & "PD810 420;" & vbCrLf & "PU810 420;" & vbCrLf)
        Try
            Dim logo As New CPlt
            Assert.True(logo.Load(f))
            Assert.Equal(1, logo.Contours.Count)
            Assert.Equal(New Point() {New Point(0, 0), New Point(800, 0), New Point(800, 400)}, Pts(logo.Contours(1)))
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Plt_SaveAs_WritesPenUpPenDownMoves()
        Dim src As String = TempPath(".plt"), dst As String = TempPath(".plt")
        File.WriteAllText(src, "PU0 0;" & vbCrLf & "PD800 0;" & vbCrLf & "PD800 400;" & vbCrLf)
        Try
            Dim logo As New CPlt
            logo.Load(src)
            ' With False, the moves are framed by the IN;, SP1; and SP0; lines. With True, as in
            ' the second call, only the moves are written. A contour's first point is written as
            ' PU and the rest as PD, with coordinates separated by a space and each line ending in
            ' CRLF.
            Assert.True(logo.SaveAs(dst, False))
            Assert.Equal("IN;" & vbCrLf & "SP1;" & vbCrLf & "PU0 0;" & vbCrLf & "PD800 0;" & vbCrLf & "PD800 400;" & vbCrLf & "SP0;" & vbCrLf, File.ReadAllText(dst))
            Assert.True(logo.SaveAs(dst, True))
            Assert.Equal("PU0 0;" & vbCrLf & "PD800 0;" & vbCrLf & "PD800 400;" & vbCrLf, File.ReadAllText(dst))
        Finally
            File.Delete(src) : File.Delete(dst)
        End Try
    End Sub

    <Fact>
    Public Sub Plt_DotPerDot_ReplacesContoursByDots()
        Dim f As String = TempPath(".plt")
        File.WriteAllText(f, "PU0 0;" & vbCrLf & "PD800 0;" & vbCrLf)
        Try
            Dim logo As New CPlt
            logo.Load(f)
            ' 10 % of XMax 800 gives a dot every 80 units, so the single 800-unit segment yields
            ' 11 dots.
            logo.DotPerDot(10)
            Assert.Equal(11, logo.Contours.Count)
            For i As Integer = 1 To 11
                Assert.Equal(New Point() {New Point((i - 1) * 80, 0), New Point((i - 1) * 80, 0)}, Pts(logo.Contours(i)))
            Next
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Preview_DrawsContoursScaledIntoASquareBitmap()
        Dim lo3 As String = TempPath(".lo3"), plt As String = TempPath(".plt")
        File.WriteAllBytes(lo3, Lo3Bytes("L", 1, 100, 100, 2, New Byte() {&H0, &H52, &H64}))
        File.WriteAllText(plt, "PU0 0;" & vbCrLf & "PD800 0;" & vbCrLf & "PD800 400;" & vbCrLf)
        Try
            Dim logo3 As New CLO3
            logo3.Load(lo3)
            Dim bmp As Bitmap = Nothing
            ' bmp starts as Nothing and is created by GetPreview. A size of 100 gives a width of
            ' 101, so coordinates 0 through 100 each get a column.
            logo3.GetPreview(bmp, 100)
            ' Y grows upward: the line on Y = 0 lands on the bottom row.
            Assert.Equal(101, bmp.Width)
            Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(50, 100).ToArgb())
            Dim logoPlt As New CPlt
            logoPlt.Load(plt)
            ' The same variable is reused, and the new call replaces the bitmap with a 201-pixel
            ' square. The Y = 0 line lands on row 101 and the right edge on column 200, while the
            ' area below the drawing keeps the WhiteSmoke background.
            logoPlt.GetPreview(bmp, 200)
            ' 800 x 400 keeps its aspect: the height is scaled to 101 rows.
            Assert.Equal(201, bmp.Height)
            Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(100, 101).ToArgb())
            Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(200, 50).ToArgb())
            Assert.Equal(Color.WhiteSmoke.ToArgb(), bmp.GetPixel(100, 150).ToArgb())
        Finally
            File.Delete(lo3) : File.Delete(plt)
        End Try
    End Sub

    Private Shared Function Dxf(ByVal ParamArray entities As String()) As String
        ' DXF alternates group-code lines and value lines. The given entity lines are wrapped in
        ' an ENTITIES section, closed with ENDSEC and EOF, and joined with CRLF, including a
        ' trailing one.
        Return String.Join(vbCrLf, New String() {"0", "SECTION", "2", "ENTITIES"}.Concat(entities).Concat({"0", "ENDSEC", "0", "EOF"})) & vbCrLf
    End Function

    <Fact>
    Public Sub Dxf_ImportFromDXF_TurnsLinesIntoContours()
        Dim f As String = TempPath(".dxf")
        ' Codes 10/20 give a LINE's start and 11/21 its end. The two lines share (3,3) yet become
        ' separate contours. Shifting by the minimum (2,3) and scaling by 1000 maps (3,3.5) to
        ' (1000,500).
        File.WriteAllText(f, Dxf("0", "LINE", "8", "0", "10", "2.0", "20", "3.0", "11", "3.0", "21", "3.0",
                                 "0", "LINE", "8", "0", "10", "3.0", "20", "3.0", "11", "3.0", "21", "3.5"))
        Try
            Dim logo As New CPlt
            Assert.True(logo.ImportFromDXF(f))
            ' 1000 plotter units per drawing unit, shifted so the smallest X and Y are 0.
            Assert.Equal(2, logo.Contours.Count)
            Assert.Equal(New Point() {New Point(0, 0), New Point(1000, 0)}, Pts(logo.Contours(1)))
            Assert.Equal(New Point() {New Point(1000, 0), New Point(1000, 500)}, Pts(logo.Contours(2)))
            Assert.Equal(1000, logo.XMax)
            Assert.Equal(500, logo.YMax)
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Dxf_CommaDecimalCulture_ReadsPeriodDecimals()
        Dim f As String = TempPath(".dxf")
        File.WriteAllText(f, Dxf("0", "LINE", "8", "0", "10", "0.5", "20", "0.0", "11", "1.5", "21", "0.25"))
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            ' fr-FR uses a comma as its decimal separator, so the period decimals must be read
            ' independently of the current culture. Here (0.5,0) to (1.5,0.25), shifted by 0.5 in
            ' X, becomes (0,0) to (1000,250).
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
            Dim logo As New CPlt
            Call New CDxfConverter().Convert(f, logo)
            Assert.Equal(New Point() {New Point(0, 0), New Point(1000, 250)}, Pts(logo.Contours(1)))
        Finally
            ' Restoring the culture in Finally keeps the fr-FR setting from reaching later tests
            ' on the same thread.
            Threading.Thread.CurrentThread.CurrentCulture = culture
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Dxf_BulgedPolylineIsOneContourEndingOnItsLastVertex()
        Dim f As String = TempPath(".dxf")
        ' Bulge 1 from (0,0) to (1,0): a half circle of radius 0.5 below the chord.
        File.WriteAllText(f, Dxf("0", "POLYLINE", "8", "0", "66", "1", "70", "0",
                                 "0", "VERTEX", "8", "0", "10", "0.0", "20", "0.0", "42", "1.0",
                                 "0", "VERTEX", "8", "0", "10", "1.0", "20", "0.0",
                                 "0", "SEQEND"))
        Try
            Dim logo As New CPlt
            Assert.True(logo.ImportFromDXF(f))
            Assert.Equal(1, logo.Contours.Count)
            Dim p As Point() = Pts(logo.Contours(1))
            Assert.Equal(0, p(0).X)
            Assert.Equal(New Point(1000, p(0).Y), p(p.Length - 1))
            Assert.InRange(p(0).Y, 499, 500)
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Dxf_LightweightPolylineAndPolylineWithoutFlag66KeepTheirVertices()
        Dim f As String = TempPath(".dxf")
        ' An LWPOLYLINE lists its vertices as repeated 10/20 pairs, with 90 as their count. The
        ' POLYLINE has no 66 flag but still takes the VERTEX entities up to SEQEND. The minimum is
        ' (0,0), so no shift is applied.
        File.WriteAllText(f, Dxf("0", "LWPOLYLINE", "8", "0", "90", "3", "70", "0", "10", "0.0", "20", "0.0", "10", "2.0", "20", "0.0", "10", "2.0", "20", "1.0",
                                 "0", "POLYLINE", "8", "0", "70", "0",
                                 "0", "VERTEX", "8", "0", "10", "0.0", "20", "1.0",
                                 "0", "VERTEX", "8", "0", "10", "1.0", "20", "1.0",
                                 "0", "SEQEND"))
        Try
            Dim logo As New CPlt
            Call New CDxfConverter().Convert(f, logo)
            Assert.Equal(2, logo.Contours.Count)
            Assert.Equal(New Point() {New Point(0, 0), New Point(2000, 0), New Point(2000, 1000)}, Pts(logo.Contours(1)))
            Assert.Equal(New Point() {New Point(0, 1000), New Point(1000, 1000)}, Pts(logo.Contours(2)))
        Finally
            File.Delete(f)
        End Try
    End Sub

    <Fact>
    Public Sub Dxf_ClosedPolylineEndsOnItsFirstVertex()
        Dim f As String = TempPath(".dxf")
        ' Flag 70 = 1 marks the polyline as closed, so three vertices produce four points, ending
        ' back on (0,0).
        File.WriteAllText(f, Dxf("0", "LWPOLYLINE", "8", "0", "90", "3", "70", "1", "10", "0.0", "20", "0.0", "10", "1.0", "20", "0.0", "10", "1.0", "20", "1.0"))
        Try
            Dim logo As New CPlt
            Call New CDxfConverter().Convert(f, logo)
            Assert.Equal(New Point() {New Point(0, 0), New Point(1000, 0), New Point(1000, 1000), New Point(0, 0)}, Pts(logo.Contours(1)))
        Finally
            File.Delete(f)
        End Try
    End Sub
End Class
