' Sets the Enabled and Visible state of this control's menus and toolbar buttons from the
' application parameters (administrator mode, demo mode, spec name, management flag), the machine
' state (connected, autonomous, version, axis names) and the selected marking file index. States
' are recomputed on each call rather than tracked, so MenuAccess is meant to be called again
' whenever one of these inputs changes. Several items are only assigned in some branches and keep
' whatever value an earlier call left. Many assignments read a state set a few lines earlier in
' the same call, so their order matters. The method also refreshes the production menu and can
' fire the MIVAZA start-cycle menu click once.
Imports System.IO
Imports System.Math
Imports System.Windows

Imports CommonStructure
Imports MarkingFile
Imports UCTranslation
Imports UsersManagement
Imports ConnectionWizard
Imports Database
Imports Communication
Imports BlocksUC5G
Imports UCTMOr2DM
Imports TFDongle
Imports DMCcom
Imports UCConfiguration
Imports NorteDor
Imports Utilities
Imports ParametersConfiguration
Imports Installation
Imports VirtualCU
Imports Computer
Imports ExternalData
Imports ProductionMode

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl


#Region "Menu access"

    ''' <summary>
    ''' Manage access to menus and buttons
    ''' </summary>
    Public Sub MenuAccess()
        ' Loop variable used only to walk the drop-down items of mnuBlock.
        Dim oLoop As ToolStripItem

        ' The whole menu section runs only when access management is activated; otherwise these
        ' items keep their previous states, while the variant-specific and toolbar sections below
        ' still run.
        If m_ApplicationParameters.AccessParameters.ManagementActivated = True Then
            ' The Tools items are updated only once the control is hosted in a form; the
            ' connection test item is also reassigned at the end of this block, so it is still
            ' updated without a parent form.
            If Not Me.ParentForm Is Nothing Then
                mnuVirtualMachine.Enabled = m_ApplicationParameters.AdminMode

                'Tools
                If m_UC.m_Machine.AutonomousModeActive = True Then
                    ' In autonomous mode the connection test can never be started, whatever the
                    ' user mode.
                    mnuConnectionTest.Enabled = False
                Else
                    ' An administrator can test the connection only while the control is not
                    ' marking.
                    mnuConnectionTest.Enabled = m_ApplicationParameters.AdminMode And Not (m_bCCUMarking)
                End If
                ' Each Tools configuration item needs administrator mode.
                mnuOperatorModeSetting.Enabled = m_ApplicationParameters.AdminMode
                mnuAdminPassword.Enabled = m_ApplicationParameters.AdminMode
                mnuOperators.Enabled = m_ApplicationParameters.AdminMode
                mnuDatabase.Enabled = m_ApplicationParameters.AdminMode
                mnuPreferences.Enabled = m_ApplicationParameters.AdminMode
                mnuLog.Enabled = m_ApplicationParameters.AdminMode

                'No administrator
                mnuV9SerialNumberTellerix.Visible = (Not m_ApplicationParameters.AdminMode) AndAlso (m_ApplicationParameters.SpecName = "TELLERIX")
            End If

            'File
            mnuFile.Enabled = True
            ' Creating a file needs administrator mode, but opening one is always allowed.
            mnuNew.Enabled = m_ApplicationParameters.AdminMode
            mnuOpen.Enabled = True
            ' An iSelectedFile of -1 means no marking file is selected, so saving needs both a
            ' file and administrator mode.
            mnuSave.Enabled = m_ApplicationParameters.AdminMode And (iSelectedFile <> -1)
            mnuSaveAs.Enabled = m_ApplicationParameters.AdminMode And (iSelectedFile <> -1)
            ' Closing is blocked while the selected file is marking, even when a file is selected.
            If (iSelectedFile <> -1) And FileStatus.bMarking = False Then
                mnuClose.Enabled = True 'not in marking
            Else
                ' Reached both when no file is selected and when the selected file is marking.
                mnuClose.Enabled = False
            End If
            ' Close All needs at least two tab pages, for example two open tabs enable it and a
            ' single tab disables it.
            mnuCloseAll.Enabled = (DataTabControl.TabPages.Count > 1)
            ' Autonomous mode is detected either from the CU status message or from the machine
            ' flag; either one is enough to choose this branch.
            If (m_UC.m_CUStatus.strCodeMessage = "AutonomousMode") OrElse (m_UC.m_Machine.AutonomousModeActive = True) Then
                ' In autonomous mode marking depends only on demo mode, not on a selected file or
                ' a connection.
                mnuMarking.Enabled = Not m_ApplicationParameters.DemoMode
                ' The marking and simulation sub-items copy mnuMarking.Enabled, so they must be
                ' set after it.
                mnuMarkOnce.Enabled = mnuMarking.Enabled
                mnuMarkNTimes.Enabled = mnuMarking.Enabled
                mnuMarkInfinite.Enabled = mnuMarking.Enabled
                mnuSimulateBlock.Enabled = mnuMarking.Enabled
                mnuSimulateMarkingFile.Enabled = mnuMarking.Enabled
                mnuSimulationWithDelayBlock.Enabled = mnuMarking.Enabled
                mnuSimulationWithDelayFile.Enabled = mnuMarking.Enabled
                mnuSimplifiedSimulateBlock.Enabled = mnuMarking.Enabled
                mnuSimplifiedSimulateFile.Enabled = mnuMarking.Enabled

                ' This value is overwritten after the management block by the spec name check, so
                ' it does not reach the user.
                mnuBelbefen.Enabled = False

                ' Autonomous mode allows only the independent marking menu, and only its cancel
                ' command, unless demo mode is on.
                mnuStandard.Enabled = False
                mnuIndependent.Enabled = True
                mnuIndependentMarkInfinite.Enabled = False
                mnuIndependentCancel.Enabled = Not m_ApplicationParameters.DemoMode

                ' All simulation modes need the non-autonomous branch.
                mnuSimulation.Enabled = False
                mnuSimulationWithDelay.Enabled = False
                mnuSimplifiedSimulation.Enabled = False

                mnuMarkingDataInput.Enabled = False

                ' Origin moves are disabled in autonomous mode; mnuDMCOrigin and mnuZAxisOrigin
                ' visibility is not updated in this branch.
                mnuOrigin.Enabled = False

            Else
                ' Outside autonomous mode the marking items follow the same demo-mode rule as in
                ' the autonomous branch.
                mnuMarking.Enabled = Not m_ApplicationParameters.DemoMode
                mnuMarkOnce.Enabled = mnuMarking.Enabled
                mnuMarkNTimes.Enabled = mnuMarking.Enabled
                mnuMarkInfinite.Enabled = mnuMarking.Enabled

                mnuSimulateBlock.Enabled = mnuMarking.Enabled
                mnuSimulateMarkingFile.Enabled = mnuMarking.Enabled
                mnuSimulationWithDelayBlock.Enabled = mnuMarking.Enabled
                mnuSimulationWithDelayFile.Enabled = mnuMarking.Enabled
                mnuSimplifiedSimulateBlock.Enabled = mnuMarking.Enabled
                mnuSimplifiedSimulateFile.Enabled = mnuMarking.Enabled

                ' This value is also overwritten later by the spec name check.
                mnuBelbefen.Enabled = (m_UC.m_Machine.Connected) AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode
                ' Standard, independent and simulation modes need a selected file, a connected
                ' machine, no marking in progress and no demo mode.
                mnuStandard.Enabled = (iSelectedFile <> -1) AndAlso (m_UC.m_Machine.Connected) AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode
                mnuIndependent.Enabled = (iSelectedFile <> -1) AndAlso (m_UC.m_Machine.Connected) AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode
                mnuIndependentMarkInfinite.Enabled = (iSelectedFile <> -1) AndAlso (m_UC.m_Machine.Connected) AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode
                ' Cancelling independent marking is offered only in autonomous mode.
                mnuIndependentCancel.Enabled = False

                mnuSimulation.Enabled = (iSelectedFile <> -1) AndAlso (m_UC.m_Machine.Connected) AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode
                mnuSimulationWithDelay.Enabled = (iSelectedFile <> -1) AndAlso (m_UC.m_Machine.Connected) AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode

                mnuSimplifiedSimulation.Enabled = (iSelectedFile <> -1) AndAlso (m_UC.m_Machine.Connected) AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode

                ' Marking data input does not check demo mode here; the toolbar button adds that
                ' check further down.
                mnuMarkingDataInput.Enabled = (m_UC.m_Machine.Connected) AndAlso Not (m_bCCUMarking)

                ' Origin moves need a connected machine that is not marking, but no selected file.
                mnuOrigin.Enabled = (m_UC.m_Machine.Connected) AndAlso Not (m_bCCUMarking)
                ' btnDMCOrigin.Visible is assigned further down in this method, so here it still
                ' holds its value from the previous call.
                mnuDMCOrigin.Visible = (mnuOrigin.Enabled = True) AndAlso (btnDMCOrigin.Visible = True)
                ' Same rule as the DMC origin item, using btnZAxisOrigin.Visible from the previous
                ' call.
                mnuZAxisOrigin.Visible = (mnuOrigin.Enabled = True) AndAlso (btnZAxisOrigin.Visible = True)
            End If
            ' Visibility is set in both branches, whatever the Enabled state chosen above.
            mnuMarkingDataInput.Visible = m_ApplicationParameters.MarkingDataInputAvalaible
            ' Shown only for a machine version above 5; a version of exactly 5 hides it.
            mnuSimplifiedSimulation.Visible = m_UC.m_Machine.iVersion > 5

            ' Block editing needs a selected file, no marking on that file and administrator mode.
            mnuBlock.Enabled = (iSelectedFile <> -1) AndAlso (FileStatus.bMarking = False) AndAlso (m_ApplicationParameters.AdminMode = True)
            ' Each child of the Block menu copies the parent's Enabled state, so new drop-down
            ' items follow it automatically.
            For Each oLoop In mnuBlock.DropDownItems
                oLoop.Enabled = mnuBlock.Enabled
            Next

            ' Bulk modifications use the same rule as the Block menu.
            mnuBulkModifications.Enabled = (iSelectedFile <> -1) AndAlso (FileStatus.bMarking = False) AndAlso (m_ApplicationParameters.AdminMode = True)

            ' The file comment needs administrator mode, but properties only need a selected file.
            mnuMarkingFileComment.Enabled = (iSelectedFile <> -1) AndAlso (m_ApplicationParameters.AdminMode = True)
            mnuMarkingFileProperties.Enabled = (iSelectedFile <> -1)
            ' Preview needs a selected file and is blocked in autonomous mode.
            mnuPreview.Enabled = (iSelectedFile <> -1) AndAlso (Not m_UC.m_Machine.AutonomousModeActive)

            ' For example, SoftwareVersion 2.0 hides RENRENIA and 2.1 shows it.
            mnuRENRENIA.Visible = (m_ApplicationParameters.OldT500WVersion >= 2.1)
            ' Enabled depends only on a selected file, even when the version check above hides the
            ' item.
            mnuRENRENIA.Enabled = (iSelectedFile <> -1)

            ' Path settings need administrator mode.
            mnuDataFilePath.Enabled = m_ApplicationParameters.AdminMode
            mnuLanveroStylePath.Enabled = m_ApplicationParameters.AdminMode

            mnuCurrentSelectionMode.Enabled = m_ApplicationParameters.AdminMode
            ' Selection mode configuration is disabled for the WELVEDEX variant, even for an
            ' administrator.
            mnuConfigurationSelectionModes.Enabled = m_ApplicationParameters.AdminMode AndAlso (m_ApplicationParameters.SpecName <> "WELVEDEX YT605661")
            ' Marking cycle settings and resetting configuration data need administrator mode.
            mnuConfigurationMarkingCycle.Enabled = m_ApplicationParameters.AdminMode
            mnuResetConfigurationData.Enabled = m_ApplicationParameters.AdminMode

            ' Each selection mode item needs administrator mode.
            mnuSelectionIntegratedBatchField.Enabled = m_ApplicationParameters.AdminMode
            mnuSelectionBatchCharacters.Enabled = m_ApplicationParameters.AdminMode
            mnuSelectionPO.Enabled = m_ApplicationParameters.AdminMode
            mnuSelectionPOIntegratedBatch.Enabled = m_ApplicationParameters.AdminMode
            mnuSelectionPODuplicate.Enabled = m_ApplicationParameters.AdminMode
            mnuSelectionRecords.Enabled = m_ApplicationParameters.AdminMode
            mnuSelectionFreeSelectionIntegratedBatch.Enabled = m_ApplicationParameters.AdminMode
            mnuSelectionFreeSelectionDuplicate.Enabled = m_ApplicationParameters.AdminMode
            mnuReinitSelection.Enabled = m_ApplicationParameters.AdminMode
            mnuSelectionMarkingFiles.Enabled = m_ApplicationParameters.AdminMode
            mnuAutomaticallyReinitSelection.Enabled = m_ApplicationParameters.AdminMode
            mnuSelectionOfTable.Enabled = m_ApplicationParameters.AdminMode

            ' Production settings and history need administrator mode.
            mnuProductionConfiguration.Enabled = m_ApplicationParameters.AdminMode
            mnuODBCHistory.Enabled = m_ApplicationParameters.AdminMode

            ' Log file settings need administrator mode.
            mnuProductionModeLogFile.Enabled = m_ApplicationParameters.AdminMode
            mnuConfigurationLogFileTypes.Enabled = m_ApplicationParameters.AdminMode

            ' Connection settings need administrator mode.
            mnuConnections.Enabled = m_ApplicationParameters.AdminMode
            ' Final connection test rule inside the management block: administrator mode, no
            ' marking in progress and no autonomous mode.
            mnuConnectionTest.Enabled = m_ApplicationParameters.AdminMode AndAlso Not (m_bCCUMarking) AndAlso Not m_UC.m_Machine.AutonomousModeActive
        End If

        'Belbefen Application variation
        mnuBelbefen.Visible = (m_ApplicationParameters.SpecName = "YT509170 / YT641978")
        ' This assignment runs on every call, so it decides the final Enabled state of mnuBelbefen
        ' even after the management block set it.
        mnuBelbefen.Enabled = (m_ApplicationParameters.SpecName = "YT509170 / YT641978")

        'SYMERIO Trucks Brazil
        mnuRalnoTiaBrazil.Visible = m_ApplicationParameters.SpecName = "SYMERIO Caminhões Brasil"
        ' The cycle buttons and their separator follow the menu's visibility, so all of them
        ' appear only for this spec name.
        btnRalnoTiaBrazilStartCycle.Visible = mnuRalnoTiaBrazil.Visible
        btnRalnoTiaBrazilStopCycle.Visible = mnuRalnoTiaBrazil.Visible
        SYMERIOSeparator.Visible = mnuRalnoTiaBrazil.Visible

        'OBTANIX variation
        mnuObtanix.Visible = (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173")

        ' Obtanix - Animation begin
        mnuObtanix.Enabled = True
        ' Inside the Obtanix menu only the folder path and password settings need administrator
        ' mode; clearing marking files is always allowed.
        mnuObtanixExchangeFolderPath.Enabled = m_ApplicationParameters.AdminMode
        mnuObtanixScanPassword.Enabled = m_ApplicationParameters.AdminMode
        mnuObtanixClearMarkingFiles.Enabled = True
        ' The exchange-folder scan buttons appear only for the Obtanix variant in operator mode.
        btnStartExchangeFolderScan.Visible = mnuObtanix.Visible AndAlso Not m_ApplicationParameters.AdminMode
        ' The toolbar tooltips are reset to fixed English texts on each call.
        btnStartExchangeFolderScan.ToolTipText = "Start exchange folder scan"
        btnStopExchangeFolderScan.Visible = mnuObtanix.Visible AndAlso Not m_ApplicationParameters.AdminMode
        ' Stop is enabled only while Start is disabled, for example Start enabled gives Stop
        ' disabled; Start's Enabled state is not assigned here, so this keeps the pair opposite.
        btnStopExchangeFolderScan.Enabled = Not btnStartExchangeFolderScan.Enabled
        btnStopExchangeFolderScan.ToolTipText = "Stop exchange folder scan"
        ' The separators follow the same rule as the buttons they sit beside.
        tssObtanix1.Visible = mnuObtanix.Visible AndAlso Not m_ApplicationParameters.AdminMode

        ' The Obtanix simulation buttons appear only in operator mode and need a selected file.
        btnObtanixGlobalSimul.Visible = mnuObtanix.Visible AndAlso Not m_ApplicationParameters.AdminMode
        btnObtanixGlobalSimul.Enabled = (iSelectedFile <> -1)
        btnObtanixGlobalSimul.ToolTipText = "Global simulation"
        ' Same visibility and file rule as the global simulation button.
        btnZalrinoSimplifiedSimul.Visible = mnuObtanix.Visible AndAlso Not m_ApplicationParameters.AdminMode
        btnZalrinoSimplifiedSimul.Enabled = (iSelectedFile <> -1)
        btnZalrinoSimplifiedSimul.ToolTipText = "Simplified simulation"

        ' Closes the group of Obtanix operator buttons.
        tssObtanix2.Visible = mnuObtanix.Visible AndAlso Not m_ApplicationParameters.AdminMode
        ' Obtanix - Animation end
        tssProduction.Visible = mnuProduction.Visible AndAlso ((m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode))) ' Obtanix - Animation
        ' The same rule applies to all the items down to btnConnectionConfig. They are hidden only
        ' when the Obtanix variant runs without administrator mode, and visible for every other
        ' variant.
        ToolStripSeparator3.Visible = (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)) ' Obtanix - Animation
        ' Same Obtanix rule as the separator above.
        ToolStripSeparator4.Visible = (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)) ' Obtanix - Animation
        ToolStripSeparator5.Visible = (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)) ' Obtanix - Animation
        ToolStripSeparator6.Visible = (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)) ' Obtanix - Animation
        ToolStripSeparator7.Visible = (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)) ' Obtanix - Animation
        ToolStripSeparator8.Visible = (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)) ' Obtanix - Animation

        ' Hidden only for the Obtanix spec name when administrator mode is off.
        btnNew.Visible = (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)) ' Obtanix - Animation
        btnSave.Visible = (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)) ' Obtanix - Animation
        ' btnConnectionConfig ends the group of items that follow this rule.
        btnConnectionConfig.Visible = (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)) ' Obtanix - Animation

        mnuWELVEDEX.Visible = (m_ApplicationParameters.SpecName = "WELVEDEX YT605661")
        ' Visible only for this spec name, and enabled only in administrator mode.
        mnuWELVEDEX.Enabled = m_ApplicationParameters.AdminMode

        mnuPriderioCycle.Visible = (m_ApplicationParameters.SpecName = "PRIDERIO ON48805/ON49286")
        ' Starting the cycle needs a connected machine and no demo mode; this is set even when the
        ' menu is hidden.
        mnuPriderioStartCycle.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso (m_UC.m_Machine.Connected)

        'MIVAZA variation
        mnuMivazaSQY.Visible = (m_ApplicationParameters.SpecName = "MIVAZA SQY YT686110")
        ' Same start rule as the Priderio cycle; the MIVAZA auto-launch at the end of this method
        ' reads this Enabled state.
        mnuMivazaDemarrerCycle.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso (m_UC.m_Machine.Connected)
        tsslMivaza.Visible = (m_ApplicationParameters.SpecName = "MIVAZA SQY YT686110")
        ' The tooltip shows the folder path stored in the application parameters, so it stays
        ' current after each call.
        mnuMivazaDossierFichiersPesees.ToolTipText = m_ApplicationParameters.SNECMAYT686110.strDossierFichierPesee

        mnuTeldatix.Visible = (m_ApplicationParameters.SpecName = "TELDATIX ON52095")
        ' Enabled only in administrator mode.
        mnuTeldatix.Enabled = m_ApplicationParameters.AdminMode
        ' Teldatix setup needs both administrator mode and a connected machine.
        mnuSetupTeldatixProcess.Enabled = mnuTeldatix.Enabled AndAlso m_UC.m_Machine.Connected

        ' The production menu is always made visible, so the check below always passes and the
        ' refresh runs on every call.
        mnuProduction.Visible = True

        If mnuProduction.Visible Then
            ' Runs before the toolbar section, which reads the Enabled states of
            ' mnuUnitModeProduction, mnuBatchModeProduction and mnuProductionIntegratedBatch.
            RefreshProductionMenu()
        End If

        'ToolBar
        '-------
        tssProduction.Visible = mnuProduction.Visible AndAlso ((m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173") OrElse ((m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)))

        ' In the Obtanix branch, btnProductionBatchIntegrated and btnProduction are not assigned,
        ' so they keep their previous visibility.
        If m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" Then ' Obtanix Application variation
            ' For Obtanix the single and batch production buttons are shown only in administrator
            ' mode.
            btnProductionOnce.Visible = m_ApplicationParameters.AdminMode
            btnProductionNTimes.Visible = m_ApplicationParameters.AdminMode
        Else
            ' For other spec names these buttons follow the production menu, and the
            ' integrated-batch and generic production buttons are hidden.
            btnProductionOnce.Visible = mnuProduction.Visible
            btnProductionNTimes.Visible = mnuProduction.Visible
            btnProductionBatchIntegrated.Visible = False
            btnProduction.Visible = False
        End If

        ' Toolbar buttons for administration need administrator mode, while login and connection
        ' test stay enabled so any user can reach them.
        btnNew.Enabled = m_ApplicationParameters.AdminMode
        btnLogin.Enabled = True
        btnDatabase.Enabled = m_ApplicationParameters.AdminMode
        btnLog.Enabled = m_ApplicationParameters.AdminMode
        btnPreferences.Enabled = m_ApplicationParameters.AdminMode
        btnConnectionConfig.Enabled = m_ApplicationParameters.AdminMode
        btnConnectionTest.Enabled = True
        ' Moving to the XY origins needs a connected machine.
        btnXYOrigins.Enabled = m_UC.m_Machine.Connected
        ' Shown only when connected and the version is below 1 or at least 3.05, for example 0.5
        ' or 3.05 pass and 3.0 fails, and then only when a DMC name is set.
        If m_UC.m_Machine.Connected AndAlso ((m_UC.m_Machine.iVersion < 1) Or (m_UC.m_Machine.iVersion >= 3.05F)) Then
            If m_UC.m_Machine.DMCName = "" Then
                btnDMCOrigin.Visible = False
            Else
                btnDMCOrigin.Visible = True
            End If
        Else
            ' Not connected, or a version from 1 up to below 3.05, always hides the button.
            btnDMCOrigin.Visible = False
        End If
        ' Enabled follows only the connection, whether or not the button is visible.
        btnDMCOrigin.Enabled = m_UC.m_Machine.Connected
        ' Same version rule as the DMC origin button, using the Z axis name instead.
        If m_UC.m_Machine.Connected AndAlso ((m_UC.m_Machine.iVersion < 1) Or (m_UC.m_Machine.iVersion >= 3.05F)) Then
            If m_UC.m_Machine.AxeZName = "" Then
                btnZAxisOrigin.Visible = False
            Else
                btnZAxisOrigin.Visible = True
            End If
        Else
            btnZAxisOrigin.Visible = False
        End If
        ' Same as the DMC button, Enabled depends only on the connection.
        btnZAxisOrigin.Enabled = m_UC.m_Machine.Connected

        ' The Quit button is shown on every call.
        btnQuit.Visible = True

        ' When ResetDefault is true, the whole toolbar enable block below is skipped and those
        ' buttons keep their previous states.
        With CUProperties
            'line between root and administrator mode
            If .ResetDefault = False Then

                ' The buttons are split on whether a marking file is selected.
                Select Case iSelectedFile
                    ' With no file selected, only the production buttons can be enabled, because
                    ' they do not need an open file.
                    Case -1

                        btnSave.Enabled = False
                        btnPreview.Enabled = False
                        btnMarkOnce.Enabled = False
                        btnMarkNTimes.Enabled = False
                        btnMarkInfinite.Enabled = False
                        ' Each production button copies its menu item's Enabled state, which the
                        ' production menu refresh above runs before, and is blocked in demo mode.
                        btnProductionOnce.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuUnitModeProduction.Enabled
                        btnProductionNTimes.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuBatchModeProduction.Enabled
                        btnProductionBatchIntegrated.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuProductionIntegratedBatch.Enabled
                        ' btnProduction uses the same menu item as the integrated-batch button, so
                        ' the two are always enabled together.
                        btnProduction.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuProductionIntegratedBatch.Enabled
                        ' Marking start and stop are disabled without a file.
                        btnStopMarking.Enabled = False
                        btnStartMarking.Enabled = False
                    ' With a file selected, saving still needs administrator mode, while preview
                    ' is always allowed.
                    Case Else
                        btnSave.Enabled = m_ApplicationParameters.AdminMode
                        btnPreview.Enabled = True
                        ' Marking buttons are blocked only by demo mode once a file is selected.
                        btnMarkOnce.Enabled = Not m_ApplicationParameters.DemoMode
                        btnMarkNTimes.Enabled = Not m_ApplicationParameters.DemoMode
                        btnMarkInfinite.Enabled = Not m_ApplicationParameters.DemoMode
                        btnProductionOnce.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuUnitModeProduction.Enabled
                        btnProductionNTimes.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuBatchModeProduction.Enabled
                        btnProductionBatchIntegrated.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuProductionIntegratedBatch.Enabled
                        btnProduction.Enabled = Not m_ApplicationParameters.DemoMode AndAlso mnuProductionIntegratedBatch.Enabled
                        ' Called only when a file is selected, after the buttons above have been
                        ' set.
                        UpdateToolbar()

                End Select
                ' The SYMERIO buttons mirror their menu items, whose Enabled state is not assigned
                ' in this method.
                btnRalnoTiaBrazilStartCycle.Enabled = mnuLaunchCycleRalnoTiaBrazil.Enabled
                ' The stop button mirrors its menu item in the same way as the start button.
                btnRalnoTiaBrazilStopCycle.Enabled = mnuStopCycleRalnoTiaBrazil.Enabled
            End If
        End With
        ' Adds the demo-mode check that mnuMarkingDataInput does not include.
        btnMarkingDataInput.Enabled = mnuMarkingDataInput.Enabled AndAlso Not m_ApplicationParameters.DemoMode
        ' AndAlso binds tighter than OrElse. The button is therefore hidden only for the Obtanix
        ' variant in operator mode.
        btnMarkingDataInput.Visible = Not (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173") AndAlso (m_ApplicationParameters.AdminMode)

        ' A light toolbar hides these four buttons for every spec name and user mode.
        If m_ApplicationParameters.LightMainToolbar = True Then
            btnDatabase.Visible = False
            btnLog.Visible = False
            btnPreferences.Visible = False
            btnConnectionTest.Visible = False
        Else
            ' For Obtanix these buttons are shown only in administrator mode.
            If m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" Then ' Obtanix - Animation
                btnDatabase.Visible = m_ApplicationParameters.AdminMode
                ' The log button also needs a version above 1.46, for example 1.46 hides it and
                ' 1.47 shows it.
                btnLog.Visible = (m_ApplicationParameters.OldT500WVersion > 1.46) AndAlso m_ApplicationParameters.AdminMode
                btnPreferences.Visible = m_ApplicationParameters.AdminMode
                btnConnectionTest.Visible = m_ApplicationParameters.AdminMode
            Else
                ' Other spec names show these buttons to all users, with the log button still
                ' needing the version check.
                btnDatabase.Visible = True
                btnLog.Visible = (m_ApplicationParameters.OldT500WVersion > 1.46)
                btnPreferences.Visible = True
                btnConnectionTest.Visible = True
            End If
        End If

        ' Auto-launch happens only when the launch flag is set and the start item is enabled; if
        ' the machine is not connected yet, the flag stays set and a later call can launch.
        If (m_ApplicationParameters.SpecName = "MIVAZA SQY YT686110") AndAlso (m_ApplicationParameters.SNECMAYT686110.bLancementT500W) AndAlso (mnuMivazaDemarrerCycle.Enabled) Then
            ' The flag is cleared before the click, so any later call, including one made during
            ' the click handler, does not start the cycle again.
            m_ApplicationParameters.SNECMAYT686110.bLancementT500W = False
            mnuMivazaDemarrerCycle.PerformClick()
        End If

        ' The tablet button appears only for this spec name, and its Enabled state is not set
        ' here.
        btnTablet.Visible = (m_ApplicationParameters.SpecName = "TABW8")

    End Sub

#End Region



End Class
