Imports BlocksUC5G
Imports CommonStructure
Imports UCTranslation
Imports Xunit

Public Class BlocksUC5GTests

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return DirectCast(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' An offline 5G unit with two fonts, as the program holds a virtual machine.
    ''' </summary>
    Private Shared Function NewUnit(ByVal params As ApplicationParameters) As Uc
        Dim machine As New Machine
        machine.Units = "mm"
        machine.Tete = "Pn"
        machine.StylusType = "Pn"
        machine.CourseXmm = 100
        machine.CourseYmm = 50
        machine.Fonts.Number = {"1", "2"}
        machine.Fonts.Name = {"Simplex", "Duplex"}
        machine.Fonts.Dpd = {False, False}
        params.Units = "mm"
        Return New ControlUnitConfigurator(machine, params)
    End Function

    ''' <summary>
    ''' A new row of the unit's blocks table (its default values) at the given position.
    ''' </summary>
    Private Shared Function NewBlockRow(ByVal blocks As DataTable, ByVal position As Integer) As DataRow
        Dim row As DataRow = blocks.NewRow()
        row("BLOCKPOSITION") = position.ToString
        blocks.Rows.Add(row)
        Return row
    End Function

    ''' <summary>
    ''' Writes each ValueChanged into the row, as the marking file does, and keeps the reports.
    ''' </summary>
    Private Class RowWriter
        Public ReadOnly Changes As New List(Of String)
        Private ReadOnly m_Row As DataRow
        Public Sub New(ByVal row As DataRow)
            m_Row = row
        End Sub
        Public Sub Changed(ByVal strProperty As String, ByVal strValue As String, ByVal iBlockPosition As Integer)
            Changes.Add(strProperty & "=" & strValue & "@" & iBlockPosition)
            m_Row(strProperty) = strValue
        End Sub
    End Class

    <Fact>
    Public Sub TextBlock_ShowsItsRowAndReportsEdits()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        NewBlockRow(blocks, 0)
        Dim row As DataRow = NewBlockRow(blocks, 1)
        row("TEXT") = "FreeText" & vbLf & "AB-12" & Chr(12)
        row("X") = "12.5"
        Dim writer As New RowWriter(row)
        Using form As New Form
            Dim block As New CLinearBlock(uc, row, 2, params)
            AddHandler block.ValueChanged, AddressOf writer.Changed
            form.Controls.Add(block)
            form.Show()
            Assert.Equal("AB-12", Find(Of TextBox)(block, "txtText").Text)
            Assert.Equal(12.5D, Find(Of NumericUpDown)(block, "nupX").Value)
            Assert.Equal("2/2", Find(Of TextBox)(block, "txtBlockPosition").Text)
            Find(Of NumericUpDown)(block, "nupX").Value = 20D
            Find(Of TextBox)(block, "txtText").Text = "CD-34"
            form.Close()
        End Using
        Assert.Equal({"X=20@1", "TEXT=FreeText" & vbLf & "CD-34" & Chr(12) & "@1"}, writer.Changes)
        Assert.Equal("FreeText" & vbLf & "CD-34", CStr(uc.BlockTextToDataCollection(CStr(row("TEXT")))(1)))
    End Sub

    ''' <summary>
    ''' The text block's detail panel shows the row's effect and justification in the form the
    ''' unit's file conversion keeps in the table, and its menus write that same form back.
    ''' </summary>
    <Fact>
    Public Sub TextDetails_ShowTheRowsEffectAndWriteTheChoiceBack()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Dim row As DataRow = NewBlockRow(uc.tbBlocks.Clone(), 3)
        row("FONT") = "2"
        row("EFFECT") = Effect.MIRRORED(RENRENIAWritingMode.HumanReadable)
        row("JUSTIFICATION") = Justification.CENTER(RENRENIAWritingMode.HumanReadable)
        Dim writer As New RowWriter(row)
        Using form As New Form
            Dim details As New CLinearBlockDetailsUC5G(uc, params)
            AddHandler details.ValueChanged, AddressOf writer.Changed
            form.Controls.Add(details)
            form.Show()
            details.LoadData(row)
            Assert.Equal(1, Find(Of ComboBox)(details, "cmbFont").SelectedIndex)
            Dim effect As Control = Find(Of Control)(details, "cmbEffect")
            Assert.NotNull(Find(Of PictureBox)(effect, "pbImage").Image)
            Assert.Same(effect.ContextMenuStrip.Items("mnuMirrored").Image, Find(Of PictureBox)(effect, "pbImage").Image)
            Dim justification As Control = Find(Of Control)(details, "cmbJustification")
            Assert.Same(justification.ContextMenuStrip.Items("mnuCentered").Image, Find(Of PictureBox)(justification, "pbImage").Image)

            effect.ContextMenuStrip.Items("mnuReflected").PerformClick()
            Assert.Same(effect.ContextMenuStrip.Items("mnuReflected").Image, Find(Of PictureBox)(effect, "pbImage").Image)
            form.Close()
        End Using
        Assert.Equal("EFFECT=REFLECTED@3", writer.Changes.Last())
        Assert.Equal("REFLECTED", CStr(row("EFFECT")))
    End Sub

    ''' <summary>
    ''' The blocks list keeps the order of adding and inserting, and deleting a block takes it off
    ''' the host panel as well.
    ''' </summary>
    <Fact>
    Public Sub BlockCollection_AddInsertAndRemoveKeepListAndPanelInStep()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        Using panel As New Panel
            Dim list As New CBlockCollection(panel)
            Dim first As GenBlock = New CLinearBlock(uc, NewBlockRow(blocks, 0), 3, params)
            Dim last As GenBlock = New CLinearBlock(uc, NewBlockRow(blocks, 1), 3, params)
            Dim middle As GenBlock = New CDelayBlock(uc, NewBlockRow(blocks, 2), 3, params)
            list.Add(first)
            list.Add(last)
            list.Add(middle, 1)
            Assert.Equal(3, list.Count)
            Assert.Same(first, list(0))
            Assert.Same(middle, list(1))
            Assert.Same(last, list(2))
            Assert.Equal(3, panel.Controls.Count)

            list.Remove(1)
            Assert.Equal(2, list.Count)
            Assert.Same(last, list(1))
            Assert.False(panel.Controls.Contains(middle))
            Assert.True(middle.IsDisposed)
        End Using
    End Sub

    ''' <summary>
    ''' The 2D code panel reads the code type in the table's one-letter form: the error
    ''' correction level is offered for QR codes only, the cell size of a grid matrix stays
    ''' editable at automatic dimensions, and the marking direction goes back as a letter.
    ''' </summary>
    <Fact>
    Public Sub DatamatrixDetails_FollowTheCodeTypeAndWriteTheDirection()
        Dim params As New ApplicationParameters
        params.AdminMode = True
        Dim uc As Uc = NewUnit(params)
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        Dim datamatrix As DataRow = NewBlockRow(blocks, 0)
        datamatrix("BLOCKTYPE") = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
        datamatrix("CODETYPE") = CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable)
        Dim grid As DataRow = NewBlockRow(blocks, 1)
        grid("BLOCKTYPE") = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
        grid("CODETYPE") = CODETYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable)
        grid("DATAMATRIXDIMENSIONS") = "0"
        grid("QRECLEVEL") = "2"
        Dim writer As New RowWriter(datamatrix)
        Using form As New Form
            Dim details As New CDatamatrixBlockDetailsUC5G(uc, params)
            AddHandler details.ValueChanged, AddressOf writer.Changed
            form.Controls.Add(details)
            form.Show()

            details.LoadData(datamatrix)
            Assert.False(Find(Of ComboBox)(details, "cmbQRecLevel").Visible)
            Dim direction As Control = Find(Of Control)(details, "cmbMarkingDirection")
            direction.ContextMenuStrip.Items("mnuDouble").PerformClick()

            details.LoadData(grid)
            Assert.True(Find(Of ComboBox)(details, "cmbQRecLevel").Visible)
            Assert.Equal(2, Find(Of ComboBox)(details, "cmbQRecLevel").SelectedIndex)
            Assert.True(Find(Of NumericUpDown)(details, "nupCellSize").Enabled)
            form.Close()
        End Using
        Assert.Equal("DATAMATRIXDIRECTION=D@0", writer.Changes.Last())
        Assert.Equal("D", CStr(datamatrix("DATAMATRIXDIRECTION")))
    End Sub

    ''' <summary>
    ''' A point's box that changes without having had the focus (the mouse wheel) moves its own
    ''' point of the line.
    ''' </summary>
    <Fact>
    Public Sub LineDetails_ABoxChangedWithoutFocus_MovesItsOwnPoint()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Dim row As DataRow = NewBlockRow(uc.tbBlocks.Clone(), 0)
        row("LINES") = "10,10,40,10"
        Dim writer As New RowWriter(row)
        Using form As New Form
            Dim details As New CLineBlockDetailsUC5G(uc.m_Machine, params)
            AddHandler details.ValueChanged, AddressOf writer.Changed
            form.Controls.Add(details)
            form.Show()
            details.LoadData(row)
            DirectCast(Find(Of Panel)(details, "pnlCoordinates").Controls.Find("X", False)(1), NumericUpDown).Value = 30D
            form.Close()
        End Using
        Assert.Equal("10,10,30,10", CStr(row("LINES")))
    End Sub

    ''' <summary>
    ''' Offline, a logo block keeps a stored user logo (above 100) that the unit's list lacks.
    ''' </summary>
    <Fact>
    Public Sub LogoBlock_Offline_KeepsAStoredUserLogoMissingFromTheList()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        uc.m_Machine.Logos.Number = {"1", "2"}
        uc.m_Machine.Logos.Name = {"Star", "Arrow"}
        Dim row As DataRow = NewBlockRow(uc.tbBlocks.Clone(), 0)
        row("LOGO") = "150"
        Dim writer As New RowWriter(row)
        Using form As New Form
            Dim block As New CLogoBlock(uc, row, 1, params)
            AddHandler block.ValueChanged, AddressOf writer.Changed
            form.Controls.Add(block)
            form.Show()
            form.Close()
        End Using
        Assert.Equal("150", CStr(row("LOGO")))
    End Sub

    ''' <summary>
    ''' A LENGTH condition compared as a number keeps that flag when another jump block is chosen.
    ''' </summary>
    <Fact>
    Public Sub IfBlock_LengthAsNumber_KeepsItsFlagWhenTheJumpChanges()
        Dim params As New ApplicationParameters
        params.AdminMode = True
        Dim uc As Uc = NewUnit(params)
        Dim row As DataRow = NewBlockRow(uc.tbBlocks.Clone(), 0)
        row("IFFUNCTION") = "1,258,5"
        Dim writer As New RowWriter(row)
        Using form As New Form
            Dim block As New CIfBlock(uc, row, 8, params)
            AddHandler block.ValueChanged, AddressOf writer.Changed
            form.Controls.Add(block)
            form.Show()
            Find(Of ComboBox)(block, "cmbBlockNumber").SelectedItem = "6"
            form.Close()
        End Using
        Assert.Equal("1,258,6", CStr(row("IFFUNCTION")))
    End Sub

    ''' <summary>
    ''' A grid matrix keeps its cell size in GMCELLSIZE: loading it leaves CELLSIZE alone.
    ''' </summary>
    <Fact>
    Public Sub DatamatrixDetails_GridMatrixLeavesTheCellSizeColumn()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Dim grid As DataRow = NewBlockRow(uc.tbBlocks.Clone(), 0)
        grid("BLOCKTYPE") = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
        grid("CODETYPE") = CODETYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable)
        grid("DATAMATRIXDIMENSIONS") = "0"
        grid("CELLSIZE") = "0.3"
        grid("GMCELLSIZE") = "0.5"
        Using form As New Form
            Dim details As New CDatamatrixBlockDetailsUC5G(uc, params)
            form.Controls.Add(details)
            form.Show()
            details.LoadData(grid)
            Assert.Equal(0.5D, Find(Of NumericUpDown)(details, "nupCellSize").Value)
            form.Close()
        End Using
        Assert.Equal("0.3", CStr(grid("CELLSIZE")))
    End Sub

    ''' <summary>
    ''' The preview's 2D code panel, built with the block type as the marking file builds it, offers
    ''' that code's dimensions.
    ''' </summary>
    <Fact>
    Public Sub DatamatrixPreview_OffersTheDimensionsOfItsCodeType()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Dim row As DataRow = NewBlockRow(uc.tbBlocks.Clone(), 0)
        row("TEXT") = "FreeText" & vbLf & "A1" & Chr(12)
        row("CELLSIZE") = "0.5"
        Using form As New Form
            Dim preview As New DataMatrixBlockPreviewParameters(BLOCKTYPE.QRCODE(RENRENIAWritingMode.HumanReadable))
            preview.UC = uc
            preview.BlockParams = row
            preview.ApplicationParams = params
            form.Controls.Add(preview)
            form.Show()
            Dim dimensions As ComboBox = Find(Of ComboBox)(preview, "cmbDimensions")
            Assert.Equal(uc.strQRCodeDimensions, dimensions.Items.Cast(Of String)().ToArray())
            Assert.Equal("A1", Find(Of TextBox)(preview, "txtText").Text)
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A counter block keeps the file counter slot it was stored with, and a variable output block
    ''' keeps its stored port when another of its fields is edited.
    ''' </summary>
    <Fact>
    Public Sub VariableBlocks_KeepTheirStoredCounterSlotAndPort()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        Dim counter As DataRow = NewBlockRow(blocks, 0)
        counter("VARCOUNTERNUMBER") = "f3"
        Dim varOut As DataRow = NewBlockRow(blocks, 1)
        varOut("VAROUT") = "7,12,Y,f3"
        Using form As New Form
            Dim counterBlock As New CVarCounterBlock(uc, counter, 2, params)
            Dim counterWriter As New RowWriter(counter)
            AddHandler counterBlock.ValueChanged, AddressOf counterWriter.Changed
            Dim outBlock As New CVarOutBlock(uc, varOut, 2, params)
            Dim outWriter As New RowWriter(varOut)
            AddHandler outBlock.ValueChanged, AddressOf outWriter.Changed
            form.Controls.Add(counterBlock)
            form.Controls.Add(outBlock)
            form.Show()
            Assert.Equal(3D, Find(Of NumericUpDown)(counterBlock, "nupCounter").Value)
            Find(Of CheckBox)(outBlock, "chkCarriageReturn").Checked = False
            form.Close()
        End Using
        Assert.Equal("f3", CStr(counter("VARCOUNTERNUMBER")))
        Assert.Equal("7,12,N,f3", CStr(varOut("VAROUT")))
    End Sub

    ''' <summary>
    ''' A Z block stored with the sensor on a unit without scanning shows the movement, and a
    ''' relative move deeper than the Z travel shows the travel.
    ''' </summary>
    <Fact>
    Public Sub ZAxisBlocks_LoadASensorMoveWithoutScanningAndADeepRelativeMove()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        uc.m_Machine.AxeZCourse = 20
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        Dim sensor As DataRow = NewBlockRow(blocks, 0)
        sensor("ZUSESENSOR") = "Y"
        Dim deep As DataRow = NewBlockRow(blocks, 1)
        deep("ZABSOLUTEMOVE") = "N"
        deep("ZMOVE") = "-30"
        Using form As New Form
            Dim sensorBlock As New CZAxisBlock(uc, sensor, 2, params)
            Dim deepBlock As New CZAxisBlock(uc, deep, 2, params)
            form.Controls.Add(sensorBlock)
            form.Controls.Add(deepBlock)
            form.Show()
            Assert.Equal(0, Find(Of ComboBox)(sensorBlock, "cmbZFunction").SelectedIndex)
            Assert.Equal(20D, Find(Of NumericUpDown)(deepBlock, "nudMovement").Value)
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' On a UC8 unit, a stored quality beyond the machine's range is shown as its maximum.
    ''' </summary>
    <Fact>
    Public Sub SpeedsOnUC8_ShowAStoredQualityBeyondTheRangeAsItsMaximum()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        uc.m_Machine.bUC8 = True
        Dim row As DataRow = NewBlockRow(uc.tbBlocks.Clone(), 0)
        row("TEMPO") = (uc.m_Machine.QualityCharacteristics.decMaximum + 50).ToString
        Using form As New Form
            Dim speeds As New CSpeedsUC5GQualavik(uc.m_Machine, params, False)
            form.Controls.Add(speeds)
            form.Show()
            speeds.LoadData(row)
            Assert.Equal(uc.m_Machine.QualityCharacteristics.decMaximum, Find(Of NumericUpDown)(speeds, "nupQuality").Value)
            form.Close()
        End Using
    End Sub

End Class
