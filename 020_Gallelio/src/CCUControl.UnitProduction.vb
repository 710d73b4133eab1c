' Handles the production-mode menu commands of the control. One group of commands opens settings
' dialogs that edit m_ApplicationParameters.ProductionMode in place. The unit production command
' runs a loop. Each pass gets a source value from the configured selection mode and turns it into
' a marking file name in strMarkingFilesFolder. It then opens that file, may ask for validation,
' marks with StandardMarking and closes the file. The loop ends when a dialog is not confirmed, a
' file is missing, validation is refused or, in most modes, m_UC.m_CUStatus.strCodeMessage is not
' "MarkingComplete" after marking.
Imports UCTranslation
Imports CommonStructure
Imports MarkingFile
Imports NorteDor
Imports System.IO

''' -----------------------------------------------------------------------------
''' <summary>
''' Production mode functions of the module CCUControl.vb
''' </summary>
''' -----------------------------------------------------------------------------
Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

#Region " Application parameters "
#End Region

#Region "Machine data"
#End Region

#Region "Global structure transfered to CCU"
    '//Structure holding the CCU2: return value
#End Region

'///Global object containing all the translations

#End Region


#Region "Production Mode menu Commands Event handler"

    Private Sub mnuConfigurationSelectionModes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConfigurationSelectionModes.Click
        ' A copy is taken before the dialog opens because the dialog receives the live
        ' ProductionMode object and changes it directly. On cancel, this copy is put back in its
        ' place.
        Dim productionConf As ProductionModeConfiguration = m_ApplicationParameters.ProductionMode.ShallowCopy()
        Dim objSelectionMode As ProductionMode.frmSelectionModeConfiguration

        objSelectionMode = New ProductionMode.frmSelectionModeConfiguration(m_ApplicationParameters.ProductionMode, m_UC.m_Machine.Entrees, CType(-1, SelectionModeEnum))
        If objSelectionMode.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The menu is rebuilt only on OK, so it reflects the settings the dialog just changed.
            RefreshProductionMenu()
        Else
            ' Replaces the edited object with the copy, so a cancelled dialog leaves the settings
            ' as they were before it opened.
            m_ApplicationParameters.ProductionMode = productionConf
        End If
    End Sub

    Private Sub mnuResetConfigurationData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuResetConfigurationData.Click
        Dim objResetData As ProductionMode.frmResetProductionData

        ' The reset dialog works on the live ProductionMode object. The menu is refreshed only
        ' when the dialog returns OK.
        objResetData = New ProductionMode.frmResetProductionData(m_ApplicationParameters.ProductionMode)
        If objResetData.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            RefreshProductionMenu()
        End If
    End Sub

    Private Sub mnuProductionModeLogFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuProductionModeLogFile.Click
        Dim prodLogFileParam As ProductionMode.frmProductionLogFile

        ' This dialog receives the whole application parameters rather than only ProductionMode,
        ' and its result is not checked.
        prodLogFileParam = New ProductionMode.frmProductionLogFile(m_ApplicationParameters)
        prodLogFileParam.ShowDialog(Me)
    End Sub

    Private Sub mnuConfigurationLogFileTypes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConfigurationLogFileTypes.Click
        Dim prodConfLogFile As ProductionMode.frmConfigLogFileTypes

        ' Changes made in this dialog go straight to ProductionMode, with no copy to restore on
        ' cancel.
        prodConfLogFile = New ProductionMode.frmConfigLogFileTypes(m_ApplicationParameters.ProductionMode)
        prodConfLogFile.ShowDialog(Me)
    End Sub

    Private Sub mnuConfigurationMarkingCycle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConfigurationMarkingCycle.Click
        Dim prodMarkingCycleConf As ProductionMode.frmMarkingCycleConfiguration

        ' As with the log file types dialog, edits apply to the live ProductionMode object
        ' whatever the dialog result.
        prodMarkingCycleConf = New ProductionMode.frmMarkingCycleConfiguration(m_ApplicationParameters.ProductionMode)
        prodMarkingCycleConf.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the marking file name from a source value. iStart and iEnd are 1-based and inclusive,
    ''' so "AB12345" with iStart 3 and iEnd 5 gives Substring(2, 3) = "123" and returns "123.renrenia".
    ''' Extraction requires 1 &lt;= iStart &lt;= iEnd, or Substring throws.
    ''' </summary>
    Private Function GetProductionMarkingFileName(ByVal strFileName As String, ByVal bAll As Boolean, ByVal iStart As Integer, ByVal iEnd As Integer) As String
        Dim strName As String

        strName = strFileName
        ' An empty value, bAll set, or a value shorter than iEnd is used whole, so an empty value
        ' yields ".renrenia".
        If Not bAll AndAlso strName <> "" AndAlso strName.Length >= iEnd Then
            strName = strName.Substring(iStart - 1, iEnd - iStart + 1)
        End If

        Return strName & ".renrenia"
    End Function

    Private Sub mnuUnitModeProduction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUnitModeProduction.Click
        Dim frmWaitData As ProductionMode.frmWaitingData
        Dim strFileName As String

        ' Called once, before any dialog or file access for the run.
        SetProductionFlags(False, False, False)

        ' This one waiting dialog is reused on every loop pass in all modes except Manual, which
        ' uses its own dialog.
        frmWaitData = New ProductionMode.frmWaitingData(m_ApplicationParameters)
        ' Total and Actual are both set to 1, so each pass marks a single unit. Total is the count
        ' shown by ValidationBox.
        MarkingParameters.Total = 1
        MarkingParameters.Actual = 1

        strFileName = ""
        ' The mode is stored as an Integer and compared to the enum values. A value matching no
        ' case ends the method without doing anything.
        Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
            Case CInt(SelectionModeEnum.Access)
                ' The loop repeats while the operator keeps confirming the waiting dialog, and any
                ' other result ends the run normally.
                While frmWaitData.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        ' iAccessCurrentRow is 1-based, so row 1 reads Rows(0). The field at
                        ' iAccessMaskFieldIndex in that row is the source value for the name.
                        strFileName = GetProductionMarkingFileName(CStr(.dtMarkingDataTable.Rows(.iAccessCurrentRow - 1).ItemArray(CInt(.iAccessMaskFieldIndex))), .bAccessRetrieveAllText, .iAccessRetrieveFirstChar, .iAccessRetrieveLastChar)
                        If File.Exists(.strMarkingFilesFolder & "\" & strFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFileName)
                        Else
                            ' The message shows the full path that was not found. Exit Sub ends
                            ' the whole run, not just this pass.
                            MsgBox(.strMarkingFilesFolder & "\" & strFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                    End With
                    ' With AndAlso, ValidationBox is shown only when the option is on. A False
                    ' answer ends the run before anything is marked.
                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso ValidationBox(strFileName, MarkingParameters.Total) = False Then Exit Sub
                    ' The file is marked for real, not simulated, and is closed before the status
                    ' is read. Any status other than "MarkingComplete" stops the loop.
                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()
                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                End While

            Case CInt(SelectionModeEnum.ASCII)
                ' For this one SpecName, the work folder setting must be filled in and must exist
                ' before the loop starts. Otherwise the run ends with a message.
                If m_ApplicationParameters.SpecName = "WELVEDEX YT605661" Then
                    If m_ApplicationParameters.AGCOYT605661.WorkFolderPath = "" Then
                        MsgBox("Le chemin du dossier de travail n'est pas configuré", MsgBoxStyle.Exclamation, "WELVEDEX YT605661")
                        Exit Sub
                    End If

                    If Directory.Exists(m_ApplicationParameters.AGCOYT605661.WorkFolderPath) = False Then
                        MsgBox("Le chemin du dossier de travail n'existe pas" & Chr(13) & Chr(10) & m_ApplicationParameters.AGCOYT605661.WorkFolderPath, MsgBoxStyle.Exclamation, "WELVEDEX YT605661")
                        Exit Sub
                    End If
                End If

                While frmWaitData.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        ' strASCIIData is indexed by iASCIIMaskFieldIndex as a zero-based array
                        ' index, and the field it selects is the source value for the name.
                        strFileName = GetProductionMarkingFileName(.strASCIIData(CInt(.iASCIIMaskFieldIndex)), .bASCIIRetrieveAllText, .iASCIIRetrieveFirstChar, .iASCIIRetrieveLastChar)
                        If File.Exists(.strMarkingFilesFolder & "\" & strFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFileName)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & strFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                    End With
                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso ValidationBox(strFileName, MarkingParameters.Total) = False Then Exit Sub
                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()
                    ' For this spec, a status other than "MarkingComplete" ends the run. Only
                    ' "ResetOpened" and "PFDStop" get their own message, and any other status ends
                    ' the run silently.
                    If m_ApplicationParameters.SpecName = "WELVEDEX YT605661" AndAlso m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        If m_UC.m_CUStatus.strCodeMessage = "ResetOpened" Then
                            MsgBox("Défaut plaques", MsgBoxStyle.Critical, "WELVEDEX YT605661")
                        End If

                        If m_UC.m_CUStatus.strCodeMessage = "PFDStop" Then
                            MsgBox("Machine en STOP. Passer en mode AUTO", MsgBoxStyle.Critical, "WELVEDEX YT605661")
                        End If

                        Exit Sub
                    End If

                    If m_ApplicationParameters.SpecName = "WELVEDEX YT605661" Then
                        ' The operator confirms whether the engraving succeeded. Yes deletes the
                        ' ASCII data file at strASCIIFilePath and sets GravageCorrect to True. No
                        ' keeps the file and sets GravageCorrect to False. The loop continues
                        ' after either answer.
                        If MsgBox("Le gravage s'est-il correctement effectué ?", MsgBoxStyle.YesNo, "Marquage terminé") = MsgBoxResult.Yes Then
                            File.Delete(m_ApplicationParameters.ProductionMode.strASCIIFilePath)
                            m_ApplicationParameters.AGCOYT605661.GravageCorrect = True
                        Else
                            m_ApplicationParameters.AGCOYT605661.GravageCorrect = False
                        End If
                    Else
                        ' For every other spec, the usual status check applies after each marking.
                        If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                    End If
                End While

            Case CInt(SelectionModeEnum.Excel)
                While frmWaitData.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        ' Works the same way as Access mode, but reads the Excel current row, also
                        ' 1-based, and uses the Excel extraction settings.
                        strFileName = GetProductionMarkingFileName(CStr(.dtMarkingDataTable.Rows(.iExcelCurrentRow - 1).ItemArray(CInt(.iExcelMaskFieldIndex))), .bExcelRetrieveAllText, .iExcelRetrieveFirstChar, .iExcelRetrieveLastChar)
                        If File.Exists(.strMarkingFilesFolder & "\" & strFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFileName)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & strFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                    End With
                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso ValidationBox(strFileName, MarkingParameters.Total) = False Then Exit Sub
                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()
                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                End While

            Case CInt(SelectionModeEnum.BarCode)
                While frmWaitData.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        ' The barcode is read from the waiting dialog after it closes with OK,
                        ' then cut down with the barcode character range.
                        strFileName = GetProductionMarkingFileName(frmWaitData.Barcode, .bBarcodeRetrieveAllText, .iBarcodeRetrieveFirstChar, .iBarcodeRetrieveLastChar)
                        If File.Exists(.strMarkingFilesFolder & "\" & strFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFileName)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & strFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                        ' Unlike the other modes, this validation runs inside the With block, but
                        ' its effect is the same: a refusal ends the run before marking.
                        If .bDisplayValidationBoxInAutomatedProduction AndAlso ValidationBox(strFileName, MarkingParameters.Total) = False Then Exit Sub
                    End With
                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()
                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                End While

            Case CInt(SelectionModeEnum.Inputs)
                ' The waiting dialog needs the machine to read its inputs. The name it returns is
                ' used as is: no extraction and no ".renrenia" is added.
                frmWaitData.UC = m_UC
                While frmWaitData.ShowDialog() = Windows.Forms.DialogResult.OK
                    ' The name comes from the dialog, which read it through m_UC. It is joined to
                    ' the marking files folder like the other names.
                    strFileName = frmWaitData.MarkingFile
                    If File.Exists(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strFileName) = True Then
                        OpenSpecificStartFile(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strFileName)
                    Else
                        MsgBox(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & strFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If
                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso ValidationBox(strFileName, MarkingParameters.Total) = False Then Exit Sub
                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()
                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                End While

            Case CInt(SelectionModeEnum.Manual)
                Dim frmManualProduction As ProductionMode.frmManualAutomatedProduction

                ' Manual mode shows its own dialog, created once with False as its second
                ' argument, and does not use the waiting dialog.
                frmManualProduction = New ProductionMode.frmManualAutomatedProduction(m_ApplicationParameters.ProductionMode, False)
                While frmManualProduction.ShowDialog() = Windows.Forms.DialogResult.OK
                    ' MarkingFilePath is already a full path, so it is not joined to
                    ' strMarkingFilesFolder. ValidationBox gets only the file name part.
                    If File.Exists(frmManualProduction.MarkingFilePath) = True Then
                        OpenSpecificStartFile(frmManualProduction.MarkingFilePath)
                    Else
                        MsgBox(frmManualProduction.MarkingFilePath, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit Sub
                    End If
                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso ValidationBox(Path.GetFileName(frmManualProduction.MarkingFilePath), MarkingParameters.Total) = False Then Exit Sub
                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()
                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then Exit Sub
                End While

            Case CInt(SelectionModeEnum.FolderScanning)
                ' The scanned folder is checked once, before the loop. A missing folder ends the
                ' run with a translated title.
                If Directory.Exists(m_ApplicationParameters.ProductionMode.strFolderPath) = False Then
                    MsgBox(m_ApplicationParameters.ProductionMode.strFolderPath, MsgBoxStyle.Exclamation, Globalizer.GetString("WorkingFolderPathDoesNotExist"))
                    Exit Sub
                End If

                While frmWaitData.ShowDialog() = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        ' The whole field is used, with no character range applied, and ".renrenia" is
                        ' appended.
                        strFileName = .strFolderScanningASCIIData(.iFolderASCIIMarkingFileNameFieldIndex) & ".renrenia"

                        ' The name is looked up in strMarkingFilesFolder, not in the scanned
                        ' folder strFolderPath.
                        If File.Exists(.strMarkingFilesFolder & "\" & strFileName) = True Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & strFileName)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & strFileName, MsgBoxStyle.Information, Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit Sub
                        End If
                    End With
                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction AndAlso ValidationBox(strFileName, MarkingParameters.Total) = False Then Exit Sub
                    ' No status check follows marking in this mode. A failed marking does not stop
                    ' the loop: only a cancelled dialog, a missing file or a refused validation
                    ' ends the run.
                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()
                End While
        End Select
    End Sub

#End Region

End Class
