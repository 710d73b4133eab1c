' Handles the main form's menu actions for preferences and user access: editing preferences,
' logging in, setting the administrator password, and managing operators and the operator access
' mode. Each action opens a modal dialog owned by the form, copies its results into the shared
' m_ApplicationParameters object, and then disposes the dialog. Preferences and Login first close
' open marking files. Both end by passing the parameters to each entry of the CCUControl array, so
' every unit panel refreshes its menus or access rights from the same state.
#Region " Imports "

Imports CommonStructure
Imports CommonStructure.ViewManager
Imports CommonStructure.FileAccess
Imports CommonStructure.Lights
Imports System.Windows.Forms
Imports VirtualCommandUnit
Imports CommonStructure.MarkingFile
Imports System.Net.Sockets
Imports Gallelio.UsersManagement

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Attributes"

#End Region

#Region "Methods"

    ''' <summary>
    ''' The confirmation checks only the current CCU and appears only when it has more than one tab.
    ''' The close-all click that follows runs on the current CCU whatever its tab count. An OK
    ''' result takes values directly from the dialog, while a Retry result reloads everything from
    ''' the stored configuration.
    ''' </summary>
    Public Sub Preferences()

        If (Me.CCUControl(m_iCurrentCCU).DataTabControl.TabCount > 1) Then
            If (MsgBox(Globalizer.GetString("AllOpenedMarkingFilesWillBeClosed"), MsgBoxStyle.OkCancel, Me.CCUControl(m_iCurrentCCU).mnuPreferences.Text) = MsgBoxResult.Cancel) Then
                Exit Sub
            End If
        End If

        Me.CCUControl(m_iCurrentCCU).mnuCloseAll.PerformClick()

        Dim _fPreferences As New frmPreferences(m_ApplicationParameters)
        ' Any result other than OK or Retry leaves the parameters unchanged, but the loop at the
        ' end still reapplies them to each CCU.
        Select Case _fPreferences.ShowDialog(Me)
            Case DialogResult.OK
                'Set the new parameter's values
                m_ApplicationParameters.OpeningFolder = _fPreferences.OpenDirectory
                m_ApplicationParameters.SavingFolder = _fPreferences.SaveDirectory
                m_ApplicationParameters.LogosFolder = _fPreferences.LogosDirectory
                m_ApplicationParameters.FontsFolder = _fPreferences.FontsDirectory
                m_ApplicationParameters.UseMouseSkillsOnTab = _fPreferences.UseTabNavigation

                m_ApplicationParameters.ShowMarkingProgressWindow = _fPreferences.ShowMarkingProgressWindow
                m_ApplicationParameters.ShowChrono = _fPreferences.ShowChrono

                'Set the new parameter's values
                m_ApplicationParameters.clrBlockColor = _fPreferences.SelectedBlockColor
                m_ApplicationParameters.clrUnselectedBlockColor = _fPreferences.UnselectedBlockColor
                m_ApplicationParameters.StartupAccessMode = _fPreferences.StartAccessMode
                m_ApplicationParameters.StartupMarkingFile = _fPreferences.StartFile

                m_ApplicationParameters.LightMainToolbar = CBool(_fPreferences.LightMainToolbar)
                m_ApplicationParameters.StartupSynchronizeDateTime = CBool(_fPreferences.SynchronizeDateHour)

                'Get if deactivated blocks must be displayed
                m_ApplicationParameters.DisplayDeactivatedBlocks = CBool(_fPreferences.DisplayDeactivatedBlocks)
                'Get if blocks label must be displayed
                m_ApplicationParameters.DisplayBlockNumberLabel = CBool(_fPreferences.DisplayBlockNumberLabel)

                'Set the virtual machine startup state
                m_ApplicationParameters.StartupVrtualMachine = _fPreferences.VirtualCCUStartup

                'Get and update the unit in use by all CCUControl objects
                If m_ApplicationParameters.Units <> _fPreferences.Units Then
                    ' Only the current CCU's unit controller receives the new unit. The X and Y
                    ' status labels are rebuilt after SetUnit, so they show CourseX and CourseY as
                    ' they stand once the unit is applied; for example, a CourseX of 300 gives the
                    ' text "X <= 300".
                    m_ApplicationParameters.Units = _fPreferences.Units
                    Me.CCUControl(m_iCurrentCCU).m_UC.SetUnit(m_ApplicationParameters.Units)
                    Me.CCUControl(m_iCurrentCCU).tsslX.Text = "X <= " & CStr(Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.CourseX)
                    Me.CCUControl(m_iCurrentCCU).tsslY.Text = "Y <= " & CStr(Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.CourseY)
                    Me.CCUControl(m_iCurrentCCU).tsslUnit.Text = m_ApplicationParameters.Units

                End If

                'Get and update the number of files to display in the recentfiles liste
                If (m_ApplicationParameters.MaxRecentFiles <> _fPreferences.MaxRecentFiles) Then
                    ' The new limit is stored before ReadRecentFiles runs, so both the reload and
                    ' the refresh that follows use it.
                    m_ApplicationParameters.MaxRecentFiles = _fPreferences.MaxRecentFiles
                    'rebuild the simulated database
                    ReadRecentFiles()
                    RefreshRecentFiles()
                End If

            Case DialogResult.Retry
                ' The unit and the recent-file limit are saved before the reload so that,
                ' afterwards, the code can tell whether either value changed and refresh only what
                ' is needed.
                Dim sOldUnits As String = m_ApplicationParameters.Units
                Dim iOldMaxRecentFiles As Integer = m_ApplicationParameters.MaxRecentFiles
                'Test if it is a lock display change
                'Read the settings into the file
                ReadSotwareConfigurationAndPreferences()

                'Get and update the unit in use by all CCUControl objects
                If m_ApplicationParameters.Units <> sOldUnits Then
                    ' This is the same label refresh as in the OK branch, but here the trigger is
                    ' a comparison with the saved unit rather than with the dialog.
                    Me.CCUControl(m_iCurrentCCU).m_UC.SetUnit(m_ApplicationParameters.Units)
                    Me.CCUControl(m_iCurrentCCU).tsslX.Text = "X <= " & CStr(Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.CourseX)
                    Me.CCUControl(m_iCurrentCCU).tsslY.Text = "Y <= " & CStr(Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.CourseY)
                    Me.CCUControl(m_iCurrentCCU).tsslUnit.Text = m_ApplicationParameters.Units
                End If

                'Get and update the number of files to display in the recentfiles liste
                If (m_ApplicationParameters.MaxRecentFiles <> iOldMaxRecentFiles) Then
                    'rebuild the simulated database
                    ReadRecentFiles()
                    RefreshRecentFiles()
                End If
        End Select
        ' ShowDialog does not dispose a modal form when it closes, so the dialog is released
        ' explicitly here.
        _fPreferences.Dispose()

        ' This runs for every dialog result, including Cancel, so each CCU receives the shared
        ' parameters object and recomputes its menu access.
        For iIndex As Integer = 0 To CCUControl.GetUpperBound(0)
            Me.CCUControl(iIndex).ApplicationParameters = m_ApplicationParameters
            Me.CCUControl(iIndex).MenuAccess()
        Next

    End Sub

    Public Sub Login()

        ' Unlike Preferences, this confirmation checks every CCU and appears if any of them has
        ' more than one tab open.
        If Array.Exists(Me.CCUControl, Function(ccu) ccu.DataTabControl.TabCount > 1) Then
            If (MsgBox(Globalizer.GetString("AllOpenedMarkingFilesWillBeClosed"), MsgBoxStyle.OkCancel, Me.CCUControl(m_iCurrentCCU).mnuPreferences.Text) = MsgBoxResult.Cancel) Then
                Exit Sub
            End If
        End If

        Dim _fPreferences As New UsersManagement.frmLoginV2(m_ApplicationParameters)

        ' Open files are closed on each CCU, except when SpecName equals one particular
        ' specification string; in that case they stay open through the login.
        For iIndex As Integer = 0 To CCUControl.GetUpperBound(0)
            'add historical for all time
            If m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" Then
                Me.CCUControl(iIndex).mnuCloseAll.PerformClick()
            End If

        Next

        ' This calls the Boolean overload of Login. Access rights are applied to each CCU only
        ' after that call returns.
        Login(True)

        For iIndex As Integer = 0 To CCUControl.GetUpperBound(0)
            Me.CCUControl(iIndex).AccessManagement(m_ApplicationParameters)
        Next

    End Sub

    Public Sub AdminPasswordSetting()

        Dim oAdminSettingDialog As New frmAdminPassword(m_ApplicationParameters)

        'Show the child modal window
        If oAdminSettingDialog.ShowDialog(Me) = DialogResult.OK Then
            'Update administrator password
            ReadPass()
        End If
        oAdminSettingDialog.Dispose()
    End Sub

    Public Sub OperatorsList()
        Dim _fusersManagement As New UsersManagement.frmUsersManagement(m_ApplicationParameters)

        'Show the child modal window
        _fusersManagement.ShowDialog(Me)

        ' The operator list and the operator-password setting are copied back whatever the dialog
        ' returned, so closing it without confirming still applies the form's current values.
        m_ApplicationParameters.Operators = _fusersManagement.Operators
        m_ApplicationParameters.AccessParameters.PasswordForOperators = _fusersManagement.PasswordForOperators
        _fusersManagement.Dispose()
    End Sub

    Public Sub OperatorModeSetting()

        Dim oAdminSettingDialog As New UsersManagement.frmOperatorAccess(m_ApplicationParameters)

        'Show the child modal window
        If oAdminSettingDialog.ShowDialog(Me) = DialogResult.OK Then
            'Update operator access mode
            m_ApplicationParameters.OperatorAccess = oAdminSettingDialog.OperatorAccess
        End If
        oAdminSettingDialog.Dispose()
    End Sub

#End Region

End Class
