Imports CommonStructure
Imports UCTranslation
Imports Xunit

Public Class MarkingFileTests

    ''' <summary>
    ''' An offline 5G unit, as the program holds a virtual machine; the program runs in admin mode.
    ''' </summary>
    Private Shared Function NewUnit(ByRef params As ApplicationParameters) As Uc
        Dim machine As New Machine
        machine.CUGeneration = CUGeneration.UC5G
        machine.Units = "mm"
        machine.Tete = "Pn"
        machine.StylusType = "Pn"
        machine.CourseXmm = 100
        machine.CourseYmm = 50
        machine.Fonts.Number = {"1", "2"}
        machine.Fonts.Name = {"Simplex", "Duplex"}
        machine.Fonts.Dpd = {False, False}
        params.Units = "mm"
        params.AdminMode = True
        Return New ControlUnitConfigurator(machine, params)
    End Function

    ''' <summary>
    ''' The file status the program gives a newly opened file.
    ''' </summary>
    Private Shared Function NewStatus() As StructFileStatus
        Dim status As New StructFileStatus
        status.iBlockPosition = 0
        status.Graphics.byteZoom = 1
        status.Graphics.bDisplayGrid = True
        Return status
    End Function

    ''' <summary>
    ''' The marking file control opened on a file as the program opens it: created for the unit,
    ''' shown in a form, given the file's tables, in the blocks list.
    ''' </summary>
    Private Shared Function OpenFile(ByVal form As Form, ByVal uc As Uc, ByVal params As ApplicationParameters, ByVal blocks As DataTable, ByVal file As DataRow) As MarkingFile.MarkingFile
        Dim control As New MarkingFile.MarkingFile(uc, params, NewStatus(), uc.tbVariables.Clone(), uc.tbCounters.Clone())
        control.Dock = DockStyle.Fill
        form.Controls.Add(control)
        form.Show()
        ' Under Mono a TrackBar raises ValueChanged when its handle is made (Windows doesn't), so
        ' each block details panel reports a change before the file has its blocks: those out of
        ' range errors are the runtime's, not the program's.
        UIExceptions.Caught.RemoveAll(Function(ex) TypeOf ex Is ArgumentOutOfRangeException AndAlso ex.StackTrace.Contains("TrackBar.OnHandleCreated"))
        control.LoadData(blocks, file, Nothing)
        control.GraphicsMode = False
        ' Out of graphics mode the file's preview is in no form, so closing the form leaves it
        ' undisposed and its toolbar timer ticking on this thread into later tests' dialogs:
        ' it goes with the form.
        AddHandler form.Disposed, Sub() control.FileGraphics.Dispose()
        Return control
    End Function

    ''' <summary>
    ''' The file opened as OpenFile does in a 1000 * 700 form, and its preview shown.
    ''' </summary>
    Private Shared Function OpenPreview(ByVal form As Form, ByVal uc As Uc, ByVal params As ApplicationParameters, ByVal blocks As DataTable) As MarkingFile.Visualization
        form.Size = New Size(1000, 700)
        Dim control As MarkingFile.MarkingFile = OpenFile(form, uc, params, blocks, uc.tbFilesInformations.NewRow())
        control.GraphicsMode = True
        Return control.FileGraphics
    End Function

    Private Shared Function FreeText(ByVal text As String) As String
        Dim data As New Collection
        data.Add("FreeText" & vbLf & text)
        Dim result As String = Nothing
        MethodsProvider.GetStringFromDataCollection(data, result)
        Return result
    End Function

    <Fact>
    Public Sub MarkingFile_BlocksAddedAreSavedForTheUnitAndLoadedBack()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Dim file As DataRow = uc.tbFilesInformations.NewRow()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "markingfile_" & Guid.NewGuid().ToString("N") & ".renrenia")
        Try
            Using form As New Form
                Dim control As MarkingFile.MarkingFile = OpenFile(form, uc, params, uc.tbBlocks.Clone(), file)
                ' An empty file is shown with one block; a second one is added.
                Assert.Equal(1, control.NumberOfBlocks)
                control.AddBlock(BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable))
                Assert.Equal(2, control.NumberOfBlocks)
                control.tbMarkingData.Rows(1)("TEXT") = FreeText("AB-12")
                control.tbMarkingData.Rows(1)("X") = "12.5"
                uc.ConvertToTextFileFormat(control.dtrFileInformation, control.tbMarkingData, uc.tbCounters.Clone(), uc.tbVariables.Clone(), path, False)
                form.Close()
            End Using

            Dim fileBack As DataRow = uc.tbFilesInformations.NewRow()
            Dim blocksBack As DataTable = uc.tbBlocks.Clone()
            uc.ConvertToDatabaseFormat(path, fileBack, blocksBack, uc.tbCounters.Clone(), uc.tbVariables.Clone())
            Using form As New Form
                Dim control As MarkingFile.MarkingFile = OpenFile(form, uc, params, blocksBack, fileBack)
                Assert.Equal(2, control.NumberOfBlocks)
                Assert.Equal(FreeText("AB-12"), CStr(control.tbMarkingData.Rows(1)("TEXT")))
                Assert.Equal(12.5, CDbl(control.tbMarkingData.Rows(1)("X")))
                form.Close()
            End Using
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' The file's blocks list fills the file's page as the window is made larger.
    ''' </summary>
    <Fact>
    Public Sub MarkingFile_WindowEnlarged_TheBlocksListFollows()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Using form As New Form
            form.Size = New Size(800, 600)
            Dim control As MarkingFile.MarkingFile = OpenFile(form, uc, params, uc.tbBlocks.Clone(), uc.tbFilesInformations.NewRow())
            Dim blocksList As Control = control.Controls.Find("pnlBlocks", True)(0)
            Dim iWidth As Integer = blocksList.Width
            form.Size = New Size(1000, 600)
            Assert.Equal(iWidth + 200, blocksList.Width)
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Insert block bottom puts the new block just after the selected one and keeps the blocks
    ''' numbered in order, so that a paste after it finds its place.
    ''' </summary>
    <Fact>
    Public Sub InsertBlockOnBottom_KeepsTheBlocksNumberedForAPaste()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Using form As New Form
            Dim control As MarkingFile.MarkingFile = OpenFile(form, uc, params, uc.tbBlocks.Clone(), uc.tbFilesInformations.NewRow())
            control.AddBlock(BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable))
            control.RefreshFileDisplay(0)
            control.InsertBlockOnBottom()
            control.PasteBlock(control.tbMarkingData.Rows(0).ItemArray, True)
            Assert.Equal({0, 1, 2, 3}, control.tbMarkingData.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("BLOCKPOSITION"))))
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Independent marking hands the file to the unit: its program text (UTF-8 with BOM) in a "pf"
    ''' command, then, once the unit has it, the load command for the markings asked.
    ''' </summary>
    <Fact>
    Public Sub IndependentMarking_SendsTheFilesProgramTextThenLoadsIt()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        Dim block As DataRow = blocks.NewRow()
        block("BLOCKPOSITION") = "0"
        block("TEXT") = FreeText("AB-12")
        blocks.Rows.Add(block)
        Using unit As New ControlUnit.ControlUnitServer(0, IO.TextWriter.Null)
            unit.Start()
            Dim port As New Communication.CTCPIP
            Assert.True(port.open("127.0.0.1", unit.Port, False))
            uc.m_CommunicationPort = port
            Using form As New Form
                Dim control As MarkingFile.MarkingFile = OpenFile(form, uc, params, blocks, uc.tbFilesInformations.NewRow())
                control.IndependentMarking(3)
                form.Close()
            End Using
            port.Close()
            Assert.Equal(2, unit.Received.Count)
            Assert.StartsWith("pf ""_temp.renrenia"" h EFBBBF", unit.Received(0))
            Dim bytes() As Byte = unit.Files("_temp.renrenia")
            Assert.Equal(New Byte() {&HEF, &HBB, &HBF}, bytes.Take(3).ToArray())
            Assert.Contains("""AB-12""", Text.Encoding.UTF8.GetString(bytes, 3, bytes.Length - 3))
            Assert.Equal("ld ""_temp.renrenia"" 3 a", unit.Received(1))
        End Using
    End Sub

    ''' <summary>
    ''' Marking a file twice with the progress window turned off in the preferences: Go (the
    ''' program's start button, as the window is off) is pressed for each marking, and both run.
    ''' </summary>
    <Fact>
    Public Sub StandardMarking_TwiceWithoutTheProgressWindow_MarksBoth()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        params.SpecName = "SP 20152"
        params.ShowMarkingProgressWindow = False
        Using unit As New ControlUnit.ControlUnitServer(0, IO.TextWriter.Null)
            unit.MarkingTime = 300
            unit.Start()
            Dim port As New Communication.CTCPIP
            Assert.True(port.open("127.0.0.1", unit.Port, False))
            uc.m_CommunicationPort = port
            Using form As New Form, tmr As New Timer With {.Interval = 200}
                Dim control As MarkingFile.MarkingFile = OpenFile(form, uc, params, uc.tbBlocks.Clone(), uc.tbFilesInformations.NewRow())
                Dim iGo As Integer = 0, iMarked As Integer = 0
                AddHandler control.FileMarked, Sub() iMarked += 1
                AddHandler tmr.Tick, Sub()
                                         SyncLock unit.Received
                                             If iGo > iMarked OrElse iGo = 2 OrElse Not unit.Received.Contains("ld ""_temp.renrenia"" 2 n") Then Exit Sub
                                         End SyncLock
                                         iGo += 1
                                         uc.MarkAndCatchAnswer()
                                     End Sub
                tmr.Start()
                control.StandardMarking(params, 2)
                form.Close()
            End Using
            port.Close()
            Assert.Equal(2, unit.Received.Where(Function(c) c = "go").Count)
            Assert.Equal("MarkingComplete", uc.m_CUStatus.strCodeMessage)
        End Using
    End Sub

    Private Shared Sub Mouse(ByVal control As Control, ByVal handler As String, ByVal button As MouseButtons, ByVal p As PointF)
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {New MouseEventArgs(button, 1, CInt(p.X), CInt(p.Y), 0)})
    End Sub

    ''' <summary>
    ''' The file's preview draws a line block; its tracker tells from the mouse what a press will
    ''' do (move the line from its middle, move a point from its end), and a drag from the middle
    ''' moves every point of the line by the drag.
    ''' </summary>
    <Fact>
    Public Sub Preview_LineBlockTrackerDecidesAndMovesTheLine()
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        Dim block As DataRow = blocks.NewRow()
        block("BLOCKPOSITION") = "0"
        block("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
        block("FIGURETYPE") = "LINE"
        block("LINES") = "10,10,40,10"
        block("STATE") = "ON"
        blocks.Rows.Add(block)
        Using form As New Form
            Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
            Assert.NotNull(preview.SelectedBlocksTrackers(0))

            Dim blockData As Object = DirectCast(GetType(MarkingFile.Visualization).GetField("Block", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(preview), Array).GetValue(0)
            Dim points() As PointF = DirectCast(blockData.GetType().GetField("PathStylusDown").GetValue(blockData), Drawing2D.GraphicsPath).PathPoints
            Dim pixelsPerMm As Single = (points(1).X - points(0).X) / 30
            Dim middle As New PointF((points(0).X + points(1).X) / 2, points(0).Y)

            Mouse(preview, "OnMouseMove", MouseButtons.None, middle)
            Assert.Equal(Cursors.SizeAll, preview.Cursor)
            Mouse(preview, "OnMouseMove", MouseButtons.None, points(1))
            Assert.Equal(Cursors.SizeNS, preview.Cursor)

            Mouse(preview, "OnMouseDown", MouseButtons.Left, middle)
            Mouse(preview, "OnMouseUp", MouseButtons.Left, New PointF(middle.X + 10 * pixelsPerMm, middle.Y))
            Dim lines() As String = CStr(blocks.Rows(0)("LINES")).Split(","c)
            Assert.Equal(20.0, CDbl(lines(0)), 0)
            Assert.Equal(10.0, CDbl(lines(1)), 0)
            Assert.Equal(50.0, CDbl(lines(2)), 0)
            Assert.Equal(10.0, CDbl(lines(3)), 0)
            form.Close()
        End Using
    End Sub

    Private Shared Function PrivateField(ByVal preview As MarkingFile.Visualization, ByVal name As String) As Object
        Return GetType(MarkingFile.Visualization).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(preview)
    End Function

    ''' <summary>
    ''' The preview writes a text block with the unit's font; its tracker offers the block's height
    ''' at the top edge, and dragging that edge up doubles the height while the compression keeps
    ''' the marked length.
    ''' </summary>
    <Fact>
    Public Sub Preview_TextBlockHeightDraggedOnItsTracker()
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        ' The data folder is the virtual machines' shipped one.
        params.DataPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        Dim block As DataRow = blocks.NewRow()
        block("BLOCKPOSITION") = "0"
        block("TEXT") = FreeText("-")
        block("FONT") = "1"
        block("X") = "20"
        block("Y") = "20"
        block("HEIGHT") = "5"
        block("COMPRESSION") = "100"
        blocks.Rows.Add(block)
        Using form As New Form
            Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
            Dim blockData As Object = DirectCast(PrivateField(preview, "Block"), Array).GetValue(0)
            Dim bounds As RectangleF = DirectCast(blockData.GetType().GetField("PathStylusDown").GetValue(blockData), Drawing2D.GraphicsPath).GetBounds()
            Assert.True(bounds.Width > 0)
            Dim pixelsPerMm As Single = CSng(PrivateField(preview, "sngPixelConversion"))
            Dim top As New PointF(bounds.X + bounds.Width / 2, bounds.Top)

            Mouse(preview, "OnMouseMove", MouseButtons.None, top)
            Assert.Equal(Cursors.SizeNS, preview.Cursor)
            Mouse(preview, "OnMouseDown", MouseButtons.Left, top)
            Mouse(preview, "OnMouseUp", MouseButtons.Left, New PointF(top.X, top.Y - 5 * pixelsPerMm))
            ' The mouse moves in whole pixels, so the new height is 10 mm within a pixel.
            Dim height As Double = CDbl(blocks.Rows(0)("HEIGHT"))
            Assert.InRange(height, 10 - 1 / pixelsPerMm, 10 + 1 / pixelsPerMm)
            Assert.Equal(500.0, height * CDbl(blocks.Rows(0)("COMPRESSION")), 0)
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The file's preview writes the texts of a linear and a circular block with the virtual
    ''' machine's shipped font, and a logo block's shipped logo: the text pen's dark strokes stand
    ''' inside each block's outline.
    ''' </summary>
    <Fact>
    Public Sub Preview_DrawsTheTextsOfLinearAndCircularBlocksAndALogo()
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        params.DataPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        For Each row As String() In {New String() {BLOCKTYPE.LINEAR(), "5", "10"}, New String() {BLOCKTYPE.CIRCULAR(), "60", "25"}, New String() {BLOCKTYPE.FIGURE(), "30", "10"}}
            Dim block As DataRow = blocks.NewRow()
            block("BLOCKPOSITION") = blocks.Rows.Count.ToString()
            block("BLOCKTYPE") = row(0)
            block("TEXT") = FreeText("Ab")
            block("FONT") = "1"
            block("X") = row(1)
            block("Y") = row(2)
            block("HEIGHT") = "5"
            block("RADIUS") = "15"
            block("FIGURETYPE") = FIGURETYPE.LOGO()
            block("LOGO") = "1"
            blocks.Rows.Add(block)
        Next
        Using form As New Form
            Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
            Using picture As New Bitmap(preview.Width, preview.Height)
                preview.DrawToBitmap(picture, New Rectangle(0, 0, preview.Width, preview.Height))
                For Each blockData As Object In DirectCast(PrivateField(preview, "Block"), Array)
                    Dim bounds As Rectangle = Rectangle.Round(DirectCast(blockData.GetType().GetField("PathStylusDown").GetValue(blockData), Drawing2D.GraphicsPath).GetBounds())
                    Dim dark As Integer = 0
                    For x As Integer = bounds.Left To bounds.Right - 1
                        For y As Integer = bounds.Top To bounds.Bottom - 1
                            If picture.GetPixel(x, y).GetBrightness() < 0.3 Then dark += 1
                        Next
                    Next
                    Assert.True(dark > 20, "dark pixels in " & bounds.ToString() & ": " & dark)
                Next
            End Using
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' An operator without the angle right selects a logo block: dragging its rotation handle
    ''' leaves its angle as it is.
    ''' </summary>
    <Fact>
    Public Sub Preview_OperatorWithoutTheAngleRight_CannotTurnALogoBlock()
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        params.AdminMode = False
        params.DataPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        Dim block As DataRow = blocks.NewRow()
        block("BLOCKPOSITION") = "0"
        block("BLOCKTYPE") = BLOCKTYPE.FIGURE()
        block("FIGURETYPE") = FIGURETYPE.LOGO()
        block("LOGO") = "1"
        block("X") = "30"
        block("Y") = "10"
        block("HEIGHT") = "5"
        block("ANGLE") = "0"
        blocks.Rows.Add(block)
        Try
            Using form As New Form
                Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
                Dim blockData As Object = DirectCast(PrivateField(preview, "Block"), Array).GetValue(0)
                Dim bounds As RectangleF = DirectCast(blockData.GetType().GetField("PathStylusDown").GetValue(blockData), Drawing2D.GraphicsPath).GetBounds()
                ' The rotation handle is the frame's lower right corner.
                Dim corner As New PointF(bounds.Right, bounds.Bottom)
                Mouse(preview, "OnMouseDown", MouseButtons.Left, corner)
                Mouse(preview, "OnMouseUp", MouseButtons.Left, New PointF(corner.X, corner.Y - 40))
                Assert.Equal(0.0, CDbl(blocks.Rows(0)("ANGLE")))
                form.Close()
            End Using
        Finally
            ' The rights are shared by every tracker: the admin's are given back.
            CTracker.CTracker.XCoordinateCanChange = True
            CTracker.CTracker.YCoordinateCanChange = True
            CTracker.CTracker.HeightCanChange = True
            CTracker.CTracker.LengthCanChange = True
            CTracker.CTracker.AngleCanChange = True
        End Try
    End Sub

    ''' <summary>
    ''' A multiple selection of a linear block at X 95 and a circular block, the circular one
    ''' current, dragged 10 mm right: the circular block moves, the linear block, which would leave
    ''' the 100 mm course, stays where it is.
    ''' </summary>
    <Fact>
    Public Sub Preview_MultiSelectionDraggedByACircularBlock_KeepsALinearBlockInTheCourse()
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        uc.m_Machine.CourseX = 100
        uc.m_Machine.CourseY = 50
        params.DataPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        AddBlock(blocks, BLOCKTYPE.LINEAR(), "", "95", "10", "15")
        AddBlock(blocks, BLOCKTYPE.CIRCULAR(), "", "50", "25", "15")
        Using form As New Form
            Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
            DirectCast(DirectCast(preview.Controls.Find("tsPreview", True)(0), ToolStrip).Items("chkMultiSelection"), ToolStripButton).Checked = True
            Dim status As StructFileStatus = preview.FileStatus
            status.iBlockPosition = 1
            status.iSelectedBlocksPositions = {0, 1}
            preview.FileStatus = status
            preview.Refresh()
            Dim blockData As Object = DirectCast(PrivateField(preview, "Block"), Array).GetValue(1)
            Dim bounds As RectangleF = DirectCast(blockData.GetType().GetField("PathStylusDown").GetValue(blockData), Drawing2D.GraphicsPath).GetBounds()
            Dim pixelsPerMm As Single = CSng(PrivateField(preview, "sngPixelConversion"))
            Dim middle As New PointF(bounds.X + bounds.Width / 2, bounds.Y + bounds.Height / 2)
            Mouse(preview, "OnMouseDown", MouseButtons.Left, middle)
            Mouse(preview, "OnMouseUp", MouseButtons.Left, New PointF(middle.X + 10 * pixelsPerMm, middle.Y))
            Assert.Equal(60.0, CDbl(blocks.Rows(1)("X")), 0)
            Assert.Equal(95.0, CDbl(blocks.Rows(0)("X")))
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Left align on a circular text block leaves a selected line block, which it doesn't align,
    ''' where it is.
    ''' </summary>
    <Fact>
    Public Sub LeftAlign_OnACircularBlock_LeavesALineBlockWhereItIs()
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        params.DataPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        For Each row As String() In {New String() {BLOCKTYPE.CIRCULAR(), "", "60", "25"}, New String() {BLOCKTYPE.FIGURE(), "LINE", "10", "10"}}
            Dim block As DataRow = blocks.NewRow()
            block("BLOCKPOSITION") = blocks.Rows.Count.ToString()
            block("BLOCKTYPE") = row(0)
            block("FIGURETYPE") = row(1)
            block("TEXT") = FreeText("Ab")
            block("FONT") = "1"
            block("X") = row(2)
            block("Y") = row(3)
            block("HEIGHT") = "5"
            block("RADIUS") = "15"
            block("LINES") = "10,10,40,10"
            blocks.Rows.Add(block)
        Next
        Using form As New Form
            Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
            preview.SelectedBlocksPositions = {0, 1}
            Dim button As ToolStripItem = DirectCast(preview.Controls.Find("tsPreview", True)(0), ToolStrip).Items("btnLeftAlign")
            ' The toolbar enables the button on its next tick.
            For i As Integer = 1 To 40
                If button.Enabled Then Exit For
                Threading.Thread.Sleep(25)
                Application.DoEvents()
            Next
            button.PerformClick()
            Assert.Equal(10.0, CDbl(blocks.Rows(1)("X")))
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A text, circular, figure or 2D code block of a file for the align tests: its figure or
    ''' code type, position, radius (also the circle's) and angle given.
    ''' </summary>
    Private Shared Sub AddBlock(ByVal blocks As DataTable, ByVal strType As String, ByVal strSubType As String, ByVal x As String, ByVal y As String, ByVal radius As String, Optional ByVal angle As String = "0")
        Dim block As DataRow = blocks.NewRow()
        block("BLOCKPOSITION") = blocks.Rows.Count.ToString()
        block("BLOCKTYPE") = strType
        block("FIGURETYPE") = strSubType
        If strType = BLOCKTYPE.CODE2D() Then block("CODETYPE") = strSubType
        block("TEXT") = FreeText("Ab")
        block("FONT") = "1"
        block("X") = x
        block("Y") = y
        block("HEIGHT") = "5"
        block("RADIUS") = radius
        block("XRADIUS") = radius
        block("YRADIUS") = radius
        block("ANGLE") = angle
        blocks.Rows.Add(block)
    End Sub

    ''' <summary>
    ''' The file's preview with every block selected, the first the reference, and the align
    ''' button strButton clicked; check is given the preview once it has redrawn the blocks.
    ''' </summary>
    Private Shared Sub Align(ByVal strButton As String, ByVal fill As Action(Of DataTable), ByVal check As Action(Of MarkingFile.Visualization, DataTable))
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        uc.m_Machine.CourseX = 100
        uc.m_Machine.CourseY = 50
        params.DataPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        fill(blocks)
        Using form As New Form
            Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
            preview.SelectedBlocksPositions = Enumerable.Range(0, blocks.Rows.Count).ToArray()
            Dim button As ToolStripItem = DirectCast(preview.Controls.Find("tsPreview", True)(0), ToolStrip).Items(strButton)
            For i As Integer = 1 To 40
                If button.Enabled Then Exit For
                Threading.Thread.Sleep(25)
                Application.DoEvents()
            Next
            button.PerformClick()
            preview.Refresh()
            check(preview, blocks)
            form.Close()
        End Using
    End Sub

    Private Shared Function ExtremPoints(ByVal preview As MarkingFile.Visualization, ByVal iBlock As Integer) As PointF()
        Dim blockData As Object = DirectCast(PrivateField(preview, "Block"), Array).GetValue(iBlock)
        Return DirectCast(blockData.GetType().GetField("ExtremPoints").GetValue(blockData), PointF())
    End Function

    ''' <summary>
    ''' Right align on a circle figure: a circular text block's X (its centre) is put its own
    ''' radius short of the circle's right edge, X 50 + 10.
    ''' </summary>
    <Fact>
    Public Sub RightAlign_OnACircleFigure_PutsACircularBlocksEdgeOnIts()
        Align("btnRightAlign",
              Sub(blocks)
                  AddBlock(blocks, BLOCKTYPE.FIGURE(), "CIRCLE", "50", "25", "10")
                  AddBlock(blocks, BLOCKTYPE.CIRCULAR(), "", "20", "25", "15")
              End Sub,
              Sub(preview, blocks) Assert.Equal(45.0, CDbl(blocks.Rows(1)("X"))))
    End Sub

    ''' <summary>
    ''' Right align on a circular text block: a line of text ends at the circle's right edge, X 60
    ''' + radius 15.
    ''' </summary>
    <Fact>
    Public Sub RightAlign_OnACircularBlock_EndsALinearBlockAtItsEdge()
        Align("btnRightAlign",
              Sub(blocks)
                  AddBlock(blocks, BLOCKTYPE.CIRCULAR(), "", "60", "25", "15")
                  AddBlock(blocks, BLOCKTYPE.LINEAR(), "", "10", "45", "20")
              End Sub,
              Sub(preview, blocks)
                  Dim pixelsPerMm As Single = CSng(PrivateField(preview, "sngPixelConversion"))
                  Dim panel As Control = preview.Controls.Find("pnlBlockParameters", True)(0)
                  Dim origin As Single = CInt(PrivateField(preview, "iXPixelOffset")) + If(panel.Visible, panel.Width, 0)
                  Assert.Equal(75.0, (ExtremPoints(preview, 1)(1).X - origin) / pixelsPerMm, 0)
              End Sub)
    End Sub

    ''' <summary>
    ''' Top align on a 2D code (an iQR code, of automatic size): a turned line of text has its top,
    ''' as every other reference takes it, on the code's top.
    ''' </summary>
    <Fact>
    Public Sub TopAlign_OnA2DCode_PutsATurnedLinearBlocksTopOnIts()
        Align("btnTopAlign",
              Sub(blocks)
                  AddBlock(blocks, BLOCKTYPE.CODE2D(), CODETYPE.IQRCODE(), "10", "30", "20")
                  blocks.Rows(0)("DATAMATRIXDIMENSIONS") = "0"
                  AddBlock(blocks, BLOCKTYPE.LINEAR(), "", "40", "45", "20", "30")
              End Sub,
              Sub(preview, blocks) Assert.Equal(ExtremPoints(preview, 0)(3).Y, ExtremPoints(preview, 1)(0).Y, 0))
    End Sub

    ''' <summary>
    ''' A double click on a block whose text the operator may enter opens the input box; Cancel
    ''' leaves the block's text as it was.
    ''' </summary>
    <Fact>
    Public Sub DoubleClick_TextInputCancelled_KeepsTheText()
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        params.DataPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        AddBlock(blocks, BLOCKTYPE.LINEAR(), "", "10", "20", "20")
        blocks.Rows(0)("TEXTOPENABLED") = "YES"
        Using form As New Form
            Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
            Dim clicked As Boolean = False
            Using tmr As New Timer With {.Interval = 100}
                AddHandler tmr.Tick, Sub()
                                         For Each f As Form In Application.OpenForms
                                             Dim cancel As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Cancel")
                                             If f.Modal AndAlso cancel IsNot Nothing Then
                                                 tmr.Stop()
                                                 clicked = True
                                                 cancel.PerformClick()
                                                 Return
                                             End If
                                         Next
                                     End Sub
                tmr.Start()
                GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(preview, {EventArgs.Empty})
            End Using
            Assert.True(clicked)
            Assert.Equal(FreeText("Ab"), CStr(blocks.Rows(0)("TEXT")))
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Multi-selection turned on and Escape empty the selection; Shift+Up and Shift+Down then
    ''' resize no block, and the file's block keeps its height. Multi-selection turned off empties
    ''' it too; Ctrl+F1, which shows the width of the selected text block, then shows nothing.
    ''' </summary>
    <Fact>
    Public Sub Preview_SelectionEmptied_ShiftUpOrDownAndCtrlF1ActOnNoBlock()
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        params.DataPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        AddBlock(blocks, BLOCKTYPE.LINEAR(), "", "10", "20", "20")
        Using form As New Form
            Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
            preview.Visualization_KeyDown(preview, New KeyEventArgs(Keys.Control Or Keys.M))
            preview.Visualization_KeyDown(preview, New KeyEventArgs(Keys.Control Or Keys.Escape))
            preview.Visualization_KeyDown(preview, New KeyEventArgs(Keys.Shift Or Keys.Up))
            preview.Visualization_KeyDown(preview, New KeyEventArgs(Keys.Shift Or Keys.Down))
            Assert.Equal(5.0, CDbl(blocks.Rows(0)("HEIGHT")))
            preview.Visualization_KeyDown(preview, New KeyEventArgs(Keys.Control Or Keys.M))
            preview.Visualization_KeyDown(preview, New KeyEventArgs(Keys.Control Or Keys.F1))
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A file whose only block is a DMC block, for which the preview shows no parameters:
    ''' Ctrl+Right moves the block one step right.
    ''' </summary>
    <Fact>
    Public Sub Preview_BlockWithoutParameters_CtrlRightMovesIt()
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        uc.m_Machine.CourseX = 100
        uc.m_Machine.CourseY = 50
        params.DataPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        AddBlock(blocks, BLOCKTYPE.DMC(), "", "10", "20", "20")
        Using form As New Form
            Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
            preview.Visualization_KeyDown(preview, New KeyEventArgs(Keys.Control Or Keys.Right))
            Assert.Equal(10 + CDbl(uc.m_Machine.XCharacteristics.decIncrement), CDbl(blocks.Rows(0)("X")))
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The parameters of a text block are shown, then those of a 2D code block whose code type
    ''' the preview has no panel for: the text block's panel is gone, so no edit of it reaches the
    ''' code block's row.
    ''' </summary>
    <Fact>
    Public Sub Preview_BlockWithoutAPanelShown_TheLastBlocksPanelGoes()
        Dim params As New ApplicationParameters
        params.OldT500WVersion = 3
        Dim uc As Uc = NewUnit(params)
        params.DataPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common") & "\"
        Dim blocks As DataTable = uc.tbBlocks.Clone()
        AddBlock(blocks, BLOCKTYPE.LINEAR(), "", "10", "20", "20")
        AddBlock(blocks, BLOCKTYPE.CODE2D(), CODETYPE.DATAMATRIX(), "40", "20", "20")
        Using form As New Form
            Dim preview As MarkingFile.Visualization = OpenPreview(form, uc, params, blocks)
            Dim panel As Control = preview.Controls.Find("pnlBlockParameters", True)(0)
            preview.FillBlockParams(0)
            Assert.Equal(1, panel.Controls.Count)
            blocks.Rows(1)("CODETYPE") = "A"
            preview.FillBlockParams(1)
            Assert.Equal(0, panel.Controls.Count)
            form.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Endless marking asked as a file simulation, in the standard marking and in the new one
    ''' (spec SP 20152): the unit loads the program to simulate it ("s"), not to mark the part.
    ''' </summary>
    <Theory>
    <InlineData("")>
    <InlineData("SP 20152")>
    Public Sub StandardMarking_EndlessFileSimulation_LoadsTheProgramToSimulate(ByVal strSpecName As String)
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        params.SpecName = strSpecName
        params.ShowMarkingProgressWindow = False
        Using unit As New ControlUnit.ControlUnitServer(0, IO.TextWriter.Null)
            unit.MarkingTime = 300
            unit.Start()
            Dim port As New Communication.CTCPIP
            Assert.True(port.open("127.0.0.1", unit.Port, False))
            uc.m_CommunicationPort = port
            Using form As New Form, tmr As New Timer With {.Interval = 200}
                Dim control As MarkingFile.MarkingFile = OpenFile(form, uc, params, uc.tbBlocks.Clone(), uc.tbFilesInformations.NewRow())
                ' Go is pressed once the program is loaded; the end of the data ends the run
                ' after that marking.
                AddHandler tmr.Tick, Sub()
                                         SyncLock unit.Received
                                             If Not unit.Received.Any(Function(c) c.StartsWith("ld ")) Then Exit Sub
                                         End SyncLock
                                         tmr.Stop()
                                         uc.bExternalDatabaseEOF = True
                                         uc.MarkAndCatchAnswer()
                                     End Sub
                tmr.Start()
                control.StandardMarking(params, -1, SimulationEnum.File)
                form.Close()
            End Using
            port.Close()
            Assert.Contains(unit.Received, Function(c) c.StartsWith("ld ""_temp.renrenia"" ") AndAlso c.EndsWith(" s"))
        End Using
    End Sub

    ''' <summary>
    ''' File properties › file variables, opened from the file's properties: Apply writes the box
    ''' into the file's variables and closes the page; Cancel closes it without writing.
    ''' </summary>
    <Fact>
    Public Sub FileVariables_ApplySavesAndClosesThePage_CancelClosesIt()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        params.DatabaseProfiles = {}
        Dim file As DataRow = uc.tbFilesInformations.NewRow()
        file("DatabaseProfile") = ""
        Dim variables As DataTable = uc.tbVariables.Copy
        Dim stuck As New List(Of String)
        Using props As New MarkingFile.frmUC5GFileParameters(uc, params, file, variables, uc.tbCounters.Copy)
            props.Show()
            For Each strButton As String In {"btnApply", "btnCancel"}
                Dim ticks As Integer = 0
                Using tmr As New Timer With {.Interval = 100}
                    AddHandler tmr.Tick, Sub()
                                             Dim page As Form = Application.OpenForms.OfType(Of MarkingFile.frmFileVariablesParameters).FirstOrDefault(Function(f) f.Visible)
                                             If page Is Nothing Then Exit Sub
                                             ticks += 1
                                             If ticks = 1 Then
                                                 page.Controls.Find("tlpVariableValue", True)(0).Controls(0).Text = strButton
                                                 DirectCast(page.Controls.Find(strButton, True)(0), Button).PerformClick()
                                             ElseIf ticks = 20 Then
                                                 ' Still open 2 s after the click: freed, so that the test fails rather than hangs.
                                                 stuck.Add(strButton)
                                                 page.Enabled = True
                                                 page.Close()
                                             End If
                                         End Sub
                    tmr.Start()
                    DirectCast(props.Controls.Find("btnFileVariables", True)(0), Button).PerformClick()
                End Using
            Next
            props.Close()
        End Using
        Assert.Empty(stuck)
        Assert.Equal("btnApply", variables.Rows(0)(1))
    End Sub

    ''' <summary>
    ''' File properties › counters: the current value of an alphabetic counter, edited and left
    ''' for the next cell, passes the checks and is saved as its number.
    ''' </summary>
    <Fact>
    Public Sub FileCounters_AlphabeticCurrentValueEditedAndLeft_IsSaved()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        Dim counters As DataTable = uc.tbCounters.Clone()
        ' K0: alphabetic, start AAA, current AAC, end ADW, increment 1, batch, never reset.
        counters.Rows.Add("K0", "1", "0", "2", "100", 1, "1", "0", 1, "D,0,0,1,1,0,0,0", "0", "0", "5", "", "", "3")
        Using frm As New MarkingFile.frmFileCountersParameters(uc, uc.tbFilesInformations.NewRow(), counters, "fr")
            frm.Show()
            Dim current As Control = frm.dcgCounters.Columns(3).Cells(2)
            Assert.Equal("AAC", current.Text)
            frm.ActiveControl = current
            current.Text = "AAD"
            frm.ActiveControl = frm.dcgCounters.Columns(4).Cells(2)
            frm.SaveValues()
        End Using
        Assert.Equal("3", counters.Rows(0)(3))
    End Sub

    ''' <summary>
    ''' Coordinates setting on the unit, in relative mode: a 10 mm step right from X 30, then the
    ''' offset -40 back to X 0 and Move; OK gives the block that X.
    ''' </summary>
    <Fact>
    Public Sub StylusMovement_StepThenOffsetBackToTheEdge_MovesThereAndGivesThatX()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        uc.m_Machine.CourseX = 100
        uc.m_Machine.CourseY = 50
        Using unit As New ControlUnit.ControlUnitServer(0, IO.TextWriter.Null)
            unit.Start()
            Dim port As New Communication.CTCPIP
            Assert.True(port.open("127.0.0.1", unit.Port, False))
            uc.m_CommunicationPort = port
            Using frm As New MarkingFile.frmUC5GStylusMovement(uc, BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable), 30, 20, 0, 0, 0, "", False, False)
                frm.Show()
                Dim find = Function(name As String) frm.Controls.Find(name, True)(0)
                DirectCast(find("rdbRelative"), RadioButton).Checked = True
                DirectCast(find("rdb10mm"), RadioButton).Checked = True
                DirectCast(find("btnMoveRight"), Button).PerformClick()
                DirectCast(find("nupX"), NumericUpDown).Value = -40
                DirectCast(find("btnMove"), Button).PerformClick()
                DirectCast(find("btnOk"), Button).PerformClick()
                Assert.Equal(0.0F, frm.OldXCoord)
            End Using
            port.Close()
            Assert.Contains("MV R -40 0 U 50", unit.Received)
        End Using
    End Sub

    ''' <summary>
    ''' Coordinates setting on the unit, in either unit, for a circular block centred at (90, 40)
    ''' of radius 15 on a 100 * 50 stroke: the start point at 0° (X 105) or at 270° (Y 55) lies past
    ''' the stroke, and the dialog opens on it.
    ''' </summary>
    <Fact>
    Public Sub StylusMovement_CircularStartPastTheStroke_OpensOnIt()
        Dim params As New ApplicationParameters
        Dim uc As Uc = NewUnit(params)
        uc.m_Machine.CourseX = 100
        uc.m_Machine.CourseY = 50
        Dim circular As String = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
        Dim opensOn = Sub(frm As Form, x As Decimal, y As Decimal)
                          Using frm
                              Assert.Equal(x, DirectCast(frm.Controls.Find("nupX", True)(0), NumericUpDown).Value)
                              Assert.Equal(y, DirectCast(frm.Controls.Find("nupY", True)(0), NumericUpDown).Value)
                          End Using
                      End Sub
        opensOn(New MarkingFile.frmUC5GStylusMovement(uc, circular, 90, 40, 0, 0, 15, "", False, False), 105D, 40D)
        opensOn(New MarkingFile.frmUC5GStylusMovementInches(uc, circular, 90, 40, 0, 270, 15, "", False, False), 90D, 55D)
    End Sub

End Class
