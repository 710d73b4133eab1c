' Runs batch production from the menu. The configured selection mode decides where each marking
' file name comes from: the waiting-data dialog, a manual file picker, a data-table row, ASCII
' data fields, a barcode or folder-scanning data. Each pass opens that file, settles how many
' markings to run, optionally asks the operator to confirm, then calls StandardMarking. Batch size
' and progress live in ProductionMode and are written to per-mode registry keys, so a nonzero
' current value offers a resume instead of a new count. A pass repeats only while its dialog
' returns OK and the controller reports "MarkingComplete"; any other outcome leaves the handler.
Imports System.IO
Imports CommonStructure
Imports NorteDor
Imports ProductionMode

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region " Private Declaration "
#Region " ==> Cross-threading declaration "
    ' ApplicationParameters
    ' ---------------------
#End Region
#End Region

#Region " Menu Bar Declaration "
#Region " Production Menu "
    ' Menu Bar event managements 
    ' **************************

    Private Sub mnuBatchModeProduction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBatchModeProduction.Click
        ' Set main controls
        SetProductionFlags(False, False, False)

        ' A single instance of the waiting dialog is reused for every pass of the Inputs, Access,
        ' Excel, ASCII, Barcode and FolderScanning loops. The Barcode and Inputs branches read
        ' their data back from its properties after ShowDialog returns.
        Dim frmManualReceiving As frmWaitingData = New frmWaitingData(m_ApplicationParameters)
        ' This batch-count dialog is also created once and shown again on each pass that needs a
        ' fresh batch size. Its NumberOfMarkings property is read only after it returns OK.
        Dim FrmBatchMode As frmBatch = New frmBatch
        Dim strMarkingFileName As String = ""
        Dim bMarkingOK As Boolean
        Dim GMSFullPath As String


        ' Actual is set to 1 once, before the mode dispatch. The loops below change only Total.
        MarkingParameters.Actual = 1

        ' If the selection mode matches none of these cases, the handler ends after the flags
        ' above are set and nothing is marked.
        Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
            Case SelectionModeEnum.Inputs
                frmManualReceiving.UC = m_UC
                ' The loop repeats for as long as the operator confirms the waiting dialog.
                ' Cancelling ends production normally.
                While frmManualReceiving.ShowDialog() = DialogResult.OK
                    strMarkingFileName = frmManualReceiving.MarkingFile
                    ' MarkingFile holds a bare name, so the full path is built by joining the
                    ' configured marking folder and the name with a backslash. For example, folder
                    ' C:\Marks and name A.x give C:\Marks\A.x.
                    GMSFullPath = m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strMarkingFileName

                    ' A file that does not exist on disk ends the whole handler, not just this
                    ' pass, after the path is shown to the operator.
                    If File.Exists(GMSFullPath) Then
                        OpenSpecificStartFile(GMSFullPath)
                    Else
                        MsgBox(GMSFullPath, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If

                    ' A current value of zero means no batch is in progress for this mode, so a
                    ' new batch size is requested. Any other value means a batch was left partly
                    ' done, and the operator is asked how to resume.
                    If m_ApplicationParameters.ProductionMode.iInputsInputedBatchCurrentValue = 0 Then

                        ' On OK the size is stored in three places: the in-memory configuration,
                        ' the registry key for this mode (so it survives a restart) and
                        ' MarkingParameters.Total, which the marking run uses.
                        If (FrmBatchMode.ShowDialog = DialogResult.OK) Then
                            m_ApplicationParameters.ProductionMode.iInputsInputedBatch = FrmBatchMode.NumberOfMarkings
                            RegEdit.keyProductionInputs.SetValue("InputedBatch", FrmBatchMode.NumberOfMarkings)
                            MarkingParameters.Total = FrmBatchMode.NumberOfMarkings
                        Else
                            ' The marking file was already opened above, so it is closed before
                            ' leaving when the operator cancels the batch-size dialog.
                            CloseProductionMarkingFile()
                            Exit Sub
                        End If
                    Else
                        ' The resume dialog is built with False here, and this Select handles only
                        ' CurrentPosition, FirstElement and StopProduction.
                        Dim frmResume As New frmResumeProduction(False)
                        frmResume.ShowDialog()
                        Select Case frmResume.ResumeMode
                            Case ResumeProductionEnum.CurrentPosition
                                ' CurrentPosition runs only the markings still outstanding. With a
                                ' batch of 50 and a current value of 20, Total becomes 30.
                                ' FirstElement restarts the full 50.
                                MarkingParameters.Total = (m_ApplicationParameters.ProductionMode.iInputsInputedBatch - m_ApplicationParameters.ProductionMode.iInputsInputedBatchCurrentValue)
                            Case ResumeProductionEnum.FirstElement
                                MarkingParameters.Total = m_ApplicationParameters.ProductionMode.iInputsInputedBatch
                            Case ResumeProductionEnum.StopProduction
                                CloseProductionMarkingFile()
                                Exit Sub
                        End Select
                    End If

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        ' The validation box receives the bare file name and the planned total.
                        ' Its Boolean result decides whether marking starts at all.
                        bMarkingOK = ValidationBox(strMarkingFileName, MarkingParameters.Total)
                    Else
                        bMarkingOK = True
                    End If
                    If bMarkingOK Then
                        ' StandardMarking runs with simulation off. The file is closed right
                        ' after, whatever the outcome, before the status is checked.
                        StandardMarking(SimulationEnum.No, True)
                        CloseProductionMarkingFile()
                        ' The empty Then branch means "go round the While loop again". Any status
                        ' other than "MarkingComplete" ends production.
                        If (m_UC.m_CUStatus.strCodeMessage = "MarkingComplete") Then
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If

                End While
            ' Manual mode uses its own dialog, which is given the ProductionMode configuration, in
            ' place of the shared waiting dialog.
            Case SelectionModeEnum.Manual
                Dim frmManualProduction As New frmManualAutomatedProduction(m_ApplicationParameters.ProductionMode, False)
                While frmManualProduction.ShowDialog() = DialogResult.OK
                    ' MarkingFilePath is already a complete path, so it goes straight to
                    ' File.Exists with no folder prefix.
                    strMarkingFileName = frmManualProduction.MarkingFilePath
                    If File.Exists(strMarkingFileName) Then
                        OpenSpecificStartFile(strMarkingFileName)
                    Else
                        MsgBox(strMarkingFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If

                    ' Same fresh-or-resume logic as Inputs, but using the Manual counters and the
                    ' keyProductionManual registry key.
                    If m_ApplicationParameters.ProductionMode.iManualInputedBatchCurrentValue = 0 Then

                        If (FrmBatchMode.ShowDialog = DialogResult.OK) Then
                            m_ApplicationParameters.ProductionMode.iManualInputedBatch = FrmBatchMode.NumberOfMarkings
                            RegEdit.keyProductionManual.SetValue("InputedBatch", FrmBatchMode.NumberOfMarkings)
                            MarkingParameters.Total = FrmBatchMode.NumberOfMarkings
                        Else
                            CloseProductionMarkingFile()
                            Exit Sub
                        End If
                    Else
                        Dim frmResume As New frmResumeProduction(False)
                        frmResume.ShowDialog()
                        Select Case frmResume.ResumeMode
                            Case ResumeProductionEnum.CurrentPosition
                                MarkingParameters.Total = (m_ApplicationParameters.ProductionMode.iManualInputedBatch - m_ApplicationParameters.ProductionMode.iManualInputedBatchCurrentValue)
                            Case ResumeProductionEnum.FirstElement
                                MarkingParameters.Total = m_ApplicationParameters.ProductionMode.iManualInputedBatch
                            Case ResumeProductionEnum.StopProduction
                                CloseProductionMarkingFile()
                                Exit Sub
                        End Select
                    End If
                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        ' Only the file-name part of the full path is shown in the validation box,
                        ' matching what the other modes display.
                        bMarkingOK = ValidationBox(Path.GetFileName(strMarkingFileName), MarkingParameters.Total)
                    Else
                        bMarkingOK = True
                    End If
                    If bMarkingOK Then
                        StandardMarking(SimulationEnum.No, True)
                        CloseProductionMarkingFile()
                        If (m_UC.m_CUStatus.strCodeMessage = "MarkingComplete") Then
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If

                End While
            ' Access mode takes the file name from a row of dtMarkingDataTable. The inner Do loop
            ' lets the operator skip to the next record before a marking starts.
            Case SelectionModeEnum.Access

                ' Marking procedure
                While frmManualReceiving.ShowDialog() = DialogResult.OK
                    ' From here on the branch reads and updates the batch counters and the current
                    ' row through this local variable, and writes them to keyProductionAccess.
                    Dim AccessConfiguration As ProductionModeConfiguration = m_ApplicationParameters.ProductionMode

                    ' The Do loop runs once in the normal case and ends at Exit Do. It repeats
                    ' only when GoToNextRecord uses Continue Do to rebuild the name from the
                    ' following row.
                    Do
                        ' iAccessCurrentRow counts from 1, so row 3 reads Rows(2). The value in
                        ' the mask field column, together with the retrieve-all flag and the first
                        ' and last character settings, is turned into the marking file name by
                        ' GetProductionMarkingFileName.
                        strMarkingFileName = GetProductionMarkingFileName(AccessConfiguration.dtMarkingDataTable.Rows(AccessConfiguration.iAccessCurrentRow - 1).ItemArray(AccessConfiguration.iAccessMaskFieldIndex),
                        AccessConfiguration.bAccessRetrieveAllText, AccessConfiguration.iAccessRetrieveFirstChar,
                        AccessConfiguration.iAccessRetrieveLastChar)

                        GMSFullPath = m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strMarkingFileName

                        If File.Exists(GMSFullPath) Then
                            OpenSpecificStartFile(GMSFullPath)
                        Else
                            MsgBox(GMSFullPath, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If

                        ' A zero current value starts a fresh batch for this record. Otherwise the
                        ' operator picks how to continue the one left in progress.
                        If AccessConfiguration.iAccessInputedBatchCurrentValue = 0 Then

                            If (FrmBatchMode.ShowDialog = DialogResult.OK) Then
                                AccessConfiguration.iAccessInputedBatch = FrmBatchMode.NumberOfMarkings
                                RegEdit.keyProductionAccess.SetValue("InputedBatch", FrmBatchMode.NumberOfMarkings)
                                MarkingParameters.Total = FrmBatchMode.NumberOfMarkings
                            Else
                                CloseProductionMarkingFile()
                                Exit Sub
                            End If

                        Else

                            ' Table-based modes build the resume dialog with True, and their
                            ' Select also handles GoToNextRecord.
                            Dim frmResume As New frmResumeProduction(True)
                            frmResume.ShowDialog()

                            Select Case frmResume.ResumeMode
                                Case ResumeProductionEnum.CurrentPosition
                                    MarkingParameters.Total = AccessConfiguration.iAccessInputedBatch - AccessConfiguration.iAccessInputedBatchCurrentValue
                                Case ResumeProductionEnum.FirstElement
                                    MarkingParameters.Total = AccessConfiguration.iAccessInputedBatch
                                ' GoToNextRecord moves to the next row and clears both the batch
                                ' size and the current value, in memory and in the registry. The
                                ' file opened for the old row is then closed.
                                Case ResumeProductionEnum.GoToNextRecord
                                    AccessConfiguration.iAccessCurrentRow += 1
                                    RegEdit.keyProductionAccess.SetValue("CurrentRow", AccessConfiguration.iAccessCurrentRow)
                                    AccessConfiguration.iAccessInputedBatchCurrentValue = 0
                                    RegEdit.keyProductionAccess.SetValue("InputedBatchCurrentValue", AccessConfiguration.iAccessInputedBatchCurrentValue)
                                    AccessConfiguration.iAccessInputedBatch = 0
                                    RegEdit.keyProductionAccess.SetValue("InputedBatch", AccessConfiguration.iAccessInputedBatch)
                                    CloseProductionMarkingFile()
                                    ' On the next Do pass the name comes from the new row. Because
                                    ' the current value is now zero, that pass goes to the
                                    ' batch-size dialog instead of the resume dialog.
                                    Continue Do
                                Case ResumeProductionEnum.StopProduction
                                    CloseProductionMarkingFile()
                                    Exit Sub
                            End Select

                        End If
                        ' The normal exit from the Do loop once a batch size has been settled. It
                        ' is reached only by the fresh-batch path and by the CurrentPosition and
                        ' FirstElement choices.
                        Exit Do
                    Loop

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        bMarkingOK = ValidationBox(strMarkingFileName, MarkingParameters.Total)
                    Else
                        bMarkingOK = True
                    End If

                    If bMarkingOK Then
                        StandardMarking(SimulationEnum.No, True)
                        CloseProductionMarkingFile()
                        If (m_UC.m_CUStatus.strCodeMessage = "MarkingComplete") Then
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End While


            ' Excel mode mirrors Access step for step, using the Excel row, mask field, retrieve
            ' settings and the keyProductionExcel registry key.
            Case SelectionModeEnum.Excel

                ' Marking procedure
                While frmManualReceiving.ShowDialog() = DialogResult.OK
                    ' As in Access mode, all counter reads and updates in this branch go through
                    ' this local variable.
                    Dim ExcelConfiguration As ProductionModeConfiguration = m_ApplicationParameters.ProductionMode

                    Do
                        ' The row index is 1-based here as well: iExcelCurrentRow of 1 reads the
                        ' first data-table row.
                        strMarkingFileName = GetProductionMarkingFileName(ExcelConfiguration.dtMarkingDataTable.Rows(ExcelConfiguration.iExcelCurrentRow - 1).ItemArray(ExcelConfiguration.iExcelMaskFieldIndex),
                        ExcelConfiguration.bExcelRetrieveAllText, ExcelConfiguration.iExcelRetrieveFirstChar,
                        ExcelConfiguration.iExcelRetrieveLastChar)

                        GMSFullPath = m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strMarkingFileName

                        If File.Exists(GMSFullPath) Then
                            OpenSpecificStartFile(GMSFullPath)
                        Else
                            MsgBox(GMSFullPath, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If

                        If ExcelConfiguration.iExcelInputedBatchCurrentValue = 0 Then

                            If (FrmBatchMode.ShowDialog = DialogResult.OK) Then
                                ExcelConfiguration.iExcelInputedBatch = FrmBatchMode.NumberOfMarkings
                                RegEdit.keyProductionExcel.SetValue("InputedBatch", FrmBatchMode.NumberOfMarkings)
                                MarkingParameters.Total = FrmBatchMode.NumberOfMarkings
                            Else
                                CloseProductionMarkingFile()
                                Exit Sub
                            End If

                        Else

                            ' True matches the Access branch, and GoToNextRecord is handled below.
                            Dim frmResume As New frmResumeProduction(True)
                            frmResume.ShowDialog()

                            Select Case frmResume.ResumeMode
                                Case ResumeProductionEnum.CurrentPosition
                                    MarkingParameters.Total = ExcelConfiguration.iExcelInputedBatch - ExcelConfiguration.iExcelInputedBatchCurrentValue
                                Case ResumeProductionEnum.FirstElement
                                    MarkingParameters.Total = ExcelConfiguration.iExcelInputedBatch
                                ' This advances the Excel row and zeroes both batch counters in
                                ' memory and in keyProductionExcel, then closes the open marking
                                ' file before the name is rebuilt.
                                Case ResumeProductionEnum.GoToNextRecord
                                    ExcelConfiguration.iExcelCurrentRow += 1
                                    RegEdit.keyProductionExcel.SetValue("CurrentRow", ExcelConfiguration.iExcelCurrentRow)
                                    ExcelConfiguration.iExcelInputedBatchCurrentValue = 0
                                    RegEdit.keyProductionExcel.SetValue("InputedBatchCurrentValue", ExcelConfiguration.iExcelInputedBatchCurrentValue)
                                    ExcelConfiguration.iExcelInputedBatch = 0
                                    RegEdit.keyProductionExcel.SetValue("InputedBatch", ExcelConfiguration.iExcelInputedBatch)
                                    CloseProductionMarkingFile()
                                    ' Continue Do stays inside the inner loop, so the next row is
                                    ' read at once without showing the waiting dialog again.
                                    Continue Do
                                Case ResumeProductionEnum.StopProduction
                                    CloseProductionMarkingFile()
                                    Exit Sub
                            End Select

                        End If
                        Exit Do
                    Loop

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        bMarkingOK = ValidationBox(strMarkingFileName, MarkingParameters.Total)
                    Else
                        bMarkingOK = True
                    End If
                    If bMarkingOK Then
                        StandardMarking(SimulationEnum.No, True)
                        CloseProductionMarkingFile()
                        If (m_UC.m_CUStatus.strCodeMessage = "MarkingComplete") Then
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End While


            ' ASCII mode takes the name from the strASCIIData array, not from the data table.
            Case SelectionModeEnum.ASCII

                ' Marking procedure
                While frmManualReceiving.ShowDialog() = DialogResult.OK
                    Dim ASCIIConfiguration As ProductionModeConfiguration = m_ApplicationParameters.ProductionMode

                    Do
                        ' The name is built from the element of strASCIIData at the mask field
                        ' index, using the ASCII retrieve-all flag and character range.
                        strMarkingFileName = GetProductionMarkingFileName(ASCIIConfiguration.strASCIIData(ASCIIConfiguration.iASCIIMaskFieldIndex),
                        ASCIIConfiguration.bASCIIRetrieveAllText, ASCIIConfiguration.iASCIIRetrieveFirstChar,
                        ASCIIConfiguration.iASCIIRetrieveLastChar)


                        GMSFullPath = m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strMarkingFileName

                        If File.Exists(GMSFullPath) Then
                            OpenSpecificStartFile(GMSFullPath)
                        Else
                            MsgBox(GMSFullPath, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If

                        ' Fresh-or-resume choice for ASCII, using the ASCII counters and the
                        ' keyProductionASCII registry key.
                        If ASCIIConfiguration.iASCIIInputedBatchCurrentValue = 0 Then

                            If (FrmBatchMode.ShowDialog = DialogResult.OK) Then
                                ASCIIConfiguration.iASCIIInputedBatch = FrmBatchMode.NumberOfMarkings
                                RegEdit.keyProductionASCII.SetValue("InputedBatch", FrmBatchMode.NumberOfMarkings)
                                MarkingParameters.Total = FrmBatchMode.NumberOfMarkings
                            Else
                                CloseProductionMarkingFile()
                                Exit Sub
                            End If

                        Else

                            Dim frmResume As New frmResumeProduction(True)
                            frmResume.ShowDialog()

                            Select Case frmResume.ResumeMode
                                Case ResumeProductionEnum.CurrentPosition
                                    MarkingParameters.Total = ASCIIConfiguration.iASCIIInputedBatch - ASCIIConfiguration.iASCIIInputedBatchCurrentValue
                                Case ResumeProductionEnum.FirstElement
                                    MarkingParameters.Total = ASCIIConfiguration.iASCIIInputedBatch
                                ' GoToNextRecord increments iASCIICurrentRow and zeroes both batch
                                ' counters, in memory and in the registry.
                                Case ResumeProductionEnum.GoToNextRecord
                                    ASCIIConfiguration.iASCIICurrentRow += 1
                                    RegEdit.keyProductionASCII.SetValue("CurrentRow", ASCIIConfiguration.iASCIICurrentRow)
                                    ASCIIConfiguration.iASCIIInputedBatchCurrentValue = 0
                                    RegEdit.keyProductionASCII.SetValue("InputedBatchCurrentValue", ASCIIConfiguration.iASCIIInputedBatchCurrentValue)
                                    ASCIIConfiguration.iASCIIInputedBatch = 0
                                    RegEdit.keyProductionASCII.SetValue("InputedBatch", ASCIIConfiguration.iASCIIInputedBatch)
                                    CloseProductionMarkingFile()
                                    ' Unlike Access and Excel, this uses Continue While. Control
                                    ' goes back to the outer loop, so the waiting dialog is shown
                                    ' again before the name is rebuilt, and no marking runs in
                                    ' between.
                                    Continue While
                                Case ResumeProductionEnum.StopProduction
                                    CloseProductionMarkingFile()
                                    Exit Sub
                            End Select

                        End If
                        Exit Do
                    Loop

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        bMarkingOK = ValidationBox(strMarkingFileName, MarkingParameters.Total)
                    Else
                        bMarkingOK = True
                    End If
                    If bMarkingOK Then
                        StandardMarking(SimulationEnum.No, True)
                        CloseProductionMarkingFile()
                        If (m_UC.m_CUStatus.strCodeMessage = "MarkingComplete") Then
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End While


            ' Barcode mode builds the name from the scanned value, with no record to step through,
            ' so there is no inner Do loop.
            Case SelectionModeEnum.Barcode

                ' Marking procedure
                While frmManualReceiving.ShowDialog() = DialogResult.OK
                    Dim BarcodeConfiguration As ProductionModeConfiguration = m_ApplicationParameters.ProductionMode

                    ' The Barcode property of the waiting dialog is passed through the barcode
                    ' retrieve settings to produce the file name.
                    strMarkingFileName = GetProductionMarkingFileName(frmManualReceiving.Barcode,
                    BarcodeConfiguration.bBarcodeRetrieveAllText, BarcodeConfiguration.iBarcodeRetrieveFirstChar,
                    BarcodeConfiguration.iBarcodeRetrieveLastChar)


                    GMSFullPath = m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strMarkingFileName

                    If File.Exists(GMSFullPath) Then
                        OpenSpecificStartFile(GMSFullPath)
                    Else
                        MsgBox(GMSFullPath, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If

                    ' Fresh-or-resume choice for barcodes, stored under keyProductionBarcode.
                    If BarcodeConfiguration.iBarcodeInputedBatchCurrentValue = 0 Then

                        If (FrmBatchMode.ShowDialog = DialogResult.OK) Then
                            BarcodeConfiguration.iBarcodeInputedBatch = FrmBatchMode.NumberOfMarkings
                            RegEdit.keyProductionBarcode.SetValue("InputedBatch", FrmBatchMode.NumberOfMarkings)
                            MarkingParameters.Total = FrmBatchMode.NumberOfMarkings
                        Else
                            CloseProductionMarkingFile()
                            Exit Sub
                        End If
                    Else
                        ' The resume dialog is built with False, and only three choices are
                        ' handled, as in the Inputs and Manual branches.
                        Dim frmResume As New frmResumeProduction(False)
                        frmResume.ShowDialog()
                        Select Case frmResume.ResumeMode
                            Case ResumeProductionEnum.CurrentPosition
                                MarkingParameters.Total = BarcodeConfiguration.iBarcodeInputedBatch - BarcodeConfiguration.iBarcodeInputedBatchCurrentValue
                            Case ResumeProductionEnum.FirstElement
                                MarkingParameters.Total = BarcodeConfiguration.iBarcodeInputedBatch
                            Case ResumeProductionEnum.StopProduction
                                CloseProductionMarkingFile()
                                Exit Sub
                        End Select
                    End If

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        bMarkingOK = ValidationBox(strMarkingFileName, MarkingParameters.Total)
                    Else
                        bMarkingOK = True
                    End If
                    If bMarkingOK Then
                        StandardMarking(SimulationEnum.No, True)
                        CloseProductionMarkingFile()
                        If (m_UC.m_CUStatus.strCodeMessage = "MarkingComplete") Then
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If

                End While

            ' Folder-scanning mode keeps no batch progress. Each pass asks for a batch size and
            ' never offers to resume.
            Case SelectionModeEnum.FolderScanning

                ' Marking procedure
                While frmManualReceiving.ShowDialog() = DialogResult.OK
                    ' The field holds the name without extension, and ".renrenia" is appended. No
                    ' retrieve settings are applied in this mode.
                    strMarkingFileName = m_ApplicationParameters.ProductionMode.strFolderScanningASCIIData(m_ApplicationParameters.ProductionMode.iFolderASCIIMarkingFileNameFieldIndex) & ".renrenia"

                    ' The name, with its appended extension, is joined to the marking folder in
                    ' the same way as in the other modes.
                    GMSFullPath = m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strMarkingFileName
                    If File.Exists(GMSFullPath) Then
                        OpenSpecificStartFile(GMSFullPath)
                    Else
                        MsgBox(GMSFullPath, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If

                    ' The batch-size dialog is shown every pass. Its count goes only to
                    ' MarkingParameters.Total and is neither stored in the configuration nor
                    ' written to the registry.
                    If FrmBatchMode.ShowDialog = DialogResult.OK Then
                        MarkingParameters.Total = FrmBatchMode.NumberOfMarkings
                    Else
                        CloseProductionMarkingFile()
                        Exit Sub
                    End If

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        bMarkingOK = ValidationBox(strMarkingFileName, MarkingParameters.Total)
                    Else
                        bMarkingOK = True
                    End If
                    ' Same finish as the other modes: run the marking, close the file, and keep
                    ' looping only on a "MarkingComplete" status.
                    If bMarkingOK Then
                        StandardMarking(SimulationEnum.No, True)
                        CloseProductionMarkingFile()
                        If (m_UC.m_CUStatus.strCodeMessage = "MarkingComplete") Then
                        Else
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If

                End While


        End Select

    End Sub
#End Region
#End Region

End Class
