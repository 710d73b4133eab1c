Imports CommonStructure
Imports Microsoft.Win32
Imports ProductionMode
Imports Xunit

''' <summary>
''' Production mode screens of 013, opened as the program opens them, with the production keys of
''' RegEdit pointed at a test key of the current user, deleted afterwards.
''' </summary>
<Collection("Registry")>
Public Class ProductionModeTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own class instance, so a new GUID gives every test a separate registry
    ''' key and temporary folder, and runs cannot see each other's values.
    ''' </summary>
    Private ReadOnly m_strTestKey As String = "Software\ProductionModeTests_" & Guid.NewGuid().ToString("N")
    Private ReadOnly m_strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "prodmode" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' RegEdit's production keys are shared fields, so every one is repointed at a subkey of
        ' the test key before any form reads or writes it. The Registry collection keeps the tests
        ' that do this from running at once.
        RegEdit.keyProduction = Registry.CurrentUser.CreateSubKey(m_strTestKey)
        RegEdit.keyProductionAccess = RegEdit.keyProduction.CreateSubKey("Access")
        RegEdit.keyProductionExcel = RegEdit.keyProduction.CreateSubKey("Excel")
        RegEdit.keyProductionASCII = RegEdit.keyProduction.CreateSubKey("ASCII")
        RegEdit.keyProductionBarcode = RegEdit.keyProduction.CreateSubKey("Barcode")
        RegEdit.keyProductionInputs = RegEdit.keyProduction.CreateSubKey("Inputs")
        RegEdit.keyProductionInputsAssociations = RegEdit.keyProductionInputs.CreateSubKey("Associations")
        RegEdit.keyProductionByFolderScanning = RegEdit.keyProduction.CreateSubKey("FolderScanning")
        ' The folder holds the files written by WriteFile and is the folder scanned in the folder
        ' scanning test.
        IO.Directory.CreateDirectory(m_strFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' False stops a key that is already gone from throwing. Deleting the whole tree also
        ' removes every subkey the forms created.
        Registry.CurrentUser.DeleteSubKeyTree(m_strTestKey, False)
        IO.Directory.Delete(m_strFolder, True)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal form As Control, ByVal strName As String) As T
        ' Recursive search by name. An unknown name throws on the empty result, which fails the
        ' test at once.
        Return CType(form.Controls.Find(strName, True)(0), T)
    End Function

    Private Function WriteFile(ByVal strName As String, ByVal strText As String) As String
        ' Files land in the per-test folder, so Dispose removes them. The full path is returned
        ' for the configuration fields.
        Dim strPath As String = IO.Path.Combine(m_strFolder, strName)
        IO.File.WriteAllText(strPath, strText)
        Return strPath
    End Function

    ''' <summary> Shows the waiting dialog modally as the program does; gives up after 10 s. </summary>
    Private Shared Function ShowWaiting(ByVal form As frmWaitingData) As DialogResult
        ' The deadline is fixed before the dialog opens. A forms timer ticks on this thread inside
        ' the modal loop and closes the dialog once the deadline passes, so a wait that never
        ' finishes ends with Cancel rather than hanging the run.
        Dim dtEnd As Date = Now.AddSeconds(10)
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 If Now > dtEnd Then form.Close()
                             End Sub
        tmr.Start()
        Dim result As DialogResult = form.ShowDialog()
        ' The timer is disposed once the dialog has returned, so it cannot close the form later.
        tmr.Dispose()
        Return result
    End Function

    <Fact>
    Public Sub SelectionModeConfiguration_AsciiFileAnalysedOnOpeningAndOkStoresMaskAndPort()
        Dim config As New ProductionModeConfiguration
        ' A header plus one data row: the header's three fields fill the field list checked below.
        config.strASCIIFilePath = WriteFile("data.csv", "Code;Name;Qty" & vbCrLf & "A1;part;3" & vbCrLf)
        ' The program opens it for all sources at once with mode -1.
        Using form As New frmSelectionModeConfiguration(config, 4, CType(-1, SelectionModeEnum))
            form.Show()
            Dim tabs As TabControl = Find(Of TabControl)(form, "MainTab")
            Assert.Equal(5, tabs.TabCount)
            tabs.SelectedTab = Find(Of TabPage)(form, "tabASCII")
            Dim lstv As ListView = Find(Of ListView)(form, "lstvASCII")
            Assert.Equal(3, lstv.Items.Count)
            ' Selecting the second field puts its name in the text box and makes index 1 the mask
            ' field stored on OK.
            lstv.Items(1).Selected = True
            Assert.Equal("Name", Find(Of TextBox)(form, "txtFieldNameASCII").Text)
            ' 4 coding inputs give the 16 codes 0000 to 1111.
            Assert.Equal(16, Find(Of ListView)(form, "lstvInputsCodes").Items.Count)
            ' COM port 3 is chosen by its text, not by its index.
            Find(Of ComboBox)(form, "cmbPort").SelectedItem = "3"
            ' The parity list is in the serial link's code order: none 0, odd 1, even 2.
            Find(Of ComboBox)(form, "cmbParity").SelectedIndex = 2
            ' OK writes the choices both into config and into the test's registry keys, as the
            ' assertions after the form closes check.
            Find(Of Button)(form, "btnOk").PerformClick()
            Assert.Equal(DialogResult.OK, form.DialogResult)
        End Using
        Assert.Equal(1, CInt(config.iASCIIMaskFieldIndex))
        Assert.Equal(1, CInt(RegEdit.keyProductionASCII.GetValue("MaskFieldIndex")))
        Assert.Equal(3, config.iBarcodeCOMPort)
        Assert.Equal(CInt(Communication.CRs232.DataParity.ODDEVEN_PARITY_EVEN), config.iBarcodeParity)
        ' No association was set, yet OK stores an entry for code 15, the last of the 16 codes,
        ' holding "*****".
        Assert.Equal("*****", RegEdit.keyProductionInputsAssociations.GetValue("15"))
    End Sub

    <Fact>
    Public Sub CurrentSelectionMode_ShowsStoredModeAndOkStoresTheChosenOne()
        Dim config As New ProductionModeConfiguration
        config.iSelectionMode = SelectionModeEnum.ASCII
        ' The form reads the stored mode on opening, so the ASCII button is checked before any
        ' click.
        Using form As New frmCurrentSelectionMode(config, 4, "")
            form.Show()
            Assert.True(Find(Of RadioButton)(form, "rdbASCII").Checked)
            Find(Of RadioButton)(form, "rbFolderScanning").Checked = True
            ' OK stores the mode both in config and, as its number in text form, under
            ' SelectionMode in the production key.
            Find(Of Button)(form, "btnOk").PerformClick()
        End Using
        Assert.Equal(CInt(SelectionModeEnum.FolderScanning), config.iSelectionMode)
        Assert.Equal(CInt(SelectionModeEnum.FolderScanning).ToString, RegEdit.keyProduction.GetValue("SelectionMode"))
    End Sub

    <Fact>
    Public Sub CurrentSelectionMode_OkAfterACancelledSettingsDialogStoresTheChosenMode()
        Dim config As New ProductionModeConfiguration
        config.iSelectionMode = SelectionModeEnum.Barcode
        Using form As New frmCurrentSelectionMode(config, 4, "")
            form.Show()
            ' The click below opens the settings dialog and does not return until that dialog
            ' closes. This timer, ticking inside its modal loop, finds the visible settings form
            ' and cancels it.
            Using tmr As New Timer With {.Interval = 50}
                AddHandler tmr.Tick, Sub()
                                         Dim settings As Form = Application.OpenForms.OfType(Of frmSelectionModeConfiguration).FirstOrDefault(Function(f) f.Visible)
                                         If settings IsNot Nothing Then Find(Of Button)(settings, "btnCancel").PerformClick()
                                     End Sub
                tmr.Start()
                Find(Of Button)(form, "btnSettingBarcode").PerformClick()
            End Using
            ' After the cancelled dialog the form must still accept a new choice: the mode picked
            ' here, not Barcode, ends up in config.
            Find(Of RadioButton)(form, "rbFolderScanning").Checked = True
            Find(Of Button)(form, "btnOk").PerformClick()
        End Using
        Assert.Equal(CInt(SelectionModeEnum.FolderScanning), config.iSelectionMode)
    End Sub

    <Fact>
    Public Sub SelectionModeConfiguration_KeepsAStoredRangeThatStartsAfterTheFirstCharacter()
        Dim config As New ProductionModeConfiguration
        config.bBarcodeRetrieveAllText = False
        ' A range from character 3 to 8, which does not start at the first character, must pass
        ' through the form unchanged when OK is pressed with no edits.
        config.iBarcodeRetrieveFirstChar = 3
        config.iBarcodeRetrieveLastChar = 8
        Using form As New frmSelectionModeConfiguration(config, 4, SelectionModeEnum.Barcode)
            form.Show()
            Find(Of Button)(form, "btnOk").PerformClick()
        End Using
        Assert.Equal({3, 8}, {config.iBarcodeRetrieveFirstChar, config.iBarcodeRetrieveLastChar})
    End Sub

    <Fact>
    Public Sub SelectionModeConfiguration_FirstCodingInputStaysAtALastInputOfZero()
        Dim config As New ProductionModeConfiguration
        ' A last coding input of 0 holds the first input at 0, so the 1 typed into the first-input
        ' box does not survive OK.
        config.iFirstCodingInput = 0
        config.iLastCodingInput = 0
        Using form As New frmSelectionModeConfiguration(config, 4, SelectionModeEnum.Inputs)
            form.Show()
            Find(Of NumericUpDown)(form, "nudFirstCodingInput").Value = 1
            Find(Of Button)(form, "btnOk").PerformClick()
        End Using
        Assert.Equal({0, 0}, {config.iFirstCodingInput, config.iLastCodingInput})
    End Sub

    <Fact>
    Public Sub WaitingData_AsciiModeHandsBackTheFieldsOfTheCurrentRow()
        Dim params As New ApplicationParameters
        params.ProductionMode = New ProductionModeConfiguration
        With params.ProductionMode
            .iSelectionMode = SelectionModeEnum.ASCII
            .strASCIIFilePath = WriteFile("po.txt", "File;Batch" & vbCrLf & "a.renrenia;1" & vbCrLf & "b.renrenia;5" & vbCrLf)
            .iASCIICurrentRow = 2
        End With
        ' The wait reads the current row and closes with OK on its own. ShowWaiting would only
        ' stop it after 10 s.
        Assert.Equal(DialogResult.OK, ShowWaiting(New frmWaitingData(params)))
        Assert.Equal({"b.renrenia", "5"}, params.ProductionMode.strASCIIData)
    End Sub

    ''' <summary> A unit whose digital inputs read as given. </summary>
    Private Class InputsUnit
        Inherits UCTranslation.ControlUnitConfigurator
        Public Inputs() As String
        Public iReadOn As Integer
        Public iReads As Integer
        Public OnRead As Action
        ''' <summary>
        ''' Each read notes the reading thread, counts itself and runs OnRead before handing back
        ''' Inputs, so a test can change the configuration in the middle of a wait.
        ''' </summary>
        Public Overrides Sub GetInputsValues(ByRef strInputsValues() As String)
            iReadOn = Threading.Thread.CurrentThread.ManagedThreadId
            iReads += 1
            If OnRead IsNot Nothing Then OnRead()
            strInputsValues = Inputs
        End Sub
    End Class

    ''' <summary> Inputs selection mode on the coding inputs iFirst to iLast, with these files. </summary>
    Private Shared Function InputsMode(ByVal iFirst As Integer, ByVal iLast As Integer, ByVal strFiles() As String) As ApplicationParameters
        Dim params As New ApplicationParameters
        ' strInputsAssociations holds one file per input code, indexed by the code read from the
        ' coding inputs.
        params.ProductionMode = New ProductionModeConfiguration With {.iSelectionMode = SelectionModeEnum.Inputs, .iFirstCodingInput = iFirst, .iLastCodingInput = iLast, .strInputsAssociations = strFiles}
        Return params
    End Function

    <Fact>
    Public Sub WaitingData_InputsModeHandsBackTheFileOfTheBinaryInputCode()
        ' Inputs 1 to 3 give a 3-bit code, so eight associations cover codes 0 to 7.
        Dim params As ApplicationParameters = InputsMode(1, 3, {"*****", "*****", "*****", "*****", "*****", "five.renrenia", "*****", "*****"})
        Dim form As New frmWaitingData(params)
        ' Inputs 1 and 3 on: bit 0 and bit 2 of the code.
        Dim unit As New InputsUnit With {.Inputs = {"1", "1", "0", "1", "1"}}
        ' Input 2 is off, so the code is 1 + 4 = 5, and association 5 is five.renrenia. Inputs 0
        ' and 4 lie outside the coding range and do not count.
        form.UC = unit
        Dim iClosedOn As Integer
        ' The handler records which thread raised FormClosed, for the thread check below.
        AddHandler form.FormClosed, Sub() iClosedOn = Threading.Thread.CurrentThread.ManagedThreadId
        Assert.Equal(DialogResult.OK, ShowWaiting(form))
        Assert.Equal("five.renrenia", form.MarkingFile)
        ' Read (its wait pumps messages) and closed by the thread that owns the form, not by the worker.
        Dim iUI As Integer = Threading.Thread.CurrentThread.ManagedThreadId
        Assert.Equal({iUI, iUI}, {unit.iReadOn, iClosedOn})
    End Sub

    <Fact>
    Public Sub WaitingData_StopEndsTheReadingOfTheInputs()
        ' A one-input range gives codes 0 and 1, both associated with "*****", so no read yields a
        ' file and only Stop ends the wait.
        Dim params As ApplicationParameters = InputsMode(1, 1, {"*****", "*****"})
        Dim form As New frmWaitingData(params)
        Dim unit As New InputsUnit With {.Inputs = {"0", "0"}}
        form.UC = unit
        Dim tmrStop As New Timer With {.Interval = 200}
        ' Stop is clicked from a forms timer after 200 ms, inside the modal loop, well before
        ' ShowWaiting's 10 s limit.
        AddHandler tmrStop.Tick, Sub() Find(Of Button)(form, "btnStopProductionMode").PerformClick()
        tmrStop.Start()
        Assert.Equal(DialogResult.Cancel, ShowWaiting(form))
        tmrStop.Dispose()
        ' A read under way when Stop came may end; after it the unit is read no more.
        Dim Pump As Func(Of Integer) = Function()
                                           ' Pump spins the message loop for 300 ms and then
                                           ' returns the read count, giving any pending read or
                                           ' timer tick the chance to run.
                                           Dim dtEnd As Date = Now.AddMilliseconds(300)
                                           While Now < dtEnd
                                               Application.DoEvents()
                                           End While
                                           Return unit.iReads
                                       End Function
        Dim iReads As Integer = Pump()
        ' The first pump lets an unfinished read end. A second pump returning the same count shows
        ' that reading stopped.
        Assert.True(iReads > 0)
        Assert.Equal(iReads, Pump())
    End Sub

    <Fact>
    Public Sub ResetProductionData_InputsThenWaitFindsNoFileForAnyCode()
        Dim params As ApplicationParameters = InputsMode(1, 2, {"zero.renrenia", "one.renrenia", "two.renrenia", "three.renrenia"})
        ' The reset is expected to leave no file for any code, which the wait below relies on.
        Using reset As New frmResetProductionData(params.ProductionMode)
            reset.Show()
            Find(Of CheckBox)(reset, "chkDeleteInputsData").Checked = True
            Find(Of Button)(reset, "btnOk").PerformClick()
        End Using
        ' Inputs 0 to 3 on: code 15, the last of the reset range. It has no file, so the wait reads
        ' again until one is given to it.
        Dim unit As New InputsUnit With {.Inputs = {"1", "1", "1", "1"}}
        ' On the third read the hook gives code 15 a file before the read returns, so that same
        ' read finds it and the count stays at 3.
        unit.OnRead = Sub()
                          If unit.iReads = 3 Then params.ProductionMode.strInputsAssociations(15) = "late.renrenia"
                      End Sub
        ' The wait uses the same params, so it sees the association the hook writes while reading.
        Dim form As New frmWaitingData(params)
        form.UC = unit
        Assert.Equal(DialogResult.OK, ShowWaiting(form))
        Assert.Equal({"late.renrenia", "3"}, {form.MarkingFile, unit.iReads.ToString})
    End Sub

    <Fact>
    Public Sub WaitingData_FolderScanningTakesTheNewestOrOldestFileAsConfigured()
        Dim params As New ApplicationParameters
        params.ProductionMode = New ProductionModeConfiguration
        params.ProductionMode.iSelectionMode = SelectionModeEnum.FolderScanning
        params.ProductionMode.strFolderPath = m_strFolder
        params.ProductionMode.bFolderASCIIHeader = True
        ' Write times of 2 h ago, now and 1 h ago make new.csv the newest and old.txt the oldest,
        ' whatever order the files were written in.
        For Each pair In {Tuple.Create("old.txt", -2), Tuple.Create("new.csv", 0), Tuple.Create("mid.txt", -1)}
            ' Each file has a header line and one data line starting with its own name, so the
            ' data read shows which file was taken.
            Dim strPath As String = WriteFile(pair.Item1, "Name" & vbCrLf & pair.Item1 & ";7" & vbCrLf)
            IO.File.SetLastWriteTime(strPath, Now.AddHours(pair.Item2))
        Next
        ' skip.dat is written last, so by time it is the newest file. new.csv still being chosen
        ' first shows that the scan passes over skip.dat.
        WriteFile("skip.dat", "x")

        params.ProductionMode.iFolderSelectionOrder = ProductionByFolderSelectionOrderEnum.NewerToOlder
        Assert.Equal(DialogResult.OK, ShowWaiting(New frmWaitingData(params)))
        Assert.Equal("new.csv", IO.Path.GetFileName(params.ProductionMode.strFolderScanningWorkingFilePath))
        ' With bFolderASCIIHeader set, the Name line is skipped and the data line splits into the
        ' file's name and 7.
        Assert.Equal({"new.csv", "7"}, params.ProductionMode.strFolderScanningASCIIData)

        params.ProductionMode.iFolderSelectionOrder = ProductionByFolderSelectionOrderEnum.OlderToNewer
        ' The same params are reused and only the order changes, so the oldest file, old.txt, is
        ' taken.
        Assert.Equal(DialogResult.OK, ShowWaiting(New frmWaitingData(params)))
        Assert.Equal("old.txt", IO.Path.GetFileName(params.ProductionMode.strFolderScanningWorkingFilePath))
    End Sub

    <Fact>
    Public Sub RecordsSelection_GridColoursStoredRecordsAndOkListsThem()
        Dim config As New ProductionModeConfiguration
        config.iSelectionMode = SelectionModeEnum.ASCII
        config.strASCIIFilePath = WriteFile("records.csv", "Code;Name" & vbCrLf & "A;a" & vbCrLf & "B;b" & vbCrLf & "C;c" & vbCrLf)
        ' Records 0 and 2 are stored, record 2 with a trailing asterisk. The grid shows the two in
        ' different colours.
        config.strASCIIFreeSelectionRecords = "0,2*"
        Using form As New frmRecordsSelection(config)
            form.Show()
            Dim grid As LameGrid.Grid = Find(Of LameGrid.Grid)(form, "GridPreview")
            ' Grid row 0 holds the header, so record n sits on grid row n + 1. For example B,
            ' record 1, is on row 2.
            Assert.Equal(4, grid.RowsCount)
            Assert.Equal("B", grid.Cell(2, 0).Text)
            ' Record 0 on row 1 shows LightGreen, while record 2, the one with the asterisk, shows
            ' CadetBlue on row 3.
            Assert.Equal(Color.LightGreen, grid.Cell(1, 1).BackColor)
            Assert.Equal(Color.CadetBlue, grid.Cell(3, 0).BackColor)

            ' A double click on a plain record queues it; on a queued one it drops it.
            Dim view As DataGridView = grid.Controls.OfType(Of DataGridView)().First()
            ' OnCellDoubleClick is protected, so it is reached by reflection. Calling it raises
            ' CellDoubleClick as a real double click would.
            Dim onDoubleClick = GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            ' The grid's current row is set to the same row as each event, so both point at one
            ' record.
            grid.CurrentRow = 2
            ' Row 2 is record 1, which is not stored, so it is queued. Row 1 is record 0, which is
            ' stored, so it is dropped.
            onDoubleClick.Invoke(view, {New DataGridViewCellEventArgs(0, 2)})
            grid.CurrentRow = 1
            onDoubleClick.Invoke(view, {New DataGridViewCellEventArgs(0, 1)})

            ' Reinitialising queues the processed records again.
            Find(Of Button)(form, "btnReinitSelection").PerformClick()
            Find(Of Button)(form, "btnOk").PerformClick()
            ' Record 0 is dropped, record 1 is queued and record 2 is queued again by the
            ' reinitialisation, so the list reads 1,2.
            Assert.Equal("1,2", form.Records)
        End Using
    End Sub

    <Fact>
    Public Sub RecordsSelection_OpensALineWithMoreFieldsAndARecordPastTheEnd()
        Dim config As New ProductionModeConfiguration
        config.iSelectionMode = SelectionModeEnum.ASCII
        config.strASCIIFilePath = WriteFile("records.csv", "Code;Name" & vbCrLf & "A;a" & vbCrLf & "B;b;extra" & vbCrLf)
        ' Record 2 would be the third data row; the file has two.
        config.strASCIIFreeSelectionRecords = "0,2"
        Using form As New frmRecordsSelection(config)
            form.Show()
            Dim grid As LameGrid.Grid = Find(Of LameGrid.Grid)(form, "GridPreview")
            ' A header and two data rows make three grid rows. The extra third field of line B
            ' gets no column, so two columns remain.
            Assert.Equal({3, 2}, {grid.RowsCount, grid.ColsCount})
            Assert.Equal("b", grid.Cell(2, 1).Text)
            Find(Of Button)(form, "btnOk").PerformClick()
            ' Record 2 does not exist in the file, so only record 0 is listed on OK.
            Assert.Equal("0", form.Records)
        End Using
    End Sub

    <Fact>
    Public Sub FilePreview_ShowsALineWithFewerFieldsThanColumns()
        Dim config As New ProductionModeConfiguration
        config.strASCIIFields = {"Code", "Name", "Qty"}
        Dim strPath As String = WriteFile("preview.csv", "Code;Name;Qty" & vbCrLf & "A1;part" & vbCrLf & "B2;bolt;4" & vbCrLf)
        Using form As New frmFilePreview(strPath, config, SelectionModeEnum.ASCII)
            form.Show()
            Dim grid As LameGrid.Grid = Find(Of LameGrid.Grid)(form, "GridPreview")
            ' Line A1;part lacks the Qty field, so its third cell stays empty, while line B2 fills
            ' all three.
            Assert.Equal({"part", "", "4"}, {grid.Cell(1, 1).Text, grid.Cell(1, 2).Text, grid.Cell(2, 2).Text})
        End Using
    End Sub

    <Fact>
    Public Sub Batch_LastInputedBatchIsOfferedAgainOnlyWhenSaved()
        Using form As New frmBatch
            form.Show()
            ' Twelve markings with the save box ticked should be offered again when the batch form
            ' next opens.
            Find(Of NumericUpDown)(form, "nudNumberOfMarkings").Value = 12
            Find(Of CheckBox)(form, "chkSaveLastInputedBatch").Checked = True
            Find(Of Button)(form, "btnOk").PerformClick()
            Assert.Equal(12, form.NumberOfMarkings)
        End Using
        Using form As New frmBatch
            form.Show()
            Assert.Equal(12D, Find(Of NumericUpDown)(form, "nudNumberOfMarkings").Value)
            ' Unticking the save box and pressing OK clears the saved value, so the third form
            ' falls back to 1 with the box unticked.
            Find(Of CheckBox)(form, "chkSaveLastInputedBatch").Checked = False
            Find(Of Button)(form, "btnOk").PerformClick()
        End Using
        Using form As New frmBatch
            form.Show()
            Assert.Equal(1D, Find(Of NumericUpDown)(form, "nudNumberOfMarkings").Value)
            Assert.False(Find(Of CheckBox)(form, "chkSaveLastInputedBatch").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SemiAutomatedConfiguration_PoAndDuplicateChoicesAreStoredPerSource()
        Dim config As New ProductionModeConfiguration
        config.iSelectionMode = SelectionModeEnum.Excel
        ' The PO choice is set for the Excel source, and the form reads the settings of the source
        ' named by iSelectionMode.
        config.iExcelPOProductionConfiguration = ProductionByPOConfigurationEnum.HoldInputNextPO
        Using form As New frmSemiAutomatedProductionConfiguration(config)
            form.Show()
            Assert.True(Find(Of RadioButton)(form, "rdbHoldInputNextPO").Checked)
            Find(Of RadioButton)(form, "rdbDisplayRecordsSelectionBox").Checked = True
            ' The free selection and duplicate choices are changed while the PO choice is left as
            ' it came, so OK must keep HoldInputNextPO.
            Find(Of RadioButton)(form, "rdbIgnoreRecordsWithDuplicate").Checked = True
            Find(Of Button)(form, "btnOk").PerformClick()
        End Using
        Assert.Equal(CInt(ProductionByPOConfigurationEnum.HoldInputNextPO), config.iExcelPOProductionConfiguration)
        Assert.Equal(CInt(ProductionByFreeSelectionConfigurationEnum.DisplayRecordsSelectionBox), config.iExcelFreeSelectionProductionConfiguration)
        ' The duplicate choice is written under the Excel key, the key of the current source.
        Assert.Equal(CInt(ProductionWithDuplicateCheckingConfigurationEnum.Ignore), CInt(RegEdit.keyProductionExcel.GetValue("DuplicateCheckingProductionConfig")))

        ' A text file source keeps only the free selection choice.
        config.iSelectionMode = SelectionModeEnum.ASCII
        Using form As New frmSemiAutomatedProductionConfiguration(config)
            form.Show()
            Assert.False(Find(Of GroupBox)(form, "gbProductionByPO").Visible)
        End Using
    End Sub

    <Fact>
    Public Sub LogFile_TypeAndColumnWidthAreStoredInTheConfiguration()
        Dim params As New ApplicationParameters
        params.ProductionMode = New ProductionModeConfiguration
        ' An Excel log opens with the data-to-save group enabled. Switching to ASCII and ticking
        ' the file name box must be stored on OK.
        params.ProductionMode.strHistoType = "Excel"
        Using form As New frmProductionLogFile(params)
            form.Show()
            Assert.True(Find(Of RadioButton)(form, "rdbLogExcel").Checked)
            Assert.True(Find(Of GroupBox)(form, "gbDataToSave").Enabled)
            Find(Of RadioButton)(form, "rdbLogASCII").Checked = True
            Find(Of CheckBox)(form, "chkFilename").Checked = True
            Find(Of Button)(form, "btnOk").PerformClick()
        End Using
        Assert.Equal("ASCII", params.ProductionMode.strHistoType)
        Assert.True(params.ProductionMode.bSaveMarkingFileName)

        ' A separator with a column length of 20 opens the types form on fixed width.
        params.ProductionMode.cHistoSeparator = ";"c
        params.ProductionMode.iHistoColumnLength = 20
        Using form As New frmConfigLogFileTypes(params.ProductionMode)
            form.Show()
            Assert.True(Find(Of RadioButton)(form, "rdbFixed").Checked)
            Find(Of RadioButton)(form, "rdbVariable").Checked = True
            Find(Of Button)(form, "btnOk").PerformClick()
        End Using
        ' -1 stands for columns of variable width.
        Assert.Equal(-1, params.ProductionMode.iHistoColumnLength)
        Assert.Equal(";"c, params.ProductionMode.cHistoSeparator)
    End Sub

    <Fact>
    Public Sub LogFileTypes_OkKeepsTheStoredFixedColumnWidth()
        ' A stored fixed width of 40 must come back unchanged when OK is pressed without changes.
        Dim config As New ProductionModeConfiguration
        config.cHistoSeparator = ";"c
        config.iHistoColumnLength = 40
        Using form As New frmConfigLogFileTypes(config)
            form.Show()
            Find(Of Button)(form, "btnOk").PerformClick()
        End Using
        Assert.Equal(40, config.iHistoColumnLength)
    End Sub
End Class
