' Runs batch production from a menu click. For each item the user confirms, it works out a marking
' file name from the selected data source, opens that file, decides how many markings to make,
' optionally asks for validation, marks, and closes the file. The value of
' ProductionMode.iSelectionMode picks one of seven loops (Access, Excel, ASCII, Barcode, Inputs,
' Manual, FolderScanning) that share this shape. Per-source counters in ProductionMode choose
' between a fresh batch dialog and a resume dialog, and those counters are written to per-source
' registry keys. A loop repeats only while its data dialog returns OK and the last marking ended
' with status "MarkingComplete".
Option Strict Off
Option Explicit On

Imports CommonStructure
Imports System.IO
Imports UCTranslation
Imports NorteDor
Imports ProductionMode


Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl


    ''=====================================================
    ''Service Name     : mnuBatchModeProduction_Click
    ''
    ''Description      :Used to realize all the production modes with batch.
    ''=====================================================
    Private Sub mnuBatchModeProduction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBatchModeProduction.Click
        ' Called first, with all three arguments False, before any dialog is shown or any marking
        ' file is opened.
        SetProductionFlags(False, False, False)

        ' The waiting form and the batch form are each created once and reused on every pass of
        ' whichever loop runs. A later ShowDialog call therefore reuses the same instance and its
        ' NumberOfMarkings.
        Dim frmWaitingDataForm As New frmWaitingData(m_ApplicationParameters)
        Dim frmBatchForm As New frmBatch
        Dim frmResumeProductionForm As frmResumeProduction
        Dim MarkingFileName As String
        ' Actual is set to 1 only here, once before any loop starts. This method never resets it
        ' between items.
        MarkingParameters.Actual = 1
        MarkingFileName = ""
        ' Only one case runs per click. When a case's loop ends, whether through Exit While or
        ' because its dialog was not OK, the method returns.
        Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
            Case CommonStructure.SelectionModeEnum.Access
                ' Each pass begins when the waiting form returns OK. Any other result ends the
                ' loop and, with it, the method.
                While frmWaitingDataForm.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
