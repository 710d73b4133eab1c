' Runs an operator-driven production session from a menu click: it clears the production flags,
' then loops once per part in the way set by the configured selection mode. Each pass waits for
' the operator in a dialog and builds a marking file name from the current data source (a table
' row, an ASCII field, a barcode, an inputs form, a manual pick or a scanned folder). It then
' opens that file from the marking files folder, may ask for validation, marks, and closes the
' file. The loop, the validation box and the marking calls all read shared state in
' m_ApplicationParameters.ProductionMode, MarkingParameters and m_UC.m_CUStatus. Most modes stop
' at the first missing file, refusal or marking status other than "MarkingComplete".
#Region "Imports"

Imports System.IO
Imports System.Math
Imports System.Text
Imports System.Management
Imports System.Xml.Serialization

Imports CommonStructure

Imports UCS120
Imports UCFileExplorer
Imports UCTranslation
Imports UCConfiguration
Imports TFDongle

Imports CMCStructure
Imports CMCConversion


Imports ConnectionWizard
Imports NorteDor

Imports ProductionMode

Imports ProbingSecondLevel


#End Region

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl


#Region "Members"

#End Region

#Region "Event_Handlers"


    ''' <summary>
    ''' Starts a production session with loaded configuration
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuUnitModeProduction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                                        Handles mnuUnitModeProduction.Click
        'initialize production flags
        SetProductionFlags(False, False, False)

        ' One waiting dialog is built here and shown again on each loop pass in every mode except
        ' Manual, so a session lasts until the operator cancels it or a failure leaves the loop.
        Dim PFDProduction As frmWaitingData
        PFDProduction = New frmWaitingData(m_ApplicationParameters)
        ' Each part counts as a single marking: Total and Actual are both 1. Total is also what
        ' every ValidationBox call receives.
        MarkingParameters.Total = 1
        MarkingParameters.Actual = 1

        ' Holds the marking file name relative to strMarkingFilesFolder. The Manual mode does not
        ' use it, because it works with a full path.
        Dim produit As String = ""

        Select Case m_ApplicationParameters.ProductionMode.iSelectionMode
            Case SelectionModeEnum.Access
                ' Each OK from the dialog starts one part. Cancel or any other result ends the
                ' loop and, because nothing follows the Select, ends the session.
                While PFDProduction.ShowDialog = Windows.Forms.DialogResult.OK

                    With m_ApplicationParameters.ProductionMode
                        ' The row counter is 1-based, so iAccessCurrentRow = 3 reads Rows(2). The
                        ' cell in column iAccessMaskFieldIndex is turned into a string and passed
                        ' with the retrieve-all flag and the first/last character settings to
                        ' GetProductionMarkingFileName.
                        produit = GetProductionMarkingFileName(CStr(.dtMarkingDataTable.Rows(.iAccessCurrentRow - 1).ItemArray(CInt(.iAccessMaskFieldIndex))),
                                                        .bAccessRetrieveAllText,
                                                        .iAccessRetrieveFirstChar,
                                                        .iAccessRetrieveLastChar)

                        ' The full path is built by joining the folder, a backslash and the name.
                        ' The same string is used for the existence test, for opening and for the
                        ' error message.
                        If IO.File.Exists(.strMarkingFilesFolder & "\" & produit) Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & produit)
                        Else
                            ' A missing file shows its full path and ends the whole session, not
                            ' just this part, because Exit While leaves the loop and nothing runs
                            ' after the Select.
                            MsgBox(.strMarkingFilesFolder & "\" & produit,
                                                MsgBoxStyle.Information,
                                                Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit While
                        End If
                    End With

                    ' Validation is optional. When it is enabled and the operator refuses, the
                    ' session stops before any marking is sent.
                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        If Not ValidationBox(produit, MarkingParameters.Total) Then
                            Exit While
                        End If
                    End If

                    'Start marking
                    StandardMarking(SimulationEnum.No, True)
                    ' The marking file is closed after every marking, whatever the result, and
                    ' before the status is checked.
                    CloseProductionMarkingFile()

                    ' The status code is compared as an exact string. Any other code stops the
                    ' loop, so the next part is never requested after a failed or interrupted
                    ' marking.
                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit While
                    End If
                End While
            Case SelectionModeEnum.Excel

                While PFDProduction.ShowDialog = Windows.Forms.DialogResult.OK

                    With m_ApplicationParameters.ProductionMode
                        ' Same flow as the Access mode, but it uses the Excel row counter (also
                        ' 1-based), the Excel field index and the Excel character range settings.
                        produit = GetProductionMarkingFileName(CStr(.dtMarkingDataTable.Rows(.iExcelCurrentRow - 1).ItemArray(CInt(.iExcelMaskFieldIndex))),
                                                        .bExcelRetrieveAllText,
                                                        .iExcelRetrieveFirstChar,
                                                        .iExcelRetrieveLastChar)

                        If IO.File.Exists(.strMarkingFilesFolder & "\" & produit) Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & produit)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & produit,
                                                MsgBoxStyle.Information,
                                                Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit While
                        End If
                    End With

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        If Not ValidationBox(produit, MarkingParameters.Total) Then
                            Exit While
                        End If
                    End If

                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()

                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit While
                    End If
                End While
            Case SelectionModeEnum.ASCII
                ' Only for this spec name, a configured and existing work folder is required
                ' before the first dialog is shown. Either check fails with a message and leaves
                ' the Sub without marking.
                If m_ApplicationParameters.SpecName = "WELVEDEX YT605661" Then

                    If m_ApplicationParameters.AGCOYT605661.WorkFolderPath = "" Then '(pas de chemin pour le dossier de travail)
                        MsgBox("Le chemin du dossier de travail n'est pas configuré", MsgBoxStyle.Exclamation, "WELVEDEX YT605661")
                        Exit Sub
                    ElseIf Not Directory.Exists(m_ApplicationParameters.AGCOYT605661.WorkFolderPath) Then
                        MsgBox("Le chemin du dossier de travail n'existe pas" & vbNewLine & m_ApplicationParameters.AGCOYT605661.WorkFolderPath, MsgBoxStyle.Exclamation, "WELVEDEX YT605661")
                        Exit Sub
                    End If

                End If

                While PFDProduction.ShowDialog = Windows.Forms.DialogResult.OK

                    With m_ApplicationParameters.ProductionMode
                        ' ASCII mode takes the field from the strASCIIData array at
                        ' iASCIIMaskFieldIndex instead of from a table row.
                        produit = GetProductionMarkingFileName(.strASCIIData(CInt(.iASCIIMaskFieldIndex)),
                                                        .bASCIIRetrieveAllText,
                                                        .iASCIIRetrieveFirstChar,
                                                        .iASCIIRetrieveLastChar)

                        If IO.File.Exists(.strMarkingFilesFolder & "\" & produit) Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & produit)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & produit,
                                                MsgBoxStyle.Information,
                                                Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit While
                        End If
                    End With

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        If Not ValidationBox(produit, MarkingParameters.Total) Then
                            Exit While
                        End If
                    End If

                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()

                    ' In this mode two specific status codes get an extra critical message before
                    ' the loop exits. Any other failing code exits without a message.
                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then

                        If m_UC.m_CUStatus.strCodeMessage = "ResetOpened" Then
                            MsgBox("Défaut plaques", MsgBoxStyle.Critical, "WELVEDEX YT605661")
                        End If

                        If m_UC.m_CUStatus.strCodeMessage = "PFDStop" Then
                            MsgBox("Machine en STOP. Passer en mode AUTO", MsgBoxStyle.Critical, "WELVEDEX YT605661")
                        End If

                        Exit While
                    End If

                    'Si le marquage est OK
                    If m_ApplicationParameters.SpecName = "WELVEDEX YT605661" Then
                        ' After a successful marking for this spec, the operator confirms the
                        ' result. Yes deletes the ASCII data file at strASCIIFilePath and sets
                        ' GravageCorrect to True. No keeps the file and sets it to False. Either
                        ' way the loop goes on to the next dialog.
                        If MsgBox("Le gravage s'est-il correctement effectué ?", MsgBoxStyle.YesNo, "Marquage terminé") = MsgBoxResult.Yes Then
                            File.Delete(m_ApplicationParameters.ProductionMode.strASCIIFilePath)
                            m_ApplicationParameters.AGCOYT605661.GravageCorrect = True
                        Else
                            m_ApplicationParameters.AGCOYT605661.GravageCorrect = False
                        End If
                    End If

                End While
            Case SelectionModeEnum.Barcode
                While PFDProduction.ShowDialog = Windows.Forms.DialogResult.OK
                    With m_ApplicationParameters.ProductionMode
                        ' The source text is the Barcode property read from the waiting dialog
                        ' after it closes with OK. It then goes through the same character range
                        ' extraction as the other modes.
                        produit = GetProductionMarkingFileName(PFDProduction.Barcode,
                                                        .bBarcodeRetrieveAllText,
                                                        .iBarcodeRetrieveFirstChar,
                                                        .iBarcodeRetrieveLastChar)

                        If IO.File.Exists(.strMarkingFilesFolder & "\" & produit) Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & produit)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & produit,
                                                MsgBoxStyle.Information,
                                                Globalizer.GetString("MarkingFileDoesNotExist"))
                            Exit While
                        End If
                    End With

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        If Not ValidationBox(produit, MarkingParameters.Total) Then
                            Exit While
                        End If

                    End If

                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()

                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit While
                    End If
                End While


            Case SelectionModeEnum.Inputs
                ' The dialog is given the m_UC reference before it is first shown. Its MarkingFile
                ' property is then used as the file name directly, without
                ' GetProductionMarkingFileName.
                PFDProduction.UC = Me.m_UC

                While PFDProduction.ShowDialog = Windows.Forms.DialogResult.OK
                    produit = PFDProduction.MarkingFile

                    If File.Exists(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & produit) Then
                        OpenSpecificStartFile(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & produit)
                    Else
                        MsgBox(m_ApplicationParameters.ProductionMode.strMarkingFilesFolder & "\" & produit,
                                              MsgBoxStyle.Information,
                                              Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit While
                    End If

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        If Not ValidationBox(produit, MarkingParameters.Total) Then
                            Exit While
                        End If
                    End If

                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()

                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit While
                    End If
                End While
                Exit Select

            Case SelectionModeEnum.Manual
                ' Production file selection
                Dim MAP As frmManualAutomatedProduction
                ' Manual mode replaces the waiting dialog with a selection form built on the same
                ' ProductionMode settings. That form returns a full path in MarkingFilePath, so
                ' strMarkingFilesFolder is not prepended.
                MAP = New frmManualAutomatedProduction(m_ApplicationParameters.ProductionMode, False)

                While MAP.ShowDialog = Windows.Forms.DialogResult.OK

                    If File.Exists(MAP.MarkingFilePath) Then
                        OpenSpecificStartFile(MAP.MarkingFilePath)
                    Else
                        MsgBox(MAP.MarkingFilePath,
                            MsgBoxStyle.Information,
                            Globalizer.GetString("MarkingFileDoesNotExist"))
                        Exit While
                    End If

                    ' Marking File validation
                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction Then
                        ' Validation receives only the file name part of the chosen path. For
                        ' example, a path ending in \Parts\A1.txt shows "A1.txt", which matches
                        ' the relative names shown in the other modes.
                        If Not ValidationBox(Path.GetFileName(MAP.MarkingFilePath), MarkingParameters.Total) Then
                            Exit While
                        End If
                    End If

                    ' Marquage
                    StandardMarking(SimulationEnum.No, True)
                    CloseProductionMarkingFile()

                    If m_UC.m_CUStatus.strCodeMessage <> "MarkingComplete" Then
                        Exit While
                    End If
                End While
            Case SelectionModeEnum.FolderScanning

                ' The scanned folder must exist before the loop starts. Otherwise its path is
                ' shown and the Sub exits without opening the waiting dialog.
                If Not System.IO.Directory.Exists(m_ApplicationParameters.ProductionMode.strFolderPath) Then
                    MsgBox(m_ApplicationParameters.ProductionMode.strFolderPath, MsgBoxStyle.Exclamation, Globalizer.GetString("WorkingFolderPathDoesNotExist"))
                    Exit Sub
                End If

                While PFDProduction.ShowDialog = Windows.Forms.DialogResult.OK

                    With m_ApplicationParameters.ProductionMode
                        ' The marking file name is the selected field value with ".renrenia" appended.
                        ' For example, the value P100 gives P100.renrenia.
                        produit = .strFolderScanningASCIIData(.iFolderASCIIMarkingFileNameFieldIndex) & ".renrenia"

                        If File.Exists(.strMarkingFilesFolder & "\" & produit) Then
                            OpenSpecificStartFile(.strMarkingFilesFolder & "\" & produit)
                        Else
                            MsgBox(.strMarkingFilesFolder & "\" & produit,
                                                MsgBoxStyle.Information,
                                                Globalizer.GetString("MarkingFileDoesNotExist"))
                            ' In this mode a missing file or a refused validation leaves the Sub
                            ' directly with Exit Sub instead of Exit While. Since nothing follows
                            ' the Select, the effect is the same.
                            Exit Sub
                        End If

                    End With

                    If m_ApplicationParameters.ProductionMode.bDisplayValidationBoxInAutomatedProduction = True Then
                        If ValidationBox(produit, MarkingParameters.Total) = False Then Exit Sub
                    End If

                    StandardMarking(SimulationEnum.No, True)
                    ' This loop has no status check after marking, so it keeps showing the waiting
                    ' dialog after every marking result until the operator cancels it.
                    CloseProductionMarkingFile()
                End While

        End Select
    End Sub



#End Region

End Class

#Region "StructParameters"


#End Region
