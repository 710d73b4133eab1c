' Sets which menu items and toolbar buttons of the control are enabled and visible, from the
' application parameters (admin, demo, spec name, operator access), the machine state (connection,
' autonomous mode, firmware version, axis names), whether this connection is master, the selected
' file index and the marking flags. It only reads state and sets properties, apart from the MIVAZA
' cycle launch at the end, which clears a parameter flag and clicks a menu item. Order matters:
' later assignments replace earlier ones for the same item, and toolbar buttons copy the enabled
' state of menu items, so those menu items must already be set when the button line runs.
Option Strict Off
Option Explicit On
Imports System.IO
Imports CommonStructure
Imports Microsoft.Win32

Partial Public Class CCUControl
    Inherits UserControl

    ''' <summary>
    ''' Everything is recomputed from current state on each call, but a few lines read control state
    ''' set elsewhere or by an earlier call (btnDMCOrigin.Visible, btnZAxisOrigin.Visible,
    ''' btnStartExchangeFolderScan.Enabled, the production and SYMERIO menu items). So the result
    ''' can depend on what ran before this call.
    ''' </summary>
    Public Sub MenuAccess()


        ' When management is off, every item in this block keeps whatever state it already had.
        ' The spec, production and toolbar sections after the block still run.
        If m_ApplicationParameters.AccessParameters.ManagementActivated Then

            ' A missing ParentForm skips only this admin menu group. The file, marking and
            ' configuration items below are set either way.
            If Me.ParentForm IsNot Nothing Then 'Added to avoid bug during show dialog event on form just after resume then suspend b4 PO Excel launch 20081202

                mnuVirtualMachine.Enabled = m_ApplicationParameters.AdminMode

                ' In autonomous mode connection testing is always off. Otherwise it needs admin
                ' rights and no CCU marking in progress.
                If m_UC.m_Machine.AutonomousModeActive Then
                    mnuConnectionTest.Enabled = False
                Else
                    ' This value is computed again, with the same condition, at the end of the
                    ' management block, so that later assignment decides the state even when
                    ' ParentForm is Nothing.
                    mnuConnectionTest.Enabled = m_ApplicationParameters.AdminMode And Not (m_bCCUMarking)
                End If
                mnuOperatorModeSetting.Enabled = m_ApplicationParameters.AdminMode
                mnuAdminPassword.Enabled = m_ApplicationParameters.AdminMode
                mnuOperators.Enabled = m_ApplicationParameters.AdminMode
                mnuDatabase.Enabled = m_ApplicationParameters.AdminMode
                mnuPreferences.Enabled = m_ApplicationParameters.AdminMode
                mnuLog.Enabled = m_ApplicationParameters.AdminMode

                ' The TELLERIX serial number entry is shown only to non-admin users.
                mnuV9SerialNumberTellerix.Visible = Not m_ApplicationParameters.AdminMode AndAlso m_ApplicationParameters.SpecName = "TELLERIX"

            End If

            'File menu acces
            mnuFile.Enabled = True
            mnuNew.Enabled = m_ApplicationParameters.AdminMode
            mnuOpen.Enabled = True
            ' Save and Save As need admin rights and a selected file. An iSelectedFile of -1
            ' disables both even for admin.
            mnuSave.Enabled = m_ApplicationParameters.AdminMode And Not (iSelectedFile = -1)
            mnuSaveAs.Enabled = m_ApplicationParameters.AdminMode And Not (iSelectedFile = -1)
            ' Close is refused while the selected file is marking, so an open marking job keeps
            ' its file.
            If Not (iSelectedFile = -1) And Not (FileStatus.bMarking) Then
                mnuClose.Enabled = True
            Else
                mnuClose.Enabled = False
            End If
            ' Close All needs at least two tab pages. For example, 2 pages enable it and 1 page
            ' disables it.
            mnuCloseAll.Enabled = (Me.DataTabControl.TabPages.Count > 1)

            'If in autonomous mode: disable standard marking
            If m_UC.m_CUStatus.strCodeMessage = "AutonomousMode" OrElse _
                m_UC.m_Machine.AutonomousModeActive Then
                ' In autonomous mode the marking and simulation entries depend only on demo mode,
                ' not on the master connection or a selected file.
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

                ' Autonomous mode allows only the independent path, and within it only cancel.
                ' Standard, Belbefen, every simulation submenu, data input and origin are switched
                ' off.
                mnuBelbefen.Enabled = False
                mnuStandard.Enabled = False
                mnuIndependent.Enabled = True
                mnuIndependentMarkInfinite.Enabled = False
                mnuIndependentCancel.Enabled = Not m_ApplicationParameters.DemoMode

                mnuSimulation.Enabled = False
                mnuSimulationWithDelay.Enabled = False
                mnuSimplifiedSimulation.Enabled = False
                mnuMarkingDataInput.Enabled = False
                mnuOrigin.Enabled = False
            Else
                ' Outside autonomous mode, marking also needs this connection to be master. Every
                ' sub-entry below copies the parent's state so they all switch together.
                mnuMarking.Enabled = Not m_ApplicationParameters.DemoMode AndAlso m_UC.bConnectionIsMaster
                mnuMarkOnce.Enabled = mnuMarking.Enabled
                mnuMarkNTimes.Enabled = mnuMarking.Enabled
                mnuMarkInfinite.Enabled = mnuMarking.Enabled
                mnuSimulateBlock.Enabled = mnuMarking.Enabled
                mnuSimulateMarkingFile.Enabled = mnuMarking.Enabled

                mnuSimulationWithDelayBlock.Enabled = mnuMarking.Enabled
                mnuSimulationWithDelayFile.Enabled = mnuMarking.Enabled

                mnuSimplifiedSimulateBlock.Enabled = mnuMarking.Enabled
                mnuSimplifiedSimulateFile.Enabled = mnuMarking.Enabled

                mnuBelbefen.Enabled = m_UC.m_Machine.Connected AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode
                ' Standard, independent and simulation actions need all five conditions together:
                ' a selected file, a connected machine, no CCU marking, no demo mode, and a master
                ' connection. Failing any one of them disables the item.
                mnuStandard.Enabled = iSelectedFile <> -1 AndAlso m_UC.m_Machine.Connected AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode AndAlso m_UC.bConnectionIsMaster
                mnuIndependent.Enabled = iSelectedFile <> -1 AndAlso m_UC.m_Machine.Connected AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode AndAlso m_UC.bConnectionIsMaster
                mnuIndependentMarkInfinite.Enabled = iSelectedFile <> -1 AndAlso m_UC.m_Machine.Connected AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode AndAlso m_UC.bConnectionIsMaster
                mnuIndependentCancel.Enabled = False

                mnuSimulation.Enabled = iSelectedFile <> -1 AndAlso m_UC.m_Machine.Connected AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode AndAlso m_UC.bConnectionIsMaster
                mnuSimulationWithDelay.Enabled = iSelectedFile <> -1 AndAlso m_UC.m_Machine.Connected AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode AndAlso m_UC.bConnectionIsMaster
                mnuSimplifiedSimulation.Enabled = iSelectedFile <> -1 AndAlso m_UC.m_Machine.Connected AndAlso Not (m_bCCUMarking) AndAlso Not m_ApplicationParameters.DemoMode AndAlso m_UC.bConnectionIsMaster
                ' Data input and origin do not check demo mode or file selection. The toolbar data
                ' input button adds the demo check later.
                mnuMarkingDataInput.Enabled = m_UC.m_Machine.Connected AndAlso Not (m_bCCUMarking) AndAlso m_UC.bConnectionIsMaster
                mnuOrigin.Enabled = m_UC.m_Machine.Connected AndAlso Not (m_bCCUMarking) AndAlso m_UC.bConnectionIsMaster
                ' btnDMCOrigin.Visible and btnZAxisOrigin.Visible are assigned further down, so
                ' these two lines read the visibility left from before this call. In autonomous
                ' mode they are not updated at all.
                mnuDMCOrigin.Visible = (mnuOrigin.Enabled AndAlso btnDMCOrigin.Visible)
                mnuZAxisOrigin.Visible = (mnuOrigin.Enabled AndAlso btnZAxisOrigin.Visible)
            End If

            ' Visibility comes from parameters and firmware version, separately from the enabled
            ' state chosen above.
            mnuMarkingDataInput.Visible = m_ApplicationParameters.MarkingDataInputAvalaible
            ' Simplified simulation is shown only above version 5.0. For example, 5.0 hides it and
            ' 5.1 shows it.
            mnuSimplifiedSimulation.Visible = (m_UC.m_Machine.iVersion > 5.0F)

            ' The Block menu and each of its drop-down items get the same enabled state: a
            ' selected file, no marking, and admin rights.
            mnuBlock.Enabled = iSelectedFile <> -1 AndAlso Not FileStatus.bMarking AndAlso m_ApplicationParameters.AdminMode
            For Each itm As ToolStripItem In mnuBlock.DropDownItems
                itm.Enabled = mnuBlock.Enabled
            Next
            ' The loop above has already run. So for a non-admin with X or Y access, only mnuBlock
            ' and mnuCoordinatesSetting are switched back on, and the other drop-down items stay
            ' as the loop left them.
            If Not m_ApplicationParameters.AdminMode Then
                If m_ApplicationParameters.OperatorAccess.X OrElse m_ApplicationParameters.OperatorAccess.Y Then
                    'Enable touchscreen for operator allowed to move the optic
                    mnuBlock.Enabled = True
                    mnuCoordinatesSetting.Enabled = True
                End If
            End If
            mnuBulkModifications.Enabled = iSelectedFile <> -1 AndAlso Not FileStatus.bMarking AndAlso m_ApplicationParameters.AdminMode
            mnuMarkingFileComment.Enabled = iSelectedFile <> -1 AndAlso m_ApplicationParameters.AdminMode
            mnuMarkingFileProperties.Enabled = Not (iSelectedFile = -1)
            ' Preview needs a selected file and is blocked in autonomous mode.
            mnuPreview.Enabled = iSelectedFile <> -1 AndAlso Not m_UC.m_Machine.AutonomousModeActive
            ' RENRENIA is shown only when OldT500WVersion is at least 2.1.
            mnuRENRENIA.Visible = (m_ApplicationParameters.OldT500WVersion >= 2.1)
            ' Enabled depends only on a selected file, whether or not the item is visible.
            mnuRENRENIA.Enabled = Not (iSelectedFile = -1)

            mnuDataFilePath.Enabled = m_ApplicationParameters.AdminMode
            mnuGravoStylePath.Enabled = m_ApplicationParameters.AdminMode

            mnuCurrentSelectionMode.Enabled = m_ApplicationParameters.AdminMode
            ' The WELVEDEX spec never gets selection-mode configuration, even for admin.
            mnuConfigurationSelectionModes.Enabled = m_ApplicationParameters.AdminMode AndAlso m_ApplicationParameters.SpecName <> "WELVEDEX YT605661"
            mnuConfigurationMarkingCycle.Enabled = m_ApplicationParameters.AdminMode
            mnuResetConfigurationData.Enabled = m_ApplicationParameters.AdminMode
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
            mnuProductionConfiguration.Enabled = m_ApplicationParameters.AdminMode
            mnuODBCHistory.Enabled = m_ApplicationParameters.AdminMode
            mnuProductionModeLogFile.Enabled = m_ApplicationParameters.AdminMode
            mnuConfigurationLogFileTypes.Enabled = m_ApplicationParameters.AdminMode


            mnuConnections.Enabled = m_ApplicationParameters.AdminMode

            ' This is the final connection-test state inside the management block, and it replaces
            ' the value set in the ParentForm section.
            mnuConnectionTest.Enabled = m_ApplicationParameters.AdminMode AndAlso Not (m_bCCUMarking) AndAlso Not m_UC.m_Machine.AutonomousModeActive

        End If

        'Displayed for all projects
        mnuBelbefen.Visible = (m_ApplicationParameters.SpecName = "YT509170 / YT641978")
        ' This runs after the management block, so for every spec it replaces the Belbefen enabled
        ' state set above.
        mnuBelbefen.Enabled = (m_ApplicationParameters.SpecName = "YT509170 / YT641978")

        ' The SYMERIO menu, its two toolbar buttons and its separator are shown or hidden
        ' together.
        mnuRalnoTiaBrazil.Visible = (m_ApplicationParameters.SpecName = "SYMERIO Caminhões Brasil")

        btnRalnoTiaBrazilStartCycle.Visible = mnuRalnoTiaBrazil.Visible
        btnRalnoTiaBrazilStopCycle.Visible = mnuRalnoTiaBrazil.Visible
        SYMERIOSeparator.Visible = mnuRalnoTiaBrazil.Visible

        mnuObtanix.Visible = (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173")
        ' Obtanix items are enabled for everyone. Only the folder path and scan password need
        ' admin.
        mnuObtanix.Enabled = True
        mnuObtanixExchangeFolderPath.Enabled = m_ApplicationParameters.AdminMode
        mnuObtanixScanPassword.Enabled = m_ApplicationParameters.AdminMode
        mnuObtanixClearMarkingFiles.Enabled = True

        ' The OBTANIX scan and simulation buttons are shown only to non-admin users of that spec.
        btnStartExchangeFolderScan.Visible = mnuObtanix.Visible AndAlso Not (m_ApplicationParameters.AdminMode)
        ' Tooltips are assigned on every call, not only when the buttons are first shown.
        btnStartExchangeFolderScan.ToolTipText = "Start exchange folder scan"
        btnStopExchangeFolderScan.Visible = mnuObtanix.Visible AndAlso Not (m_ApplicationParameters.AdminMode)
        ' The Stop button is the inverse of the Start button's Enabled state, which this method
        ' never sets. So it follows whatever last changed the Start button.
        btnStopExchangeFolderScan.Enabled = Not (btnStartExchangeFolderScan.Enabled)
        btnStopExchangeFolderScan.ToolTipText = "Stop exchange folder scan"
        tssObtanix1.Visible = mnuObtanix.Visible AndAlso Not (m_ApplicationParameters.AdminMode)
        btnObtanixGlobalSimul.Visible = mnuObtanix.Visible AndAlso Not (m_ApplicationParameters.AdminMode)
        ' Both OBTANIX simulation buttons need a selected file.
        btnObtanixGlobalSimul.Enabled = Not (iSelectedFile = -1)
        btnObtanixGlobalSimul.ToolTipText = "Global simulation"
        btnWoordwardSimplifiedSimul.Visible = mnuObtanix.Visible AndAlso Not (m_ApplicationParameters.AdminMode)
        btnWoordwardSimplifiedSimul.Enabled = Not (iSelectedFile = -1)
        btnWoordwardSimplifiedSimul.ToolTipText = "Simplified simulation"
        tssObtanix2.Visible = mnuObtanix.Visible AndAlso Not (m_ApplicationParameters.AdminMode)

        ' For every spec the condition reduces to "not OBTANIX, or admin", so OBTANIX operators
        ' get the reduced toolbar.
        tssProduction.Visible = mnuProduction.Visible AndAlso (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode))

        ' These lines use the same condition as tssProduction without the production check. They
        ' are false only for OBTANIX with a non-admin user, and true for any other spec.
        ToolStripSeparator3.Visible = m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode)
        ToolStripSeparator4.Visible = m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode)
        ToolStripSeparator5.Visible = m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode)
        ToolStripSeparator6.Visible = m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode)
        ToolStripSeparator7.Visible = m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode)
        ToolStripSeparator8.Visible = m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode)
        btnNew.Visible = m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode)
        btnSave.Visible = m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode)
        btnConnectionConfig.Visible = m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode)

        mnuWELVEDEX.Visible = (m_ApplicationParameters.SpecName = "WELVEDEX YT605661")
        ' WELVEDEX menu access depends only on admin rights, whatever its visibility.
        mnuWELVEDEX.Enabled = m_ApplicationParameters.AdminMode

        mnuPriderioCycle.Visible = (m_ApplicationParameters.SpecName = "PRIDERIO ON48805/ON49286")
        ' Starting the PRIDERIO cycle needs a connected machine outside demo mode. The same rule
        ' applies to the MIVAZA start below.
        mnuPriderioStartCycle.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso m_UC.m_Machine.Connected

        mnuMivazaSQY.Visible = (m_ApplicationParameters.SpecName = "MIVAZA SQY YT686110")
        mnuMivazaDemarrerCycle.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso m_UC.m_Machine.Connected
        tsslMivaza.Visible = (m_ApplicationParameters.SpecName = "MIVAZA SQY YT686110")
        ' The tooltip shows the folder path stored in the MIVAZA parameters.
        mnuMivazaDossierFichiersPesees.ToolTipText = m_ApplicationParameters.SNECMAYT686110.strDossierFichierPesee

        mnuTeldatix.Visible = (m_ApplicationParameters.SpecName = "TELDATIX ON52095")
        mnuTeldatix.Enabled = m_ApplicationParameters.AdminMode
        ' Process setup needs both admin rights, through mnuTeldatix.Enabled, and a connected
        ' machine.
        mnuSetupTeldatixProcess.Enabled = mnuTeldatix.Enabled AndAlso m_UC.m_Machine.Connected

        mnuPelriMex.Visible = (m_ApplicationParameters.SpecName = "B.H. AIRCRAFT COMPANY INC. [SP 18042]")
        ' The PelriMex launch checks only the connection, not demo mode or admin rights.
        mnuPelriMexLaunchCycle.Enabled = (m_UC.m_Machine.Connected)

        'Production mode
        mnuProduction.Visible = True
        ' Visibility is set to True just before the test, so RefreshProductionMenu runs on every
        ' call.
        If mnuProduction.Visible Then RefreshProductionMenu()
        ' tssProduction was already set earlier, before mnuProduction.Visible was assigned here.
        ' Recomputing it now makes it use the current production visibility.
        tssProduction.Visible = mnuProduction.Visible AndAlso (m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode))

        ' The OBTANIX branch leaves btnProductionBatchIntegrated and btnProduction visibility
        ' untouched.
        If m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" Then
            ' Under OBTANIX only an admin sees the unit and batch production buttons.
            btnProductionOnce.Visible = m_ApplicationParameters.AdminMode
            btnProductionNTimes.Visible = m_ApplicationParameters.AdminMode
        Else
            btnProductionOnce.Visible = mnuProduction.Visible
            btnProductionNTimes.Visible = mnuProduction.Visible
            btnProductionBatchIntegrated.Visible = mnuProduction.Visible
            ' Outside OBTANIX the generic production button is always hidden, and the three
            ' specific buttons follow the production menu.
            btnProduction.Visible = False
        End If

        btnNew.Enabled = m_ApplicationParameters.AdminMode
        btnLogin.Enabled = True
        btnDatabase.Enabled = m_ApplicationParameters.AdminMode
        btnLog.Enabled = m_ApplicationParameters.AdminMode
        btnPreferences.Enabled = m_ApplicationParameters.AdminMode
        btnConnectionConfig.Enabled = m_ApplicationParameters.AdminMode
        btnConnectionTest.Enabled = True
        ' Origin buttons are enabled only on a connected master connection, separately from their
        ' visibility.
        btnXYOrigins.Enabled = m_UC.m_Machine.Connected AndAlso m_UC.bConnectionIsMaster

        ' The DMC button is shown only on a connected machine whose version is below 1.0 or at
        ' least 3.05, and only when DMCName is not blank. For example, 0.9 or 3.05 qualify, 2.0
        ' does not.
        If m_UC.m_Machine.Connected AndAlso (m_UC.m_Machine.iVersion < 1.0F _
            Or m_UC.m_Machine.iVersion >= 3.05F) Then
            If m_UC.m_Machine.DMCName = "" Then
                btnDMCOrigin.Visible = False
            Else
                btnDMCOrigin.Visible = True
            End If
        Else
            btnDMCOrigin.Visible = False
        End If

        ' Enabled does not depend on the visibility chosen just above.
        btnDMCOrigin.Enabled = m_UC.m_Machine.Connected AndAlso m_UC.bConnectionIsMaster

        ' A non-UC8 machine uses the same version window as the DMC button. A UC8 machine
        ' qualifies only under spec "SP 20152". In both cases AxeZName must not be blank for the
        ' button to show.
        If m_UC.m_Machine.Connected AndAlso _
            ((Not m_UC.m_Machine.bUC8 AndAlso (m_UC.m_Machine.iVersion < 1.0F _
            Or m_UC.m_Machine.iVersion >= 3.05F)) OrElse _
            (m_UC.m_Machine.bUC8 AndAlso m_ApplicationParameters.SpecName = "SP 20152")) Then
            If m_UC.m_Machine.AxeZName = "" Then
                btnZAxisOrigin.Visible = False
            Else
                btnZAxisOrigin.Visible = True
            End If
        Else
            btnZAxisOrigin.Visible = False
        End If
        btnZAxisOrigin.Enabled = m_UC.m_Machine.Connected AndAlso m_UC.bConnectionIsMaster

        If Not CUProperties.ResetDefault Then 'Else already done 

            ' With no file, the file and marking buttons are off. Production buttons can still be
            ' enabled because they do not need a selected file.
            If iSelectedFile = -1 Then
                btnSave.Enabled = False
                btnPreview.Enabled = False
                btnMarkOnce.Enabled = False
                btnMarkNTimes.Enabled = False
                btnMarkInfinite.Enabled = False
                ' The production buttons copy the Enabled state of production menu items that this
                ' method never sets, so that state must be set before this line runs. The generic
                ' production button follows the integrated-batch item.
                btnProductionOnce.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso mnuUnitModeProduction.Enabled AndAlso m_UC.bConnectionIsMaster
                btnProductionNTimes.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso mnuBatchModeProduction.Enabled AndAlso m_UC.bConnectionIsMaster
                btnProductionBatchIntegrated.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso mnuProductionIntegratedBatch.Enabled AndAlso m_UC.bConnectionIsMaster
                btnProduction.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso mnuProductionIntegratedBatch.Enabled AndAlso m_UC.bConnectionIsMaster
                btnStopMarking.Enabled = False
                btnStartMarking.Enabled = False
            Else
                ' With a file selected, marking depends on demo mode and master status.
                ' UpdateToolbar is called only in this case, after these defaults are assigned.
                btnSave.Enabled = m_ApplicationParameters.AdminMode
                btnPreview.Enabled = True
                btnMarkOnce.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso m_UC.bConnectionIsMaster
                btnMarkNTimes.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso m_UC.bConnectionIsMaster
                btnMarkInfinite.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso m_UC.bConnectionIsMaster
                btnProductionOnce.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso mnuUnitModeProduction.Enabled AndAlso m_UC.bConnectionIsMaster
                btnProductionNTimes.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso mnuBatchModeProduction.Enabled AndAlso m_UC.bConnectionIsMaster
                btnProductionBatchIntegrated.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso mnuProductionIntegratedBatch.Enabled AndAlso m_UC.bConnectionIsMaster
                btnProduction.Enabled = Not (m_ApplicationParameters.DemoMode) AndAlso mnuProductionIntegratedBatch.Enabled AndAlso m_UC.bConnectionIsMaster
                UpdateToolbar()
            End If

            ' These mirror the SYMERIO menu items, whose Enabled state is not set in this method.
            btnRalnoTiaBrazilStartCycle.Enabled = mnuLaunchCycleRalnoTiaBrazil.Enabled
            btnRalnoTiaBrazilStopCycle.Enabled = mnuStopCycleRalnoTiaBrazil.Enabled

        End If

        ' The toolbar button adds a demo-mode block on top of the data-input menu item's state.
        ' Its visibility follows the OBTANIX rule used for the separators.
        btnMarkingDataInput.Enabled = mnuMarkingDataInput.Enabled AndAlso Not m_ApplicationParameters.DemoMode
        btnMarkingDataInput.Visible = m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" OrElse (m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso m_ApplicationParameters.AdminMode)

        ' The shortcuts button is shown and enabled only while a file is selected.
        btnShortcuts.Visible = Not (iSelectedFile = -1)
        btnShortcuts.Enabled = Not (iSelectedFile = -1)

        'Toolbar menu default settings
        If m_ApplicationParameters.LightMainToolbar Then
            btnDatabase.Visible = False
            btnLog.Visible = False
            btnPreferences.Visible = False
            btnConnectionTest.Visible = False
        Else
            If m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" Then
                btnDatabase.Visible = m_ApplicationParameters.AdminMode
                ' The log button needs OldT500WVersion above 1.46. For example, 1.46 hides it and
                ' 1.5 shows it. Under OBTANIX it also needs admin.
                btnLog.Visible = (m_ApplicationParameters.OldT500WVersion > 1.46 AndAlso m_ApplicationParameters.AdminMode)
                btnPreferences.Visible = m_ApplicationParameters.AdminMode
                btnConnectionTest.Visible = m_ApplicationParameters.AdminMode

            Else
                btnDatabase.Visible = True
                ' The log button uses the same version threshold here, without the admin
                ' condition.
                btnLog.Visible = (m_ApplicationParameters.OldT500WVersion > 1.46)
                btnPreferences.Visible = True
                btnConnectionTest.Visible = True
            End If
        End If

        'Code added to launch the cycle in production mode: manipulate the menu of external data.
        If m_ApplicationParameters.SpecName = "MIVAZA SQY YT686110" AndAlso m_ApplicationParameters.SNECMAYT686110.bLancementT500W AndAlso mnuMivazaDemarrerCycle.Enabled Then
            m_ApplicationParameters.SNECMAYT686110.bLancementT500W = False
            ' PerformClick runs the menu item's Click handler as if the user had clicked it.
            mnuMivazaDemarrerCycle.PerformClick()
        End If

        ' Visibility for the tablet button and the SELDELIO menu depends only on an exact spec
        ' name match.
        btnTablet.Visible = m_ApplicationParameters.SpecName = "TABW8"

        mnuSeldelio.Visible = (m_ApplicationParameters.SpecName = "SELDELIO HANNIFIN [SP 19074]")

    End Sub

End Class
