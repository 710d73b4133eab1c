' Applies a chosen interface language to the main control and keeps a status-bar indicator in step
' with the demo mode. SetInterfaceLanguage first sets the thread UI culture in one of three ways:
' from an explicit code, from the current formatting culture, or from the connected machine's
' language list. Only an explicit code is converted by GetCultureLCID and written to the registry.
' Every call then forces period/comma number separators, reloads menu and toolbar texts through
' Globalizer, and refreshes shortcuts, the configuration control, the about page and the open
' marking-file tabs. The dongle timer compares DemoMode with the previous tick's value in
' bDemoMode and calls MenuAccess only when the mode has changed.
Imports System.Exception
Imports System.Globalization
Imports CommonStructure
Imports CommonStructure.PO3
Imports Database
Imports Communication
Imports LameGrid
Imports System.Threading
Imports TF_UserControls
Imports Microsoft.Win32
Imports UCConfiguration.PO3Configuration
Imports BlocksUC5G

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Converts a language code to the integer stored in m_ApplicationParameters.Language and in
    ''' the registry, matching the whole string. Any code not listed, including an empty string,
    ''' falls to Case Else and gets the same value as "en". For example, "de" returns &amp;H407,
    ''' which is 1031 in decimal.
    ''' </summary>
    Private Function GetCultureLCID(ByVal strLanguage As String) As Integer
        Select Case strLanguage
            Case "fr"
                Return (&H40C)
            Case "en"
                Return (&H809)
            Case "en"
                Return (&H409)
            Case "it"
                Return (&H410)
            Case "es"
                Return (&HC0A)
            Case "de"
                Return (&H407)
            Case "da"
                Return (&H406)
            Case "fi"
                Return (&H40B)
            Case "ja"
                Return (&H411)
            Case "ko"
                Return (&H412)
            Case "ru"
                Return (&H419)
            Case "pl"
                Return (&H415)
            Case "cs"
                Return (&H405)
            ' Region-qualified codes such as "zh-CN", "pt-BR" and "nl-NL" match only in that full
            ' form, so "zh" alone returns the Case Else value.
            Case "zh-CN"
                Return (&H804)
            Case "hun"
                Return (&H40E)
            Case "ro"
                Return (&H418)
            Case "sv"
                Return (&H41D)
            Case "pt-BR"
                Return (&H416)
            Case "tr"
                Return (&H41F)
            Case "nl-NL"
                Return (&H413)
            Case Else
                Return (&H809)
        End Select
    End Function

    ''' <summary>Applique la langue choisie pour tout le logiciel</summary>
    ''' <param name="strLanguage">Code de la langue</param>
    Public Sub SetInterfaceLanguage(Optional ByVal strLanguage As String = "")
        ' "NoChange" skips choosing and saving a culture, but the separators and every text below
        ' are still reapplied in whatever UI culture is already active.
        If strLanguage <> "NoChange" Then
            ' The empty default picks the culture from the machine generation and writes nothing
            ' to the registry. A generation not listed here leaves the UI culture as it was.
            If strLanguage = "" Then
                Select Case m_UC.m_Machine.CUGeneration
                    Case CUGeneration.UC4G, CUGeneration.UC200, CUGeneration.UC201
                        ' The UI culture is built from the LCID of the formatting culture, with
                        ' user overrides enabled by the True argument.
                        Thread.CurrentThread.CurrentUICulture = New CultureInfo(Thread.CurrentThread.CurrentCulture.LCID, True) 'Suite à revoir
                    Case CUGeneration.UC5G
                        ' The machine language list is indexed by ActualUC4GLanguageIndex, so that
                        ' index must be within the list. A 5G unit, virtual or connected, reads no
                        ' language list and keeps the UI culture, as other generations do.
                        If m_UC.m_Machine.Languages IsNot Nothing Then Thread.CurrentThread.CurrentUICulture = New CultureInfo(GetCulture(m_UC.m_Machine.Languages(m_UC.m_Machine.ActualUC4GLanguageIndex)))
                End Select
            Else
                ' The CultureInfo constructor throws for a name it does not recognise, so an
                ' invalid code stops the method before anything is stored.
                Thread.CurrentThread.CurrentUICulture = New CultureInfo(strLanguage)
                ' A valid name that GetCultureLCID does not list is saved as the "en" value, so
                ' the saved setting can differ from the UI culture just applied.
                m_ApplicationParameters.Language = GetCultureLCID(strLanguage)
                RegEdit.keyConfiguration.SetValue("Language", m_ApplicationParameters.Language)  'machine d'état
            End If
        End If
        ' These separators change only CurrentCulture, which controls formatting, not
        ' CurrentUICulture, which controls texts. They are set on every call, so numbers use a
        ' period decimal whatever language is chosen.
        Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
        Thread.CurrentThread.CurrentCulture.NumberFormat.PercentDecimalSeparator = "."
        Thread.CurrentThread.CurrentCulture.NumberFormat.PercentGroupSeparator = ","
        Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
        Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","

        ' Runs after the UI culture is set so that it resolves strings for the new language. Each
        ' Text assigned below replaces whatever Globalize put on that item.
        Globalizer.Globalize(Me)

        mnuFile.Text = Globalizer.GetString("mnuFile")
        mnuNew.Text = Globalizer.GetString("mnuNew")
        mnuOpen.Text = Globalizer.GetString("mnuOpen")
        ' Resource keys do not always equal control names: here the key is "mnuRecentlyOpen".
        ' Other keys below include "F3", "F12", "gbPreview" and a key qualified by a form name.
        mnuRecentlyOpened.Text = Globalizer.GetString("mnuRecentlyOpen")
        mnuSave.Text = Globalizer.GetString("mnuSave")
        mnuSaveAs.Text = Globalizer.GetString("mnuSaveAs")
        mnuClose.Text = Globalizer.GetString("mnuClose")
        mnuCloseAll.Text = Globalizer.GetString("mnuCloseAll")
        mnuQuit.Text = Globalizer.GetString("mnuQuit")

        mnuMarking.Text = Globalizer.GetString("mnuMarking")
        mnuStandard.Text = Globalizer.GetString("mnuStandard")
        mnuMarkOnce.Text = Globalizer.GetString("mnuStandardOne")
        mnuMarkNTimes.Text = Globalizer.GetString("mnuStandardN")
        mnuMarkInfinite.Text = Globalizer.GetString("mnuStandardInfinite")
        mnuIndependent.Text = Globalizer.GetString("mnuIndependent")
        mnuIndependentMarkInfinite.Text = Globalizer.GetString("mnuIndependentInfinite")
        mnuIndependentCancel.Text = Globalizer.GetString("mnuIndependentCancel")
        mnuSimulation.Text = Globalizer.GetString("mnuSimulation")
        ' The "mnuFileSimulation" and "mnuBlockSimulation" keys are reused under three parent
        ' menus, so those submenu pairs always show the same labels.
        mnuSimulateMarkingFile.Text = Globalizer.GetString("mnuFileSimulation")
        mnuSimulateBlock.Text = Globalizer.GetString("mnuBlockSimulation")
        mnuSimulationWithDelay.Text = Globalizer.GetString("mnuSimulationWithDelay")
        mnuSimulationWithDelayFile.Text = Globalizer.GetString("mnuFileSimulation")
        mnuSimulationWithDelayBlock.Text = Globalizer.GetString("mnuBlockSimulation")
        mnuSimplifiedSimulation.Text = Globalizer.GetString("mnuSimplifiedSimulation")
        mnuSimplifiedSimulateFile.Text = Globalizer.GetString("mnuFileSimulation")
        mnuSimplifiedSimulateBlock.Text = Globalizer.GetString("mnuBlockSimulation")
        mnuMarkingDataInput.Text = Globalizer.GetString("mnuMarkingDataInput")

        mnuProduction.Text = Globalizer.GetString("mnuProduction")
        mnuCurrentSelectionMode.Text = Globalizer.GetString("mnuCurrentSelectionMode")
        mnuConfigurationSelectionModes.Text = Globalizer.GetString("mnuConfigurationSelectionModes")
        mnuConfigurationMarkingCycle.Text = Globalizer.GetString("mnuConfigurationMarkingCycle")
        mnuResetConfigurationData.Text = Globalizer.GetString("mnuResetConfigurationData")
        mnuAutomatedProduction.Text = Globalizer.GetString("mnuAutomatedProduction")
        mnuUnitModeProduction.Text = Globalizer.GetString("mnuUnitModeProduction")
        ' Each toolbar item copies the text of its menu item, so the menu item must be assigned
        ' first or the toolbar would keep the previous language.
        tbmUnitProduction.Text = mnuUnitModeProduction.Text
        mnuBatchModeProduction.Text = Globalizer.GetString("mnuBatchModeProduction")
        tbmBatchProduction.Text = mnuBatchModeProduction.Text
        mnuProductionIntegratedBatch.Text = Globalizer.GetString("mnuProductionIntegratedBatch")
        tbmIntegratedBatchProduction.Text = mnuProductionIntegratedBatch.Text
        mnuSelectionIntegratedBatchField.Text = Globalizer.GetString("mnuSelectionIntegratedBatchField")
        mnuSelectionBatchCharacters.Text = Globalizer.GetString("mnuSelectionBatchCharacters")
        mnuCurrentRecordStartTable.Text = Globalizer.GetString("mnuCurrentRecordStartTable")
        mnuSemiAutomatedProduction.Text = Globalizer.GetString("mnuSemiAutomatedProduction")
        mnuProductionPO.Text = Globalizer.GetString("mnuProductionPO")
        tbmPOProduction.Text = mnuProductionPO.Text
        mnuProductionPOEnteredBatch.Text = Globalizer.GetString("mnuProductionPOEnteredBatch")
        tbmPOBatchProduction.Text = mnuProductionPOEnteredBatch.Text
        mnuProductionPOIntegratedBatch.Text = Globalizer.GetString("mnuProductionPOIntegratedBatch")
        tbmPOIntegratedbatchProduction.Text = mnuProductionPOIntegratedBatch.Text
        mnuProductionPODuplicates.Text = Globalizer.GetString("mnuProductionPODuplicates")
        tbmPODuplicatesProduction.Text = mnuProductionPODuplicates.Text
        mnuSelectionPO.Text = Globalizer.GetString("mnuSelectionPO")
        mnuSelectionPOIntegratedBatch.Text = Globalizer.GetString("mnuSelectionPOIntegratedBatch")
        mnuSelectionPODuplicate.Text = Globalizer.GetString("mnuSelectionPODuplicate")
        mnuProductionFreeSelection.Text = Globalizer.GetString("mnuProductionFreeSelection")
        tbmFreeSelectionProduction.Text = mnuProductionFreeSelection.Text
        mnuProductionFreeSelectionEnteredBatch.Text = Globalizer.GetString("mnuProductionFreeSelectionEnteredBatch")
        tbmFreeSelectionBatchProduction.Text = mnuProductionFreeSelectionEnteredBatch.Text
        mnuProductionFreeSelectionIntegratedBatch.Text = Globalizer.GetString("mnuProductionFreeSelectionIntegratedBatch")
        tbmFreeSelectionIntegratedBatchProduction.Text = mnuProductionFreeSelectionIntegratedBatch.Text
        mnuProductionFreeSelectionDuplicates.Text = Globalizer.GetString("mnuProductionFreeSelectionDuplicates")
        tbmFreeSelectionDuplicatesProduction.Text = mnuProductionFreeSelectionDuplicates.Text
        mnuSelectionRecords.Text = Globalizer.GetString("mnuSelectionRecords")
        mnuSelectionFreeSelectionIntegratedBatch.Text = Globalizer.GetString("mnuSelectionFreeSelectionIntegratedBatch")
        mnuSelectionFreeSelectionDuplicate.Text = Globalizer.GetString("mnuSelectionFreeSelectionDuplicate")
        mnuReinitSelection.Text = Globalizer.GetString("mnuReinitSelection")
        mnuProductionMarkingFiles.Text = Globalizer.GetString("mnuProductionMarkingFiles")
        tbmMarkingFileProduction.Text = mnuProductionMarkingFiles.Text
        mnuSelectionMarkingFiles.Text = Globalizer.GetString("mnuSelectionMarkingFiles")
        mnuAutomaticallyReinitSelection.Text = Globalizer.GetString("mnuAutomaticallyReinitSelection")
        mnuProductionConfiguration.Text = Globalizer.GetString("mnuProductionConfiguration")
        mnuSelectionOfTable.Text = Globalizer.GetString("mnuSelectionOfTable")
        mnuStopProductionMode.Text = Globalizer.GetString("mnuStopProductionMode")
        mnuODBCHistory.Text = Globalizer.GetString("mnuODBCHistory")
        mnuProductionModeLogFile.Text = Globalizer.GetString("mnuProductionModeLogFile")
        mnuConfigurationLogFileTypes.Text = Globalizer.GetString("mnuConfigurationLogFileTypes")
        mnuLanguage.Text = Globalizer.GetString("mnuLanguage")

        mnuEdit.Text = Globalizer.GetString("mnuEdit")
        mnuBlock.Text = Globalizer.GetString("mnuBlock")
        mnuBulkModifications.Text = Globalizer.GetString("mnuBulkModifications")
        mnuAddBlock.Text = Globalizer.GetString("mnuAddBlock")
        mnuDeleteBlock.Text = Globalizer.GetString("mnuDeleteBlock")
        mnuRepeatBlock.Text = Globalizer.GetString("mnuRepeatBlock")
        mnuRepeatBlockTop.Text = Globalizer.GetString("mnuRepeatBlockTop")
        mnuInsertBlock.Text = Globalizer.GetString("mnuInsertBlock")
        mnuInsertBlockBottom.Text = Globalizer.GetString("mnuInsertBlockBottom")
        mnuCopyBlock.Text = Globalizer.GetString("mnuBlockCopy")
        mnuCutBlock.Text = Globalizer.GetString("mnuBlockCut")
        mnuPasteBlock.Text = Globalizer.GetString("mnuBlockPaste")
        mnuPasteInsertBlock.Text = Globalizer.GetString("mnuBlockInsertPaste")
        mnuBlockActivation.Text = Globalizer.GetString("mnuBlockActivation")
        ' The keys "F3" and "F12" are used as given; these two items take their labels from those
        ' entries.
        mnuCoordinatesSetting.Text = Globalizer.GetString("F3")
        mnuPause.Text = Globalizer.GetString("mnuPause")
        mnuMarkingFileComment.Text = Globalizer.GetString("mnuFileComments")
        mnuPreview.Text = Globalizer.GetString("gbPreview")
        mnuMarkingFileProperties.Text = Globalizer.GetString("F12")
        mnuOrigin.Text = Globalizer.GetString("OriginReturn")
        mnuXYOrigin.Text = Globalizer.GetString("XYAxis")
        mnuDMCOrigin.Text = Globalizer.GetString("RotaryDevice")
        mnuZAxisOrigin.Text = Globalizer.GetString("ZAxis")

        mnuMachines.Text = Globalizer.GetString("mnuMachines")
        ' This key comes from another form's resource entries rather than a menu key.
        mnuConnections.Text = Globalizer.GetString("frmConnectionWizard.gbConnections.Text")
        mnuVirtualMachine.Text = Globalizer.GetString("mnuVirtualCU")
        mnuConnectionTest.Text = Globalizer.GetString("mnuTestConnection")
        mnuConfiguration.Text = Globalizer.GetString("mnuConfiguration")
        mnuUsers.Text = Globalizer.GetString("mnuUsers")
        mnuLogin.Text = Globalizer.GetString("mnuLoginv2")
        mnuDatabase.Text = Globalizer.GetString("mnuDatabase")
        mnuLog.Text = Globalizer.GetString("mnuMarkingLogFile")
        mnuPreferences.Text = Globalizer.GetString("mnuPreferences")
        mnuAdminPassword.Text = Globalizer.GetString("mnuAdminPassword")
        mnuOperators.Text = Globalizer.GetString("mnuOperatorsList")
        mnuOperatorModeSetting.Text = Globalizer.GetString("mnuOperatorAccess")
        mnuPlugins.Text = Globalizer.GetString("Plugins")
        ' This label is a fixed literal and does not change with the language.
        mnuOldMarkingFileConversion.Text = ".200/.201 => RENRENIA"
        ' IIf evaluates both labels and returns Object; OldT500WVersion decides which one is
        ' shown. At 2.05 the second label is used, and at 2.1 or above the first.
        mnuLogoEditor.Text = IIf(m_ApplicationParameters.OldT500WVersion >= 2.1, "LO3 Converter", "LOGO_Editor")
        mnuPO3Viewer.Text = Globalizer.GetString("mnuPO3Viewer")
        mnuAbout.Text = Globalizer.GetString("mnuAbout")
        mnuSystemInformations.Text = Globalizer.GetString("mnuSystemInformations")

        ' Tooltips are built from the menu texts already set above. Trim removes ampersands only
        ' at the ends, so "&New" becomes "New" while an inner mnemonic such as "Sa&ve" keeps its
        ' ampersand.
        btnNew.ToolTipText = mnuNew.Text.Trim("&"c)
        btnOpen.ToolTipText = mnuOpen.Text.Trim("&"c)
        btnSave.ToolTipText = mnuSave.Text.Trim("&"c)
        btnPreview.ToolTipText = mnuPreview.Text.Trim("&"c)
        btnMarkOnce.ToolTipText = mnuMarkOnce.Text.Trim("&"c)
        btnMarkNTimes.ToolTipText = mnuMarkNTimes.Text.Trim("&"c)
        btnMarkInfinite.ToolTipText = mnuMarkInfinite.Text.Trim("&"c)
        btnProductionOnce.ToolTipText = mnuUnitModeProduction.Text.Trim("&"c)
        btnProductionNTimes.ToolTipText = mnuBatchModeProduction.Text.Trim("&"c)
        btnProductionBatchIntegrated.ToolTipText = mnuProductionIntegratedBatch.Text.Trim("&"c)
        btnMarkingDataInput.ToolTipText = mnuMarkingDataInput.Text.Trim("&"c)
        btnLogin.ToolTipText = mnuLogin.Text.Trim("&"c)
        btnDatabase.ToolTipText = mnuDatabase.Text.Trim("&"c)
        btnLog.ToolTipText = mnuLog.Text.Trim("&"c)
        btnPreferences.ToolTipText = mnuPreferences.Text.Trim("&"c)
        btnConnectionConfig.ToolTipText = mnuConnections.Text.Trim("&"c)
        btnConnectionTest.ToolTipText = mnuConnectionTest.Text.Trim("&"c)
        btnQuit.ToolTipText = mnuQuit.Text.Trim("&"c)

        ' Only this exact SpecName value shows the extra item with a fixed label; the item is not
        ' hidden here for other values.
        If m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
            mnuCycleZodiac.Visible = True
            mnuCycleZodiac.Text = "Ciclo Zodiac"
        End If

        'Raccourci
        MainShortcuts()


        ' The configuration control may not exist yet, so it is relocalized only when present.
        If ParametersConfigurationControl IsNot Nothing Then
            ParametersConfigurationControl.SetInterfaceLanguage()
        End If

        ' The about page is refilled only for a virtual unit with OldT500WVersion above 2.03. The
        ' first control of tab 0 must be a UCAbout, or the cast throws.
        If m_UC.bVirtualCU AndAlso m_ApplicationParameters.OldT500WVersion > 2.03 Then
            CType(DataTabControl.TabPages(0).Controls(0), UCConfiguration.UCAbout).FillInterface()
        End If
        ' The loop starts at 1, so with a single tab page it does not run. Each pass casts the Tag
        ' of tab i to MarkingFile.MarkingFile.
        For i As Integer = 1 To DataTabControl.TabPages.Count - 1
            ' Every tab after the first must hold a MarkingFile in its Tag; an empty Tag would
            ' make this call fail. Each file display is refreshed with argument 0 so it picks up
            ' the new culture.
            CType(DataTabControl.TabPages(i).Tag, MarkingFile.MarkingFile).RefreshFileDisplay(0)
        Next

    End Sub

    ''' <summary>Tick du timer dongle</summary>
    ''' <param name="sender">Object</param>
    ''' <param name="e">Eventargs</param>
    Private Sub tmrDongle_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDongle.Tick
        ' This tick only reflects DemoMode, which is set elsewhere. bDemoMode keeps the value from
        ' the previous tick, so MenuAccess runs on transitions only. For example, with bDemoMode
        ' False and DemoMode True, MenuAccess runs once and bDemoMode becomes True; the next tick
        ' with the same mode skips it.
        If m_ApplicationParameters.DemoMode Then
            'Lecture du dongle infructueuse => DemoMode
            tsslDongle.Image = My.Resources.MainStatusbar.lock
            ' The missing-dongle tooltip is localized through Resources, while the OK tooltip
            ' below is a fixed literal.
            tsslDongle.ToolTipText = Resources.GetString("DongleNotPresent")
            tsslDongle.BackColor = Color.Red
            If m_ApplicationParameters.DemoMode <> bDemoMode Then MenuAccess()
            bDemoMode = True
        Else
            'Lecture du dongle réussie => NONDemoMode
            tsslDongle.Image = My.Resources.MainStatusbar.unlock
            tsslDongle.ToolTipText = "Dongle OK"
            ' Restores the default system background after the red missing-dongle state.
            tsslDongle.BackColor = SystemColors.Control
            If m_ApplicationParameters.DemoMode <> bDemoMode Then MenuAccess()
            bDemoMode = False
        End If

    End Sub

End Class