' This label is the jump target for GoToNextRecord, which re-enters here without showing
' the waiting form again.
NextAccessMarking:
                        ' iAccessCurrentRow counts from 1, so the table index is one less. For
                        ' example, CurrentRow 3 reads Rows(2). The cell in column
                        ' iAccessMaskFieldIndex is passed to GetProductionMarkingFileName together
                        ' with the retrieve-all flag and the first and last character settings.
                        MarkingFileName = GetProductionMarkingFileName(CStr(.dtMarkingDataTable.Rows.Item(.iAccessCurrentRow - 1).ItemArray(CInt(.iAccessMaskFieldIndex))), .bAccessRetrieveAllText, .iAccessRetrieveFirstChar, .iAccessRetrieveLastChar)
                        ' The name is joined to strMarkingFilesFolder with a backslash. The file
                        ' is opened only if that full path exists.
                        If File.Exists(.strMarkingFilesFolder & "\" & MarkingFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & MarkingFileName)
                        Else
                            ' A missing file shows the full path and leaves the method entirely.
                            ' The remaining rows are not tried, and no file is open at that point
                            ' that would need closing.
                            MsgBox(.strMarkingFilesFolder & "\" & MarkingFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If

                        ' A current value of 0 means no batch is in progress for this source, so
                        ' the user is asked for a new batch size. A non-zero value means a batch
                        ' is in progress, so the resume dialog is shown instead.
                        If (.iAccessInputedBatchCurrentValue = 0) Then
                            ' Cancelling the batch size closes the file opened just above before
                            ' leaving, so no marking file is left open.
                            If frmBatchForm.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                                'close Marking file
                                CloseProductionMarkingFile()
                                Exit Sub
                            End If
                            ' The requested count becomes the batch size in memory, in the
                            ' registry key for this source, and as the marking total. The
                            ' in-progress counter is not set here.
                            .iAccessInputedBatch = frmBatchForm.NumberOfMarkings
                            RegEdit.keyProductionAccess.SetValue("InputedBatch", frmBatchForm.NumberOfMarkings)
                            MarkingParameters.Total = frmBatchForm.NumberOfMarkings
                        Else
                            ' The row-based sources pass True here and are the only ones that
                            ' handle GoToNextRecord.
                            frmResumeProductionForm = New frmResumeProduction(True)
                            ' The resume dialog's result is read only through its ResumeMode
                            ' property, so how the dialog was closed does not matter.
                            frmResumeProductionForm.ShowDialog()
                            Select Case frmResumeProductionForm.ResumeMode
                                ' Stopping closes the file and leaves the loop. Because nothing
                                ' follows the Select Case, the method then returns.
                                Case ResumeProductionEnum.StopProduction
                                    'close Marking file
                                    CloseProductionMarkingFile()
                                    Exit While
                                Case ResumeProductionEnum.CurrentPosition
                                    ' Resuming at the current position marks only what remains.
                                    ' For example, InputedBatch 50 and InputedBatchCurrentValue 20
                                    ' give a total of 30.
                                    MarkingParameters.Total = .iAccessInputedBatch - .iAccessInputedBatchCurrentValue
                                Case ResumeProductionEnum.FirstElement
                                    ' Starting from the first element marks the whole stored batch
                                    ' size again. The in-progress counter itself is left unchanged
                                    ' here.
                                    MarkingParameters.Total = .iAccessInputedBatch
                                ' The row is advanced and all three counters are zeroed in memory
                                ' and in the registry. This is why the jump back to
                                ' NextAccessMarking meets a current value of 0 and asks for a new
                                ' batch size for the next row.
                                Case ResumeProductionEnum.GoToNextRecord
                                    .iAccessCurrentRow += 1
                                    RegEdit.keyProductionAccess.SetValue("CurrentRow", .iAccessCurrentRow)
                                    .iAccessInputedBatchCurrentValue = 0
                                    RegEdit.keyProductionAccess.SetValue("InputedBatchCurrentValue", .iAccessInputedBatchCurrentValue)
                                    .iAccessInputedBatch = 0
                                    RegEdit.keyProductionAccess.SetValue("InputedBatch", .iAccessInputedBatch)
                                    'close Marking file
                                    CloseProductionMarkingFile()
                                    ' The open file is closed before jumping, because the jump
                                    ' target opens the next row's file.
                                    GoTo NextAccessMarking
                                ' Any other ResumeMode leaves MarkingParameters.Total at whatever
                                ' value it already held, and production continues with that total.
                                Case Else
                            End Select
                        End If

                        ' If validation is enabled and refused, the method returns straight away.
                        ' The marking file opened for this item is not closed on this path.
                        If .bDisplayValidationBoxInAutomatedProduction = True Then
                            If Not ValidationBox(MarkingFileName, MarkingParameters.Total) Then
                                Exit Sub
                            End If
                        End If

                        ' Marking runs with simulation off. The outcome is read afterwards from
                        ' m_UC.m_CUStatus.strCodeMessage, not from a return value.
                        StandardMarking(SimulationEnum.No, True)

                        'close Marking file
                        CloseProductionMarkingFile()
                        ' Only a status of exactly "MarkingComplete" lets the loop show the
                        ' waiting form again for the next item. Any other status ends the method
                        ' with the file already closed.
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                    End With
                End While
            ' The Excel branch repeats the Access flow. It differs only in its fields, its
            ' registry key keyProductionExcel and its jump label.
            Case CommonStructure.SelectionModeEnum.Excel
                While frmWaitingDataForm.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
NextExcelMarking:
                        ' As with Access, the 1-based iExcelCurrentRow is reduced by one to index
                        ' dtMarkingDataTable. The mask column is chosen by iExcelMaskFieldIndex.
                        MarkingFileName = GetProductionMarkingFileName(CStr(.dtMarkingDataTable.Rows.Item(.iExcelCurrentRow - 1).ItemArray(CInt(.iExcelMaskFieldIndex))), .bExcelRetrieveAllText, .iExcelRetrieveFirstChar, .iExcelRetrieveLastChar)
                        If File.Exists(.strMarkingFilesFolder & "\" & MarkingFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & MarkingFileName)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & MarkingFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If

                        ' In-progress detection uses iExcelInputedBatchCurrentValue, and only that
                        ' field decides between the batch dialog and the resume dialog.
                        If (.iExcelInputedBatchCurrentValue = 0) Then
                            If frmBatchForm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                                'close Marking file
                                CloseProductionMarkingFile()
                                Exit Sub
                            End If
                            .iExcelInputedBatch = frmBatchForm.NumberOfMarkings
                            RegEdit.keyProductionExcel.SetValue("InputedBatch", frmBatchForm.NumberOfMarkings)
                            MarkingParameters.Total = frmBatchForm.NumberOfMarkings
                        Else
                            frmResumeProductionForm = New frmResumeProduction(True)
                            frmResumeProductionForm.ShowDialog()
                            Select Case frmResumeProductionForm.ResumeMode
                                Case ResumeProductionEnum.StopProduction
                                    'close Marking file
                                    CloseProductionMarkingFile()
                                    Exit While
                                Case ResumeProductionEnum.CurrentPosition
                                    ' The remaining count is the stored batch size minus the
                                    ' stored progress. For example, 10 and 4 give 6.
                                    MarkingParameters.Total = .iExcelInputedBatch - .iExcelInputedBatchCurrentValue
                                Case ResumeProductionEnum.FirstElement
                                    MarkingParameters.Total = .iExcelInputedBatch
                                Case ResumeProductionEnum.GoToNextRecord
                                    ' The advanced row and the zeroed counters are written to
                                    ' keyProductionExcel before the jump, so the stored values
                                    ' match the in-memory ones.
                                    .iExcelCurrentRow += 1
                                    RegEdit.keyProductionExcel.SetValue("CurrentRow", .iExcelCurrentRow)
                                    .iExcelInputedBatchCurrentValue = 0
                                    RegEdit.keyProductionExcel.SetValue("InputedBatchCurrentValue", .iExcelInputedBatchCurrentValue)
                                    .iExcelInputedBatch = 0
                                    RegEdit.keyProductionExcel.SetValue("InputedBatch", .iExcelInputedBatch)
                                    'close Marking file
                                    CloseProductionMarkingFile()
                                    ' The jump skips the waiting form. The next row is read
                                    ' straight from the same table with the new iExcelCurrentRow.
                                    GoTo NextExcelMarking
                                Case Else
                            End Select
                        End If

                        If .bDisplayValidationBoxInAutomatedProduction = True Then
                            If Not ValidationBox(MarkingFileName, MarkingParameters.Total) Then
                                Exit Sub
                            End If
                        End If

                        ' From here on the Excel branch matches Access: validate, mark, close,
                        ' then continue only on "MarkingComplete".
                        StandardMarking(SimulationEnum.No, True)

                        'close Marking file
                        CloseProductionMarkingFile()
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                    End With
                End While
            ' The ASCII source reads its field from the strASCIIData array rather than from a
            ' table row. This is why its next-record path loops back through the waiting form.
            Case CommonStructure.SelectionModeEnum.ASCII
                While frmWaitingDataForm.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
NextASCIIMarking:
                        ' The field at iASCIIMaskFieldIndex of the current ASCII data gives the
                        ' raw text. The ASCII retrieve settings choose which part of it forms the
                        ' file name.
                        MarkingFileName = GetProductionMarkingFileName(.strASCIIData(CInt(.iASCIIMaskFieldIndex)), .bASCIIRetrieveAllText, .iASCIIRetrieveFirstChar, .iASCIIRetrieveLastChar)
                        If File.Exists(.strMarkingFilesFolder & "\" & MarkingFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & MarkingFileName)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & MarkingFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If

                        ' When iASCIIInputedBatchCurrentValue is 0, a new batch size is requested
                        ' and stored under keyProductionASCII.
                        If (.iASCIIInputedBatchCurrentValue = 0) Then
                            If frmBatchForm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                                'close Marking file
                                CloseProductionMarkingFile()
                                Exit Sub
                            End If
                            .iASCIIInputedBatch = frmBatchForm.NumberOfMarkings
                            RegEdit.keyProductionASCII.SetValue("InputedBatch", frmBatchForm.NumberOfMarkings)
                            MarkingParameters.Total = frmBatchForm.NumberOfMarkings
                        Else
                            frmResumeProductionForm = New frmResumeProduction(True)
                            frmResumeProductionForm.ShowDialog()
                            Select Case frmResumeProductionForm.ResumeMode
                                Case ResumeProductionEnum.StopProduction
                                    'close Marking file
                                    CloseProductionMarkingFile()
                                    Exit While
                                Case ResumeProductionEnum.CurrentPosition
                                    ' This is the same remaining-count rule as the other sources:
                                    ' stored batch size minus stored progress.
                                    MarkingParameters.Total = .iASCIIInputedBatch - .iASCIIInputedBatchCurrentValue
                                Case ResumeProductionEnum.FirstElement
                                    MarkingParameters.Total = .iASCIIInputedBatch
                                ' The row counter is advanced and saved here; the waiting form,
                                ' shown again, reads that row into strASCIIData for the name.
                                Case ResumeProductionEnum.GoToNextRecord
                                    ' Incrementing iASCIICurrentRow and zeroing both batch
                                    ' counters means the next pass will ask for a fresh batch
                                    ' size.
                                    .iASCIICurrentRow += 1
                                    RegEdit.keyProductionASCII.SetValue("CurrentRow", .iASCIICurrentRow)
                                    .iASCIIInputedBatchCurrentValue = 0
                                    RegEdit.keyProductionASCII.SetValue("InputedBatchCurrentValue", .iASCIIInputedBatchCurrentValue)
                                    .iASCIIInputedBatch = 0
                                    RegEdit.keyProductionASCII.SetValue("InputedBatch", .iASCIIInputedBatch)
                                    'close Marking file
                                    CloseProductionMarkingFile()
                                    ' Continue While re-evaluates the loop condition, so the
                                    ' waiting form is shown again. If it is not OK, the loop and
                                    ' the method end.
                                    Continue While
                                Case Else
                            End Select
                        End If

                        If .bDisplayValidationBoxInAutomatedProduction = True Then
                            If Not ValidationBox(MarkingFileName, MarkingParameters.Total) Then
                                Exit Sub
                            End If
                        End If

                        StandardMarking(SimulationEnum.No, True)

                        'close Marking file
                        CloseProductionMarkingFile()
                        ' A status other than "MarkingComplete" after marking ends the method
                        ' rather than showing the waiting form again.
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                    End With
                End While
            ' Barcode production takes its text from the waiting form's Barcode property after
            ' each OK.
            Case CommonStructure.SelectionModeEnum.Barcode
                While frmWaitingDataForm.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        ' The scanned barcode is cut to a file name with the Barcode retrieve
                        ' settings. No row counter is involved.
                        MarkingFileName = GetProductionMarkingFileName(frmWaitingDataForm.Barcode, .bBarcodeRetrieveAllText, .iBarcodeRetrieveFirstChar, .iBarcodeRetrieveLastChar)
                        If File.Exists(.strMarkingFilesFolder & "\" & MarkingFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & MarkingFileName)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & MarkingFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If

                        ' In-progress state is read from iBarcodeInputedBatchCurrentValue, and a
                        ' new batch size is stored under keyProductionBarcode.
                        If (.iBarcodeInputedBatchCurrentValue = 0) Then
                            If frmBatchForm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                                'close Marking file
                                CloseProductionMarkingFile()
                                Exit Sub
                            End If
                            .iBarcodeInputedBatch = frmBatchForm.NumberOfMarkings
                            RegEdit.keyProductionBarcode.SetValue("InputedBatch", frmBatchForm.NumberOfMarkings)
                            MarkingParameters.Total = frmBatchForm.NumberOfMarkings
                        Else
                            ' Built with False; this branch handles no GoToNextRecord
                            ' case.
                            frmResumeProductionForm = New frmResumeProduction(False)
                            ' Only three resume outcomes are handled here. Any other value falls
                            ' through with the total unchanged.
                            frmResumeProductionForm.ShowDialog()
                            Select Case frmResumeProductionForm.ResumeMode
                                Case ResumeProductionEnum.CurrentPosition
                                    ' This is the remaining-count rule for barcodes:
                                    ' iBarcodeInputedBatch minus iBarcodeInputedBatchCurrentValue.
                                    MarkingParameters.Total = .iBarcodeInputedBatch - .iBarcodeInputedBatchCurrentValue
                                Case ResumeProductionEnum.FirstElement
                                    MarkingParameters.Total = .iBarcodeInputedBatch
                                Case ResumeProductionEnum.StopProduction
                                    'close Marking file
                                    CloseProductionMarkingFile()
                                    ' Stopping ends the Barcode loop after the file is closed. The
                                    ' method then returns.
                                    Exit While
                                Case Else
                            End Select
                        End If

                        ' Barcode validation and marking follow the same order as the row-based
                        ' sources.
                        If .bDisplayValidationBoxInAutomatedProduction = True Then
                            If Not ValidationBox(MarkingFileName, MarkingParameters.Total) Then
                                Exit Sub
                            End If
                        End If

                        StandardMarking(SimulationEnum.No, True)

                        'close Marking file
                        CloseProductionMarkingFile()
                        ' The next barcode is waited for only after a complete marking.
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                    End With
                End While
            ' In Inputs mode the waiting form receives m_UC before its first display. It works out
            ' the marking file name itself and exposes it as MarkingFile.
            Case CommonStructure.SelectionModeEnum.Inputs
                With frmWaitingDataForm
                    .UC = m_UC
                End With
                ' Each OK from the waiting form supplies one marking file name through
                ' MarkingFile.
                While frmWaitingDataForm.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        ' The name is used as given, with no retrieve or trimming settings
                        ' applied, and is still joined to strMarkingFilesFolder.
                        MarkingFileName = frmWaitingDataForm.MarkingFile
                        If File.Exists(.strMarkingFilesFolder & "\" & MarkingFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & MarkingFileName)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & MarkingFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If

                        ' In-progress detection uses iInputsInputedBatchCurrentValue, and a new
                        ' batch size is stored under keyProductionInputs.
                        If (.iInputsInputedBatchCurrentValue = 0) Then
                            If frmBatchForm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                                'close Marking file
                                CloseProductionMarkingFile()
                                Exit Sub
                            End If
                            .iInputsInputedBatch = frmBatchForm.NumberOfMarkings
                            RegEdit.keyProductionInputs.SetValue("InputedBatch", frmBatchForm.NumberOfMarkings)
                            MarkingParameters.Total = frmBatchForm.NumberOfMarkings
                        Else
                            ' The resume dialog is built with False, as for barcodes, and its
                            ' outcomes are handled the same way.
                            frmResumeProductionForm = New frmResumeProduction(False)
                            frmResumeProductionForm.ShowDialog()
                            Select Case frmResumeProductionForm.ResumeMode
                                Case ResumeProductionEnum.CurrentPosition
                                    ' For example, a stored batch of 12 with 12 already counted
                                    ' gives a total of 0.
                                    MarkingParameters.Total = .iInputsInputedBatch - .iInputsInputedBatchCurrentValue
                                Case ResumeProductionEnum.FirstElement
                                    MarkingParameters.Total = .iInputsInputedBatch
                                Case ResumeProductionEnum.StopProduction
                                    'close Marking file
                                    CloseProductionMarkingFile()
                                    Exit While
                                Case Else
                            End Select
                        End If
                        ' Validation receives the bare file name, because MarkingFileName holds no
                        ' folder in this mode.
                        If .bDisplayValidationBoxInAutomatedProduction = True Then
                            If Not ValidationBox(MarkingFileName, MarkingParameters.Total) Then
                                Exit Sub
                            End If
                        End If

                        StandardMarking(SimulationEnum.No, True)

                        'close Marking file
                        CloseProductionMarkingFile()
                        ' The next input-driven item is awaited only after "MarkingComplete".
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                    End With
                End While
            ' Manual mode shows its own form instead of the waiting form. That form is built from
            ' ProductionMode with False and returns a full path.
            Case CommonStructure.SelectionModeEnum.Manual
                Dim frmManualAutomatedProductionForm As New frmManualAutomatedProduction(m_ApplicationParameters.ProductionMode, False)
                ' The manual form is created once and shown again on each pass, so each OK selects
                ' one file to mark.
                While frmManualAutomatedProductionForm.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        MarkingFileName = frmManualAutomatedProductionForm.MarkingFilePath
                        ' MarkingFilePath is checked and opened as it is, without
                        ' strMarkingFilesFolder, because it already holds a full path.
                        If File.Exists(MarkingFileName) = True Then
                            OpenSpecificStartFile(MarkingFileName)
                        Else
                            MsgBox(MarkingFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                        ' iManualInputedBatchCurrentValue decides between a new batch and
                        ' resuming, and a new batch size is stored under keyProductionManual.
                        If .iManualInputedBatchCurrentValue = 0 Then
                            If Not frmBatchForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                                'close Marking file
                                CloseProductionMarkingFile()
                                Exit Sub
                            End If
                            .iManualInputedBatch = frmBatchForm.NumberOfMarkings
                            RegEdit.keyProductionManual.SetValue("InputedBatch", frmBatchForm.NumberOfMarkings)
                            MarkingParameters.Total = frmBatchForm.NumberOfMarkings
                        Else
                            frmResumeProductionForm = New frmResumeProduction(False)
                            frmResumeProductionForm.ShowDialog()
                            Select Case frmResumeProductionForm.ResumeMode
                                Case ResumeProductionEnum.CurrentPosition
                                    ' The remaining count is iManualInputedBatch minus
                                    ' iManualInputedBatchCurrentValue, for example 20 minus 5
                                    ' gives 15.
                                    MarkingParameters.Total = .iManualInputedBatch - .iManualInputedBatchCurrentValue
                                Case ResumeProductionEnum.FirstElement
                                    MarkingParameters.Total = .iManualInputedBatch
                                Case ResumeProductionEnum.StopProduction
                                    'close Marking file
                                    CloseProductionMarkingFile()
                                    Exit While
                                Case Else
                            End Select
                        End If
                        If .bDisplayValidationBoxInAutomatedProduction = True Then
                            ' Path.GetFileName strips the folder, so the validation box shows only
                            ' the name, as it does for the folder-based sources.
                            If Not ValidationBox(Path.GetFileName(MarkingFileName), MarkingParameters.Total) Then
                                Exit Sub
                            End If
                        End If

                        StandardMarking(SimulationEnum.No, True)

                        'close Marking file
                        CloseProductionMarkingFile()
                        ' Another manual selection is offered only after a complete marking.
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                    End With
                End While
            ' Folder scanning reads its data from strFolderScanningASCIIData, which is available
            ' after the waiting form returns OK.
            Case CommonStructure.SelectionModeEnum.FolderScanning
                While frmWaitingDataForm.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        ' The file name is a field of the scanned data plus ".renrenia". This mode
                        ' keeps no resume counters and writes nothing to the registry.
                        MarkingFileName = .strFolderScanningASCIIData(.iFolderASCIIMarkingFileNameFieldIndex) & ".renrenia"
                        ' As in the other folder-based modes, the name is joined to
                        ' strMarkingFilesFolder before the existence check.
                        If File.Exists(.strMarkingFilesFolder & "\" & MarkingFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & MarkingFileName)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & MarkingFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If

                        ' There is no in-progress check in this mode, so every item asks for a
                        ' fresh batch size. Cancelling closes the file and leaves the method.
                        If frmBatchForm.ShowDialog <> Windows.Forms.DialogResult.OK Then
                            'close Marking file
                            CloseProductionMarkingFile()
                            Exit Sub
                        End If
                        ' The total is the count just entered. No batch size or progress is kept
                        ' in ProductionMode or written to the registry.
                        MarkingParameters.Total = frmBatchForm.NumberOfMarkings

                        ' A refused validation leaves the method, as in every other branch.
                        If .bDisplayValidationBoxInAutomatedProduction = True Then
                            If Not ValidationBox(MarkingFileName, MarkingParameters.Total) Then
                                Exit Sub
                            End If
                        End If
                        ' Marking runs with simulation off, and the file is closed as soon as it
                        ' returns.
                        StandardMarking(SimulationEnum.No, True)
                        'close Marking file
                        CloseProductionMarkingFile()
                        ' Only "MarkingComplete" lets the loop show the waiting form again for the
                        ' next scanned item.
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                    End With
                End While
        End Select
    End Sub
End Class
