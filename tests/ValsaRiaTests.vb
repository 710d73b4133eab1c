Imports System.IO
Imports System.Windows.Forms
Imports ValsaRia
Imports Xunit

''' <summary>
''' Each font test builds its file from a byte table in a temporary file and deletes it in Finally.
''' Save tests compare with the same tables byte for byte.
''' </summary>
Public Class ValsaRiaTests

    ' PO2/POL font, logical bytes: 1-3 zero, 4-13 header, 14-45 comment, 46.. offset table
    ' (low byte first, data start - 1), one spare byte, then per character a width and move
    ' records.
    ' A (65): width 24, pen up to (2,0), pen down to (12,30) and (22,0), pen up to (24,0).
    ' B (66): width 10, pen up to (10,0).
    Private Shared Function PO2Bytes() As Byte()
        ' The parts follow the layout in the comment above. Save tests expect SaveAs to write
        ' exactly these bytes, so a change here must match the writer.
        Dim b As New List(Of Byte)({0, 0, 0, 30, 10, 8, 0, 4, 0, 0, 65, 2, 0})
        ' The 32-byte comment is padded with spaces, and Load returns it with the padding kept.
        b.AddRange(Text.Encoding.ASCII.GetBytes("TEST".PadRight(32)))
        b.AddRange({50, 0, 62, 0, 0})
        b.AddRange({24, 0, &H0, &H2, &HB, &HA, &H1E, &HB, &HA, &HE2, &H0, &H2})
        b.AddRange({10, 0, &H0, &HA})
        Return b.ToArray()
    End Function

    ' PO2 holds each logical byte as two upper-case hex characters. SaveAs never writes the
    ' spare byte (logical 50), so it stays two zero bytes there.
    Private Shared Function AsPO2Text(ByVal bytes As Byte()) As Byte()
        ' Each logical byte becomes two hex characters, so the text is twice as long as the table.
        Dim s As New Text.StringBuilder
        For Each v As Byte In bytes
            s.Append(v.ToString("X2"))
        Next
        Dim hexText As Byte() = Text.Encoding.ASCII.GetBytes(s.ToString())
        ' Logical byte 50 (index 49) takes hex characters 2 × 49 = 98 and 99. They are set to the
        ' byte 0, not to the character "0".
        hexText(98) = 0
        hexText(99) = 0
        Return hexText
    End Function

    ' PO3 font, big-endian: ID, header (name, versions, type, encoding, space, height, count,
    ' record size), index (code, offset), then each character's header and vectors.
    ' A (65): contours (2,0)-(12,30) and (22,0)-(300,0). B (66): XRef -2, YRef -3, (5,5)-(5,-5).
    Private Shared Function PO3Bytes() As Byte()
        ' Multi-byte numbers are big-endian, high byte first.
        Dim b As New List(Of Byte)({&HBA, &HB, &HAB, 0, 43})
        ' name(31) is 32 bytes, so the name is NUL-padded to that length.
        Dim name(31) As Byte
        Text.Encoding.ASCII.GetBytes("PO3TEST").CopyTo(name, 0)
        b.AddRange(name)
        b.AddRange({2, 1, 1, 1, 0, 50, 0, 100, 0, 2, 6})
        b.AddRange({0, 65, 0, 0, 0, 60, 0, 66, 0, 0, 0, 83})
        b.AddRange({10, 0, 20, 0, 30, 0, 0, 0, 0, 0, 4})
        b.AddRange({&H35, &H20, &H7A, &HA, &H1E, &H1A, &HA, &H1E, &H7B, &H1, &H16, &H0})
        b.AddRange({10, 0, 10, 0, 10, &HFF, &HFE, &HFF, &HFD, 0, 2})
        b.AddRange({&H35, &H55, &H55, &HA})
        Return b.ToArray()
    End Function

    Private Shared Function TempFile(ByVal ext As String) As String
        ' A GUID file name keeps parallel tests and leftover files from colliding.
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ext)
    End Function

    ''' <summary>
    ''' Values are read as x,y pairs; an odd count throws on xy(i + 1). The Collection is 1-based,
    ''' like the character's Contours.
    ''' </summary>
    Private Shared Function Figure(ByVal ParamArray xy As Integer()) As Collection
        Dim f As New Collection
        For i As Integer = 0 To xy.Length - 1 Step 2
            f.Add(New Point(xy(i), xy(i + 1)))
        Next
        Return f
    End Function

    ' Contours of a character as text: one "(x,y)..." group per figure, "+" when pen down.
    Private Shared Function Shape(ByVal c As CCharacter) As String
        Dim s As New Text.StringBuilder
        For k As Integer = 1 To c.Contours.Count
            If k > 1 Then s.Append(" ")
            ' Collection items are Objects, so the flag needs CBool.
            If k <= c.PenDown.Count AndAlso CBool(c.PenDown(k)) Then s.Append("+")
            For Each p As Point In CType(c.Contours(k), Collection)
                s.Append("(" & p.X & "," & p.Y & ")")
            Next
        Next
        Return s.ToString()
    End Function

    <Fact>
    Public Sub PO2_LoadReadsHeaderAndCharacters()
        Dim file As String = TempFile(".PO2")
        ' A .PO2 file holds the hex text, unlike the raw bytes of a .POL.
        IO.File.WriteAllBytes(file, AsPO2Text(PO2Bytes()))
        Try
            Dim font As New CFontPO2
            font.Load(file)

            Assert.True(font.FontLoaded)
            ' The expected values are compared position by position with the properties in this
            ' order.
            Assert.Equal({30, 10, 8, 4, 65, 66, 0}, {font.HauteurMajuscule, font.HauteurAccent, font.HauteurJambage, font.LargeurDemiEspace, font.CodeASCIIpremiercaractere, font.CodeASCIIderniercaractere, font.TypePolice})
            Assert.Equal("TEST".PadRight(32), font.Commentaire)
            Assert.Equal(2, font.CharsCount())
            ' Characters is keyed by the character code written as a decimal string.
            Dim a As CCharacterPO2 = font.Characters("65")
            Assert.Equal(24, a.Largeur)
            ' The pen-down figure starts with (2,0), the point the pen-up move before it ended on,
            ' and then goes through the two drawn points.
            Assert.Equal("(2,0) +(2,0)(12,30)(22,0) (24,0)", Shape(a))
            Assert.Equal("(10,0)", Shape(font.Characters("66")))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub PO2_LoadForT500WMakesOnePolylinePerPenDownRun()
        Dim file As String = TempFile(".POL")
        ' The .POL extension is given the raw table, with no hex encoding.
        IO.File.WriteAllBytes(file, PO2Bytes())
        Try
            Dim font As New CFontPO2
            font.LoadForT500W(file)
            ' Pen-up moves leave the position they start from; the last position closes the list.
            Assert.Equal("(0,0) (2,0)(12,30)(22,0) (24,0)", Shape(font.Characters("65")))
            ' B has no pen-down run, so it yields only the start point and its closing position.
            Assert.Equal("(0,0) (10,0)", Shape(font.Characters("66")))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub PO2_SaveWritesTheFormatLoadReads()
        Dim font As New CFontPO2
        Dim file As String = TempFile(".PO2")
        ' CreateNewFont sets up an empty font; the file is written only by SaveAs.
        font.CreateNewFont(file)
        font.HauteurMajuscule = 30 : font.HauteurAccent = 10 : font.HauteurJambage = 8
        font.LargeurDemiEspace = 4 : font.Commentaire = "TEST"
        ' Added out of order: the file lists characters by code.
        Dim b As CCharacterPO2 = font.NewChar(66)
        b.Largeur = 10
        ' Each contour is followed by its own PenDown flag, keeping both Collections the same
        ' length.
        b.Contours.Add(Figure(10, 0)) : b.PenDown.Add(False)
        Dim a As CCharacterPO2 = font.NewChar(65)
        a.Largeur = 24
        a.Contours.Add(Figure(2, 0)) : a.PenDown.Add(False)
        a.Contours.Add(Figure(2, 0, 12, 30, 22, 0)) : a.PenDown.Add(True)
        a.Contours.Add(Figure(24, 0)) : a.PenDown.Add(False)
        Dim pol As String = Path.ChangeExtension(file, ".POL")
        Try
            font.SaveAs(file)
            ' The .PO2 output must equal the hex text, including the two zero bytes at the spare
            ' position.
            Assert.Equal(AsPO2Text(PO2Bytes()), IO.File.ReadAllBytes(file))
            ' The same font saved with the .POL extension is written as raw bytes, so SaveAs picks
            ' the encoding from the extension.
            font.SaveAs(pol)
            Assert.Equal(PO2Bytes(), IO.File.ReadAllBytes(pol))
            ' The characters, sorted for the save, are still found by their code.
            Assert.Same(a, font.Characters("65"))
        Finally
            IO.File.Delete(file)
            IO.File.Delete(pol)
        End Try
    End Sub

    <Fact>
    Public Sub PO2_SaveFillsCodeHolesAndSplitsLongMoves()
        Dim font As New CFontPO2
        Dim file As String = TempFile(".PO2")
        font.CreateNewFont(file)
        Dim a As CCharacterPO2 = font.NewChar(65)
        a.Largeur = 320
        ' The move spans 300 in x and 100 in y.
        a.Contours.Add(Figure(10, 10, 310, 110)) : a.PenDown.Add(True)
        a.Contours.Add(Figure(320, 0)) : a.PenDown.Add(False)
        Dim c As CCharacterPO2 = font.NewChar(67)
        c.Largeur = 5
        c.Contours.Add(Figure(5, 0)) : c.PenDown.Add(False)
        Try
            font.SaveAs(file)
            Dim loaded As New CFontPO2
            loaded.Load(file)

            ' Codes 65 to 67 give three characters, 66 among them although it was never added.
            Assert.Equal(3, loaded.CharsCount())
            ' The 300-unit pen-down move is written in steps but reads back as one point.
            Assert.Equal("(10,10) +(10,10)(310,110) (320,0)", Shape(loaded.Characters("65")))
            ' The missing code 66 is an empty character as wide as the capital height (40).
            Assert.Equal(40, CType(loaded.Characters("66"), CCharacterPO2).Largeur)
            ' The cast to CCharacter gives access to Contours on the filled-in character.
            Assert.Equal(0, CType(loaded.Characters("66"), CCharacter).Contours.Count)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub PO2_LoadKeepsAPenDownFigureThatEndsTheCharacter()
        Dim font As New CFontPO2
        Dim file As String = TempFile(".PO2")
        font.CreateNewFont(file)
        ' The figure starts on the baseline, so no exit point is added after it.
        Dim a As CCharacterPO2 = font.NewChar(65)
        a.Largeur = 24
        ' The only figure is pen down and nothing follows it, so it ends the character.
        a.Contours.Add(Figure(2, 0, 12, 30)) : a.PenDown.Add(True)
        Try
            font.SaveAs(file)
            Dim loaded As New CFontPO2
            loaded.Load(file)
            Assert.Equal("(2,0) +(2,0)(12,30)", Shape(loaded.Characters("65")))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub PO2_LayoutSkipsCodesAboveTheLastCharacter()
        Dim file As String = TempFile(".POL")
        IO.File.WriteAllBytes(file, PO2Bytes())
        Try
            Dim font As New CFontPO2
            font.Load(file)
            ' "C" (67) is past the font's last code (66), so it draws nothing.
            Dim p As New Drawing2D.GraphicsPath
            ' Both calls build into the same path p. For "AC" the return must equal that for "A"
            ' alone.
            Assert.Equal(font.GetPaths(p, "A", New PointF(0, 30), 30, 1, True), font.GetPaths(p, "AC", New PointF(0, 30), 30, 1, True))
            Dim down As New Drawing2D.GraphicsPath, up As New Drawing2D.GraphicsPath
            Dim inLimits As Boolean
            ' Only needs to return without failing on C; its results are not checked.
            font.GetRealPaths(down, up, p, "AC", New PointF(0, 30), 30, 1, 1, 0, 0, 0, True, inLimits)
            Dim vectors As New Collection
            font.GetStringVectors(vectors, "AC", 0, 30, 30)
            ' Each vector method is also given "AC" and must come back with 3 vectors.
            Assert.Equal(3, vectors.Count)
            vectors = New Collection
            font.GetStringVectorsMidalin(vectors, "AC", New PointF(0, 30), 30)
            Assert.Equal(3, vectors.Count)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub PO2_ConvertToPO3MovesGlyphsAboveTheDescender()
        Dim po2 As String = TempFile(".PO2")
        Dim po3 As String = Path.ChangeExtension(po2, ".PO3")
        IO.File.WriteAllBytes(po2, AsPO2Text(PO2Bytes()))
        Try
            Dim font As New CFontPO2
            font.Load(po2)
            ' The PO3 file is loaded into a new CFontPO3, so the test reads what was written and
            ' not the converter's state.
            font.Convert2PO3(po3)

            Dim converted As New CFontPO3
            converted.Load(po3)
            ' Only pen-down figures are kept, so B (pen-up only) is left out.
            Assert.Equal(1, converted.CharsCount())
            Assert.Equal(8, CInt(converted.SpaceWidth))
            Assert.Equal(30, CInt(converted.ReferenceCharHeight))
            Dim a As CCharacterPO3 = converted.Characters("65")
            ' These agree with A's width 24, the capital height 30 and the descender height 8
            ' taken as negative, which moves the glyph above the descender.
            Assert.Equal({24, 30, -8}, {CInt(a.XMax), CInt(a.YMax), CInt(a.YRef)})
            Assert.Equal("+(2,0)(12,30)(22,0)", Shape(a))
        Finally
            IO.File.Delete(po2)
            IO.File.Delete(po3)
        End Try
    End Sub

    <Fact>
    Public Sub PO3_LoadReadsHeaderIndexAndVectors()
        Dim file As String = TempFile(".PO3")
        IO.File.WriteAllBytes(file, PO3Bytes())
        Try
            Dim font As New CFontPO3
            font.Load(file)

            ' The name field keeps its NUL padding after Load, so it is trimmed here.
            Assert.Equal("PO3TEST", font.Name.TrimEnd(ControlChars.NullChar))
            Assert.Equal({2, 1}, {CInt(font.HVersion), CInt(font.LVersion)})
            ' The type byte is read into the FontTypes enumeration.
            Assert.Equal(CFontPO3.FontTypes.TraitContinu, font.Type)
            Assert.Equal({50, 100}, {CInt(font.SpaceWidth), CInt(font.ReferenceCharHeight)})
            Assert.Equal(2, font.CharsCount())
            ' The last code in the index is 66.
            Assert.Equal(66, font.LastUnicodeValue)
            Assert.Equal("+(2,0)(12,30) +(22,0)(300,0)", Shape(font.Characters("65")))
            Dim b As CCharacterPO3 = font.Characters("66")
            ' XRef and YRef are read as signed values, so -2 and -3 come back negative.
            Assert.Equal({10, 10, -2, -3, 2}, {CInt(b.XMax), CInt(b.YMax), CInt(b.XRef), CInt(b.YRef), CInt(b.VectorsCount)})
            Assert.Equal("+(5,5)(5,-5)", Shape(b))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub PO3_LoadForT500WKeepsAbsoluteSegments()
        Dim file As String = TempFile(".PO3")
        IO.File.WriteAllBytes(file, PO3Bytes())
        Try
            Dim font As New CFontPO3
            ' LoadForT500W fills each character's Segments array, which the loop below reads.
            font.LoadForT500W(file)

            Dim s As New Text.StringBuilder
            For Each seg As CommonStructure.StructExtendedPoint In CType(font.Characters("65"), CCharacterPO3).Segments
                ' A "+" marks a point whose type is True. Each contour reads as its start point
                ' followed by a marked end point.
                s.Append(If(seg.type, "+", "") & "(" & seg.pt.X & "," & seg.pt.Y & ")")
            Next
            Assert.Equal("(2,0)+(12,30)(22,0)+(300,0)", s.ToString())
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub PO3_LinearLayoutKeepsEachGlyphAfterAOnePointGlyph()
        Dim font As New CFontPO3
        ' Only the font name is set; nothing is written to disk in this test.
        font.CreateNewFont("T.PO3")
        ' A (65) is one point, B (66) two; both advance 10.
        Dim a As CCharacterPO3 = font.NewChar(65), b As CCharacterPO3 = font.NewChar(66)
        a.XMax = 10 : b.XMax = 10
        ' VB arrays are declared by upper bound: A gets one point and B two.
        a.Segments = New CommonStructure.StructExtendedPoint(0) {}
        b.Segments = New CommonStructure.StructExtendedPoint(1) {}
        ' B's first point stays at (0,0); only its second point is set, to (5,0).
        b.Segments(1).pt = New PointF(5, 0)
        Dim t As New DataTable
        ' The layout reads its settings from these named columns, each held as a string.
        For Each c As String In {"HEIGHT", "SPACING", "COMPRESSION", "ANGLE", "EFFECT", "ITALIC", "JUSTIFICATION", "DMCRADIUS", "DMCANGLE", "X", "Y"}
            t.Columns.Add(c, GetType(String))
        Next
        Dim row As DataRow = t.Rows.Add("1", "0", "100", "0", "NORMAL", "0", "LEFT", "0", "0", "0", "0")
        Dim inLimits As Boolean, begin As PointF, extrem() As PointF = Nothing
        ' A at 0, B at 10 and 15, A at 20.
        Assert.Equal(20.0F, font.MarkBlockLinear(New Drawing2D.GraphicsPath, New Drawing2D.GraphicsPath, New Drawing2D.GraphicsPath, row, False, inLimits, begin, extrem, 0, 0, "ABA"))
        ' A, B and A put 1 + 2 + 1 = 4 extended points in mExtendedPoint.
        Assert.Equal(4, font.mExtendedPoint.Length)
    End Sub

    <Fact>
    Public Sub PO3_SaveWritesTheFormatLoadReads()
        Dim font As New CFontPO3
        Dim file As String = TempFile(".PO3")
        font.CreateNewFont(file)
        font.Name = "PO3TEST" : font.HVersion = 2 : font.LVersion = 1
        Dim a As CCharacterPO3 = font.NewChar(65)
        ' VectorsCount matches the points of the two contours, 2 + 2 = 4.
        a.XMax = 20 : a.YMax = 30 : a.VectorsCount = 4
        a.Contours.Add(Figure(2, 0, 12, 30)) : a.PenDown.Add(True)
        a.Contours.Add(Figure(22, 0, 300, 0)) : a.PenDown.Add(True)
        Dim b As CCharacterPO3 = font.NewChar(66)
        b.XMax = 10 : b.YMax = 10 : b.XRef = -2 : b.YRef = -3 : b.VectorsCount = 2
        b.Contours.Add(Figure(5, 5, 5, -5)) : b.PenDown.Add(True)
        Try
            font.SaveAs(file)
            ' The saved file must equal the table that PO3_LoadReadsHeaderIndexAndVectors loads.
            Assert.Equal(PO3Bytes(), IO.File.ReadAllBytes(file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub PO3_SaveCountsTheVectorsItWrites()
        Dim font As New CFontPO3
        Dim file As String = TempFile(".PO3")
        font.CreateNewFont(file)
        ' A keeps the count Load gave it, which includes a single-point pen-up contour that is
        ' not written; B's contours were edited after its count was set.
        Dim a As CCharacterPO3 = font.NewChar(65)
        ' The count 3 is too high for what is written: the pen-up point below is dropped, so
        ' SaveAs must count the vectors itself.
        a.VectorsCount = 3
        a.Contours.Add(Figure(2, 0, 12, 30)) : a.PenDown.Add(True)
        ' A single-point pen-up contour, which the saved file does not contain.
        a.Contours.Add(Figure(22, 0)) : a.PenDown.Add(False)
        Dim b As CCharacterPO3 = font.NewChar(66)
        ' B's VectorsCount is never set, so only a count taken at save time can match its two
        ' points.
        b.XMax = 10
        b.Contours.Add(Figure(5, 5, 5, -5)) : b.PenDown.Add(True)
        Try
            font.SaveAs(file)
            Dim loaded As New CFontPO3
            loaded.Load(file)
            ' Reloading succeeds only if each saved count matches the vectors written; a wrong
            ' count would misplace the following character.
            Assert.Equal("+(2,0)(12,30)", Shape(loaded.Characters("65")))
            Assert.Equal("+(5,5)(5,-5)", Shape(loaded.Characters("66")))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub PO3_HeaderWithPackByteIsSavedAndReadForMarking()
        ' A 44-byte header holds the Pack byte (7) after the record size; the offsets move by one.
        Dim data As New List(Of Byte)(PO3Bytes())
        ' These indexes refer to the table before the insert. After it, the two offset bytes sit
        ' at 54 and 60.
        data(4) = 44 : data(53) = 61 : data(59) = 84
        ' The Pack byte goes in at index 48, right after the record size, which makes the header
        ' one byte longer.
        data.Insert(48, 7)
        Dim file As String = TempFile(".PO3")
        Dim saved As String = TempFile(".PO3")
        IO.File.WriteAllBytes(file, data.ToArray())
        Try
            Dim font As New CFontPO3
            font.Load(file)
            Assert.Equal(7, CInt(font.Pack))
            font.SaveAs(saved)
            ' SaveAs keeps the longer header and the Pack value, so the saved file equals the
            ' modified input.
            Assert.Equal(data.ToArray(), IO.File.ReadAllBytes(saved))

            Dim marking As New CFontPO3
            marking.LoadForT500W(file)
            Dim b As CCharacterPO3 = marking.Characters("66")
            ' The marking load has to allow for the extra header byte to find B's points.
            Assert.Equal({5, 5, 5, -5}, {b.Segments(0).pt.X, b.Segments(0).pt.Y, b.Segments(1).pt.X, b.Segments(1).pt.Y})
        Finally
            IO.File.Delete(file)
            IO.File.Delete(saved)
        End Try
    End Sub

    <Fact>
    Public Sub PO3_FileChecks()
        Dim file As String = TempFile(".PO3")
        IO.File.WriteAllBytes(file, PO3Bytes())
        ' A failed check leaves its file open, so each check gets its own bad file.
        Dim bad As String = TempFile(".PO3")
        Dim bad2 As String = TempFile(".PO3")
        Dim data As Byte() = PO3Bytes()
        ' Zeroing the first byte breaks the ID that both checks test for.
        data(0) = 0
        IO.File.WriteAllBytes(bad, data)
        IO.File.WriteAllBytes(bad2, data)
        Try
            ' The name is read alone and cut at its NUL padding.
            Assert.Equal("PO3TEST", CFontPO3.GetFontName(file))
            Assert.Equal("Not a valid PO3 font file", Assert.ThrowsAny(Of Exception)(Sub() CFontPO3.GetFontName(bad)).Message)
            Assert.Equal("Not a valid PO3 font file", Assert.ThrowsAny(Of Exception)(Sub() Call New CFontPO3().Load(bad2)).Message)
            ' SaveAs rejects a name without the .PO3 extension before writing anything.
            Assert.Equal("Invalid filename", Assert.ThrowsAny(Of Exception)(Sub() Call New CFontPO3().SaveAs(Path.ChangeExtension(file, ".PO2"))).Message)
        Finally
            IO.File.Delete(file)
            IO.File.Delete(bad)
            IO.File.Delete(bad2)
        End Try
    End Sub

    <Fact>
    Public Sub PO3_GetImageDrawsTheCharacterOfThatCode()
        Dim file As String = TempFile(".PO3")
        IO.File.WriteAllBytes(file, PO3Bytes())
        Try
            Dim font As New CFontPO3
            font.Load(file)
            Using bmp As New Bitmap(64, 64)
                ' Draws the character with code 66 into the 64 × 64 bitmap.
                font.GetImage(bmp, 66)
                Dim dark As Integer = 0
                For x As Integer = 0 To 63
                    For y As Integer = 0 To 63
                        If bmp.GetPixel(x, y).R < 128 Then dark += 1
                    Next
                Next
                Assert.True(dark > 0)
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ParameterPanels_WriteEditsIntoTheFont()
        Dim po2 As New CFontPO2
        Dim changes As Integer = 0
        ' Counts HasChanged events raised while a panel control is edited.
        AddHandler po2.HasChanged, Sub() changes += 1
        ' Setting the value runs the panel's change handling, which writes HauteurMajuscule.
        CType(po2.MyParametersPanel.Controls.Find("nudCharHeight", True)(0), NumericUpDown).Value = 55
        Assert.Equal(55, po2.HauteurMajuscule)
        Assert.True(changes > 0, "HasChanged")

        Dim po3 As New CFontPO3
        CType(po3.MyParametersPanel.Controls.Find("cbType", True)(0), ComboBox).Text = "PointParPoint"
        Assert.True(po3.IsPointParPoint(), "Type")
        ' The version text is split at the dot into HVersion 3 and LVersion 4.
        CType(po3.MyParametersPanel.Controls.Find("txtVersion", True)(0), TextBox).Text = "3.4"
        Assert.Equal({3, 4}, {CInt(po3.HVersion), CInt(po3.LVersion)})
    End Sub

    <Fact>
    Public Sub PO3Panel_IgnoresTextThatIsNoValue()
        Dim po3 As New CFontPO3
        ' Known values, so that any entry the panel accepted would show as a change.
        po3.SpaceWidth = 50 : po3.ReferenceCharHeight = 100 : po3.HVersion = 1 : po3.LVersion = 0
        ' A fraction, a negative number and a large number: none of them may replace the stored
        ' width or height.
        For Each entry As String In {"1.5", "-1", "70000"}
            CType(po3.MyParametersPanel.Controls.Find("txtSpace", True)(0), TextBox).Text = entry
            CType(po3.MyParametersPanel.Controls.Find("txtHeight", True)(0), TextBox).Text = entry
        Next
        ' Either side of the dot is not a number, so neither version field changes.
        For Each entry As String In {"a.2", "3.b"}
            CType(po3.MyParametersPanel.Controls.Find("txtVersion", True)(0), TextBox).Text = entry
        Next
        Assert.Equal({50, 100, 1, 0}, {CInt(po3.SpaceWidth), CInt(po3.ReferenceCharHeight), CInt(po3.HVersion), CInt(po3.LVersion)})
    End Sub

    <Fact>
    Public Sub PO3Viewer_ShowsEachCharacterOfTheFont()
        ' The extension is lower-case here, unlike the other tests.
        Dim file As String = TempFile(".po3")
        IO.File.WriteAllBytes(file, PO3Bytes())
        Try
            Using viewer As New frmPO3Viewer(file)
                viewer.Show()
                Assert.False(viewer.IsDisposed)
                Dim list As ListView = CType(viewer.Controls.Find("lstvChars", True)(0), ListView)
                Assert.Equal(2, list.Items.Count)
                ' Each item shows the code, then the character itself.
                Assert.Equal("66 B", list.Items(1).Text)
                viewer.Close()
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
