' Switches the control's interface language and then rewrites the visible text from translated
' resources. SetInterfaceLanguage picks the thread's UI culture in one of three ways: leave it as
' it is, derive it from the connected machine, or take the code it is given. For a given code it
' also stores the matching number from GetCultureLCID in the application parameters and the
' registry. It then forces dot and comma number separators, translates the menus, toolbar tooltips
' and status labels, and asks child controls and open marking-file tabs to redraw. Tooltips copy
' menu texts, so the menus must be translated first.
Imports NorteDor

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Specifies the windows code of a culture
    ''' </summary>
    ''' <param name="strLanguage">Culture to get</param>
    ''' <returns>Culture windows code</returns>
    ''' <remarks>Created on 06/08/2009 
    ''' Modified on 03/06/2016</remarks>
    Private Function GetCultureLCID(ByVal strLanguage As String) As Integer

        ' Maps a short culture code to the integer that SetInterfaceLanguage stores and writes to
        ' the registry. Most keys are bare language codes, but "zh-CN", "pt-BR" and "nl-NL" need
        ' their region suffix to match. Any other text, including "", gets the same 2057 as "en",
        ' so an unlisted code is stored as English rather than failing.
        Select Case (strLanguage)
            Case "fr"
                Return 1036
            Case "en"
                Return 2057
            Case "it"
                Return 1040
            Case "es"
                Return 3082
            Case "de"
                Return 1031
            Case "da"
                Return 1030
            Case "fi"
                Return 1035
            Case "ja"
                Return 1041
            Case "ko"
                Return 1042
            Case "ru"
                Return 1049
            Case "pl"
                Return 1045
            Case "cs"
                Return 1029
            Case "zh-CN"
                Return 2052
            Case "hun"
                Return 1038
            Case "ro"
                Return 1048
            Case "sv"
                Return 1053
            Case "pt-BR"
                Return 1046
            Case "tr"
                Return 1055
            Case "nl-NL"
                Return 1043
            Case Else
                Return 2057
        End Select

    End Function

    ''' <summary>
    ''' Sets the interface language
    ''' </summary>
    ''' <param name="strLanguage">Culture to get</param>
    ''' <remarks>
    ''' Created on 29/06/2006
    ''' Modified on 06/08/2009 Add a new parameter when add a new language
    ''' Modified on 06/09/2012 Add zh-CN as parameter in GetCultureLCID function
    ''' Modified on 27/03/2013 Get installed language with GetCulture function
    ''' Modified on 19/08/2016 in SetInterfaceLanguage : change the interface tabs languages after changing the language
    ''' </remarks>
    Public Sub SetInterfaceLanguage(Optional ByVal strLanguage As String = "")


        ' "NoChange" leaves the UI culture and the stored language untouched, but the separators
        ' and every translated text below are still reapplied, so it works as a plain refresh.
        If strLanguage <> "NoChange" Then
            ' An empty argument, which is the default, derives the language from the machine. This
            ' path never updates m_ApplicationParameters.Language or the registry.
            If strLanguage = "" Then
                'Get the Iniatialization language of the machine
                Select Case m_UC.m_Machine.CUGeneration
                    ' For these generations the UI culture is rebuilt from the LCID of the
                    ' thread's formatting culture, so the interface follows the regional setting.
                    ' The True argument lets user overrides of that culture apply.
                    Case CommonStructure.CUGeneration.HERMES, CommonStructure.CUGeneration.MT1_0, CommonStructure.CUGeneration.AMG320
                        'MT1.0
                        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentCulture.LCID, True)
                    ' For UC4G the culture comes from the machine's language list, indexed by
                    ' ActualUC4GLanguageIndex and passed through GetCulture. The index must be
                    ' valid for that list.
                    Case CommonStructure.CUGeneration.UC4G
                        'UC4G or VODKA
                        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(GetCulture(m_UC.m_Machine.Languages(m_UC.m_Machine.ActualUC4GLanguageIndex)))
                    ' Any other generation keeps whatever UI culture the thread already had.
                    Case Else
                End Select
            Else
                ' An explicit code is applied first. If CultureInfo rejects the name it throws
                ' before the next two lines run, so neither the stored language nor the registry
                ' changes.
                System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(strLanguage)
                ' The integer comes from GetCultureLCID, not from the CultureInfo just built. A
                ' name CultureInfo accepts but the table does not list is therefore saved as 2057.
                m_ApplicationParameters.Language = GetCultureLCID(strLanguage)
                ' Persists the integer, not the culture name, under the "Language" value of the
                ' configuration key. Only this explicit-language path writes it.
                CommonStructure.RegEdit.keyConfiguration.SetValue("Language", m_ApplicationParameters.Language)
            End If
        End If
        '
        'Set dot as decimal separator
        'Set comma as group separator
        'Set dot as percentage and currency decimal separator
        'Set comma as percentage and currency group separator
        '
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        ' These settings change the formatting culture, not the UI culture. Numbers therefore keep
        ' the same layout whatever the language; for example, 1234.5 formatted with "N1" gives
        ' "1,234.5" even when French is selected.
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.PercentDecimalSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.PercentGroupSeparator = ","
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = ","
        '
        Globalizer.Globalize(Me)


        'mnu File translation 
        mnuFile.Text = Globalizer.GetString("mnuFile")
        ' Globalize runs first, and each menu item is then given its text explicitly by resource
        ' key. Key names do not always match control names, for example mnuRecentlyOpened uses
        ' "mnuRecentlyOpen".
        mnuNew.Text = Globalizer.GetString("mnuNew")
        mnuOpen.Text = Globalizer.GetString("mnuOpen")
        mnuRecentlyOpened.Text = Globalizer.GetString("mnuRecentlyOpen")
        mnuSave.Text = Globalizer.GetString("mnuSave")
        mnuSaveAs.Text = Globalizer.GetString("mnuSaveAs")
        mnuClose.Text = Globalizer.GetString("mnuClose")
        mnuCloseAll.Text = Globalizer.GetString("mnuCloseAll")
        mnuQuit.Text = Globalizer.GetString("mnuQuit")

        'mnu Marking translation
        mnuMarking.Text = Globalizer.GetString("mnuMarking")
        mnuStandard.Text = Globalizer.GetString("mnuStandard")
        mnuMarkOnce.Text = Globalizer.GetString("mnuStandardOne")
        mnuMarkNTimes.Text = Globalizer.GetString("mnuStandardN")
        ' Standard and independent infinite marking use separate keys, "mnuStandardInfinite" and
        ' "mnuIndependentInfinite", so their texts can differ.
        mnuMarkInfinite.Text = Globalizer.GetString("mnuStandardInfinite")
        mnuIndependent.Text = Globalizer.GetString("mnuIndependent")
        mnuIndependentMarkInfinite.Text = Globalizer.GetString("mnuIndependentInfinite")
        mnuIndependentCancel.Text = Globalizer.GetString("mnuIndependentCancel")

        'manage the translations of mnuSimulation and subitems
        mnuSimulation.Text = Globalizer.GetString("mnuSimulation")
        mnuSimulateMarkingFile.Text = Globalizer.GetString("mnuFileSimulation")
        mnuSimulateBlock.Text = Globalizer.GetString("mnuBlockSimulation")

        mnuSimulationWithDelay.Text = Globalizer.GetString("mnuSimulationWithDelay")
        ' The same "mnuFileSimulation" and "mnuBlockSimulation" keys serve the plain, delayed and
        ' simplified simulation submenus, so one translation change affects all three.
        mnuSimulationWithDelayFile.Text = Globalizer.GetString("mnuFileSimulation")
        mnuSimulationWithDelayBlock.Text = Globalizer.GetString("mnuBlockSimulation")

        'manage the translations of mnuSimplifiedSimulation and subitems
        mnuSimplifiedSimulation.Text = Globalizer.GetString("mnuSimplifiedSimulation")
        mnuSimplifiedSimulateFile.Text = Globalizer.GetString("mnuFileSimulation")
        mnuSimplifiedSimulateBlock.Text = Globalizer.GetString("mnuBlockSimulation")


        mnuMarkingDataInput.Text = Globalizer.GetString("mnuMarkingDataInput")

        'mnu Production translation
        mnuProduction.Text = Globalizer.GetString("mnuProduction")
        mnuCurrentSelectionMode.Text = Globalizer.GetString("mnuCurrentSelectionMode")

        'translate the configuration menu items
        mnuConfigurationSelectionModes.Text = Globalizer.GetString("mnuConfigurationSelectionModes")
        mnuConfigurationMarkingCycle.Text = Globalizer.GetString("mnuConfigurationMarkingCycle")
        mnuResetConfigurationData.Text = Globalizer.GetString("mnuResetConfigurationData")



        mnuAutomatedProduction.Text = Globalizer.GetString("mnuAutomatedProduction")

        mnuUnitModeProduction.Text = Globalizer.GetString("mnuUnitModeProduction")
        ' Each production toolbar item copies its menu item's text right after that text is set.
        ' This keeps the pair identical with one lookup, and it depends on the menu line coming
        ' first.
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

        ' Resetting the selection has a single menu entry and no toolbar counterpart, unlike the
        ' production modes above.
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
        'Translate the language menus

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
        ' Some items take function-key or shared keys, such as "F3", "F12" or "gbPreview", instead
        ' of a key named after the menu item.
        mnuCoordinatesSetting.Text = Globalizer.GetString("F3")
        mnuPause.Text = Globalizer.GetString("mnuPause")
        mnuMarkingFileComment.Text = Globalizer.GetString("mnuFileComments")
        mnuPreview.Text = Globalizer.GetString("gbPreview")
        mnuMarkingFileProperties.Text = Globalizer.GetString("F12")
        mnuOrigin.Text = Globalizer.GetString("OriginReturn")
        mnuXYOrigin.Text = Globalizer.GetString("XYAxis")
        mnuDMCOrigin.Text = Globalizer.GetString("RotaryDevice")
        mnuZAxisOrigin.Text = Globalizer.GetString("ZAxis")


        'mnuTechni
        mnuMachines.Text = Globalizer.GetString("mnuMachines")
        ' This key is qualified by form and property, so the connections menu shows the same text
        ' as the connection wizard's group box.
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
        ' This text is fixed and is not translated.
        mnuOldMarkingFileConversion.Text = ".200/.201 => RENRENIA"

        ' The label depends only on OldT500WVersion: 2.1 or above shows "LO3 Converter", and 2.05
        ' shows "LOGO_Editor". Neither text is translated.
        mnuLogoEditor.Text = IIf(m_ApplicationParameters.OldT500WVersion >= 2.1, "LO3 Converter", "LOGO_Editor")
        mnuPO3Viewer.Text = Globalizer.GetString("mnuPO3Viewer")

        mnuAbout.Text = Globalizer.GetString("mnuAbout")
        mnuSystemInformations.Text = Globalizer.GetString("mnuSystemInformations")

        ' Trim removes '&' only at the ends of the string. A mnemonic such as "&New" becomes
        ' "New", but an inner one as in "Sa&ve" stays in the tooltip. The menu texts above must
        ' already be translated for these tooltips to follow the new language.
        btnNew.ToolTipText = mnuNew.Text.Trim("&"c)
        btnOpen.ToolTipText = mnuOpen.Text.Trim("&"c)
        btnSave.ToolTipText = mnuSave.Text.Trim("&"c)
        btnPreview.ToolTipText = mnuPreview.Text.Trim("&"c)
        btnMarkOnce.ToolTipText = mnuMarkOnce.Text.Trim("&"c)
        btnMarkNTimes.ToolTipText = mnuMarkNTimes.Text.Trim("&"c)
        btnMarkInfinite.ToolTipText = mnuMarkInfinite.Text.Trim("&"c)
        ' Production buttons copy their tooltips from the production menu items, whose texts came
        ' from the same keys as the matching toolbar items.
        btnProductionOnce.ToolTipText = mnuUnitModeProduction.Text.Trim("&"c)
        btnProductionNTimes.ToolTipText = mnuBatchModeProduction.Text.Trim("&"c)
        btnProductionBatchIntegrated.ToolTipText = mnuProductionIntegratedBatch.Text.Trim("&"c)
        btnMarkingDataInput.ToolTipText = mnuMarkingDataInput.Text.Trim("&"c)
        btnXYOrigins.ToolTipText = mnuXYOrigin.Text.Trim("&"c)
        btnDMCOrigin.ToolTipText = mnuDMCOrigin.Text.Trim("&"c)
        btnZAxisOrigin.ToolTipText = mnuZAxisOrigin.Text.Trim("&"c)
        btnLogin.ToolTipText = mnuLogin.Text.Trim("&"c)
        btnDatabase.ToolTipText = mnuDatabase.Text.Trim("&"c)
        btnLog.ToolTipText = mnuLog.Text.Trim("&"c)
        btnPreferences.ToolTipText = mnuPreferences.Text.Trim("&"c)
        btnConnectionConfig.ToolTipText = mnuConnections.Text.Trim("&"c)
        btnConnectionTest.ToolTipText = mnuConnectionTest.Text.Trim("&"c)
        btnQuit.ToolTipText = mnuQuit.Text.Trim("&"c)
        ' The shortcuts button has no matching menu item, so it reads its own key directly.
        btnShortcuts.ToolTipText = Globalizer.GetString("LOGOEditor.btnShortcuts")
        ' The status labels join a translated caption with raw values from the connected machine,
        ' for example "<caption> : <head>". The machine values are not translated.
        tsslHead.Text = Globalizer.GetString("lblHead") & " : " & m_UC.m_Machine.Tete
        tsslSerialNumber.Text = Globalizer.GetString("lblSerialNumber") & " : " & m_UC.m_Machine.Serie

        ''''' 24/07/2006 VERSION 1.2 ''''''''''
        If m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
            ' This text is set only when the spec name matches this exact string. It is fixed
            ' Spanish text and is not taken from resources.
            mnuCycleZodiac.Text = "Ciclo Zodiac"
        End If
        ' MainShortcuts runs after all menu texts are final.
        MainShortcuts()
        ' Change parameters configuration button language
        If Not ParametersConfigurationControl Is Nothing Then
            ' The parameters control may not exist yet, so it is translated only when present.
            Call ParametersConfigurationControl.SetInterfaceLanguage()
        End If
        ' The About page is refilled only for a virtual unit whose OldT500WVersion is above 2.03.
        ' The cast assumes the first control on tab 0 is a UCAbout and fails otherwise.
        If (m_UC.bVirtualCU AndAlso m_ApplicationParameters.OldT500WVersion > 2.03) Then
            CType(DataTabControl.TabPages(0).Controls(0), UCConfiguration.UCAbout).FillInterface()
        End If

        ' Refresh Marking Files
        For i As Integer = 1 To DataTabControl.TabPages.Count - 1
            ' Tab 0 is skipped, and every later tab's Tag must hold a MarkingFile or the cast
            ' throws. With only one tab the loop does not run. Each file is redisplayed through
            ' RefreshFileDisplay(0).
            CType(DataTabControl.TabPages(i).Tag, MarkingFile.MarkingFile).RefreshFileDisplay(0)
        Next


    End Sub

End Class
