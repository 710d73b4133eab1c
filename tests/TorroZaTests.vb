Imports System.Drawing.Printing
Imports Xunit

Public Class TorroZaTests
    ''' <summary>
    ''' Controls.Find with True also searches nested containers. Taking (0) throws if nothing
    ''' matches, and DirectCast throws if the control is of another type.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal form As Control, ByVal name As String) As T
        Return DirectCast(form.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub Belbefen_RecordPickedInCsvGridIsHandedBackOnMark()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "belbefen" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        ' The empty file is the only file in the folder, so it becomes SelectedMarkingFile.
        IO.File.WriteAllText(IO.Path.Combine(folder, "part.renrenia"), "")
        Dim csv As String = IO.Path.Combine(folder, "data.csv")
        IO.File.WriteAllText(csv, "Serial,Model" & vbCrLf & "S1,M1" & vbCrLf & "S2,M2" & vbCrLf)

        Dim form As New TorroZa.frmBelbefen
        form.MarkingFilesFolder = folder
        form.ExcelFilePath = csv
        form.Show()
        Dim grid As LameGrid.Grid = Find(Of LameGrid.Grid)(form, "gpExcel")
        ' The CSV's first line is the fixed header row; records follow from row 1.
        Assert.Equal(3, grid.RowsCount)
        Assert.Equal("Serial", grid.Cell(0, 0).Text)
        ' Row 0 is the header, so CurrentRow 2 is the second record, and Datas returns its fields
        ' in column order.
        grid.CurrentRow = 2
        Assert.Equal({"S2", "M2"}, form.Datas)
        Assert.Equal("part.renrenia", form.SelectedMarkingFile)
        ' Clicking Mark must set DialogResult to OK. The form is closed before the folder is
        ' deleted.
        Find(Of Button)(form, "btnMark").PerformClick()
        Assert.Equal(DialogResult.OK, form.DialogResult)
        form.Close()
        IO.Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub DataControlGrid_EditsAddedAndDeletedRowsGoBackToTheTable()
        Dim table As New DataTable
        table.Columns.Add("Name", GetType(String))
        table.Columns.Add("Level", GetType(Integer))
        ' The primary key lets UpdateDatatable match grid rows to table rows by Name.
        table.PrimaryKey = {table.Columns(0)}
        table.Rows.Add("A", 1)
        table.Rows.Add("B", 2)
        table.AcceptChanges()

        Using form As New Form
            Dim grid As New TorroZa.DataControlGrid
            form.Controls.Add(grid)
            form.Show()
            grid.ShowRowSelector = True
            grid.Fill(table)
            Assert.Equal(2, grid.GetRowsCount)
            ' Grid data rows are counted from 1, so row 2 holds "B", the second row added.
            Assert.Equal("B", grid.Columns(0).GetCellValue(2))

            grid.Columns(1).SetCellValue(2, 7)
            ' AddRow(Nothing) appends row 3. Its Level is left unset and comes back to the table
            ' as 0.
            grid.AddRow(Nothing)
            grid.Columns(0).SetCellValue(3, "C")
            grid.UpdateDatatable()
            Assert.Equal(7, table.Rows.Find("B")("Level"))
            Assert.Equal(0, table.Rows.Find("C")("Level"))
            ' Applying saves the table through its adapter, which accepts the changes.
            table.AcceptChanges()

            ' Deleting grid row 1 ("A") marks its DataRow as Deleted without removing it, so
            ' table.Rows(0) still exists. The grid drops that row, and "B" moves up to row 1.
            grid.SelectRow(1)
            grid.DeleteRow(grid.GetSelectedRow)
            Assert.Equal(2, grid.GetRowsCount)
            Assert.Equal(DataRowState.Deleted, table.Rows(0).RowState)
            Assert.Equal("B", grid.Columns(0).GetCellValue(1))
        End Using
    End Sub

    <Fact>
    Public Sub DataControlGrid_WithoutPrimaryKey_EditsStayInPlaceAndEachDeleteTakesItsRow()
        Dim table As New DataTable
        table.Columns.Add("Name", GetType(String))
        table.Rows.Add("A")
        table.Rows.Add("B")
        table.Rows.Add("C")
        table.AcceptChanges()

        Using form As New Form
            Dim grid As New TorroZa.DataControlGrid
            form.Controls.Add(grid)
            form.Show()
            grid.Fill(table)
            ' Without a key, the edit to grid row 3 overwrites table row 2 in place, so the table
            ' still has three rows.
            grid.Columns(0).SetCellValue(3, "D")
            grid.UpdateDatatable()
            Assert.Equal(3, table.Rows.Count)
            Assert.Equal("D", table.Rows(2)("Name"))

            ' After the first delete, the next row moves up to 1, so the two calls delete "A" and
            ' then "B" and leave "D" as grid row 1.
            grid.DeleteRow(1)
            grid.DeleteRow(1)
            Assert.Equal("D", grid.Columns(0).GetCellValue(1))
            Assert.Equal(2, table.Select("", "", DataViewRowState.Deleted).Length)
            Assert.Equal("D", table.Rows(2)("Name"))
        End Using
    End Sub

    <Fact>
    Public Sub Belbefen_CsvLineWithMoreFieldsThanTheHeaderIsLoadedWhole()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "belbefen" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllText(IO.Path.Combine(folder, "part.renrenia"), "")
        Dim csv As String = IO.Path.Combine(folder, "data.csv")
        ' The record has three fields against a two-field header, and the grid widens so that the
        ' third field sits at column 2 of row 1.
        IO.File.WriteAllText(csv, "Serial,Model" & vbCrLf & "S1,M1,extra" & vbCrLf)
        Using form As New TorroZa.frmBelbefen
            form.MarkingFilesFolder = folder
            form.ExcelFilePath = csv
            form.Show()
            Dim grid As LameGrid.Grid = Find(Of LameGrid.Grid)(form, "gpExcel")
            Assert.Equal(2, grid.RowsCount)
            Assert.Equal("extra", grid.Cell(1, 2).Text)
        End Using
        IO.Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub SeldelioManualMode_LoneMarkerGivesNoFieldAndOkStillCloses()
        Dim table As New DataTable
        table.Columns.Add("TEXT", GetType(String))
        ' "@@" counts as a keyword marker but yields no field. Clicking OK still closes the dialog
        ' and leaves the text unchanged.
        table.Rows.Add("Lot @@")
        Using form As New TorroZa.frmSeldelioManualMode(table)
            form.InitForm()
            Assert.True(form.AtLeastOneKeyword)
            form.Show()
            Find(Of Button)(form, "btnOK").PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
            Assert.Equal("Lot @@", table.Rows(0)("TEXT"))
        End Using
    End Sub

    <Fact>
    Public Sub MivazaStartValue_OkWithoutARowKeepsTheDialogOpen()
        Dim file As String = IO.Path.GetTempFileName()
        ' The file holds only one quoted line and no data rows, so there is nothing to select.
        ' Clicking OK must not return OK, and ValeurDepart keeps -1.
        IO.File.WriteAllText(file, """a"",""b"",""Gr.mm"",""d"",""e"",""Sheet""" & vbCrLf)
        Using form As New TorroZa.frmMivazaChoixValeurDepart
            form.FichierPesees = file
            form.Show()
            Find(Of Button)(form, "btnOk").PerformClick()
            Assert.NotEqual(DialogResult.OK, form.DialogResult)
            Assert.Equal(-1, form.ValeurDepart)
        End Using
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub AdminPassword_NewPasswordIsWrittenEncryptedOnceCurrentOneMatches()
        Dim params As New CommonStructure.ApplicationParameters
        params.AdminPass = "old"
        params.PassFile = IO.Path.GetTempFileName()
        Using form As New TorroZa.frmAdminPassword(params)
            form.Show()
            Dim txtNew As TextBox = Find(Of TextBox)(form, "txtNewPassword")
            ' The new-password box stays disabled until the current password typed matches
            ' AdminPass.
            Assert.False(txtNew.Enabled)
            Find(Of TextBox)(form, "txtCurrentPassword").Text = "old"
            Assert.True(txtNew.Enabled)
            ' Both boxes get " new ", and the value written to PassFile is encrypted and decrypts
            ' to "new", without the surrounding spaces.
            txtNew.Text = " new "
            Find(Of TextBox)(form, "txtNewPasswordBis").Text = " new "
            Find(Of Button)(form, "btnOk").PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
        End Using
        Assert.Equal("new", TFDongle.clsEncryption.DecryptString128Bit(IO.File.ReadAllText(params.PassFile), "tech.sav"))
        IO.File.Delete(params.PassFile)
    End Sub

    <Fact>
    Public Sub AdminPassword_AnyOtherCurrentPasswordLeavesTheNewOneLocked()
        Dim params As New CommonStructure.ApplicationParameters
        params.AdminPass = "old"
        Using form As New TorroZa.frmAdminPassword(params)
            form.Show()
            ' Any text other than AdminPass leaves both the new-password box and OK disabled.
            Find(Of TextBox)(form, "txtCurrentPassword").Text = "tecsav"
            Assert.False(Find(Of TextBox)(form, "txtNewPassword").Enabled)
            Assert.False(Find(Of Button)(form, "btnOk").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AdminPassword_AskedAloneGivesBackWhatWasTyped()
        ' Built without parameters, the form only asks for a password, and Password returns the
        ' text typed into the current-password box.
        Using form As New TorroZa.frmAdminPassword
            form.Show()
            Find(Of TextBox)(form, "txtCurrentPassword").Text = "secret"
            Find(Of Button)(form, "btnOk").PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
            Assert.Equal("secret", form.Password)
        End Using
    End Sub

    <Fact>
    Public Sub BlockActivation_EmptyNumberPaintsAsTheFirstBlock()
        Using c As New TorroZa.BlockActivationControl, bmp As New Bitmap(150, 40)
            c.Size = bmp.Size
            ' An empty Number is drawn in the same orange, at pixel (2,4), as the first block.
            c.Number = ""
            c.TotalNumberOfBlocks = "12"
            c.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
            Assert.Equal(Color.Orange.ToArgb, bmp.GetPixel(2, 4).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub PrintCtrl_PrintsPageAfterPageUntilEveryCharacterIsOut()
        Using box As New TorroZa.RichTextBoxPrintCtrl.RichTextBoxPrintCtrl, page As New Bitmap(400, 300), g As Graphics = Graphics.FromImage(page)
            box.Text = String.Join(vbLf, Enumerable.Range(1, 100).Select(Function(i) "line " & i))
            Dim pages As Integer = 0
            Dim nextChar As Integer = 0
            Do
                ' Print returns the index of the next character to print. Each call prints one
                ' page starting at nextChar, and the loop feeds that index back in. The cap of 50
                ' pages stops the loop if Print never reaches TextLength, and 100 lines in a
                ' 280-pixel area need at least two pages.
                nextChar = box.Print(nextChar, box.TextLength, New PrintPageEventArgs(g, New Rectangle(10, 10, 380, 280), New Rectangle(0, 0, 400, 300), Nothing))
                pages += 1
            Loop While nextChar < box.TextLength AndAlso pages < 50
            Assert.Equal(box.TextLength, nextChar)
            Assert.InRange(pages, 2, 49)
        End Using
    End Sub
End Class
