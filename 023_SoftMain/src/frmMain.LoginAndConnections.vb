' Runs the main window's startup login, its list of machine control panels, the recent-files menu
' and the window title. Every panel lives in the CCUControl array, and m_iCurrentCCU picks the one
' that is visible and that menus, title and recent files refer to. The form keeps one shared
' m_ApplicationParameters and pushes it into every panel after each settings dialog. New panels
' come from ForceVirtualCUChoice or AddVirtualCU, which append to the array and then call
' tlbCURefresh to rebuild the switcher menu. Recent paths live both in m_RecentlyOpenedFiles.Files
' and in registry values named by slot number, and each change writes both.
Imports CommonStructure
Imports ExternalData

Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables & Properties"

#End Region

#Region "Initialisation & First Load"

#Region "Previous Instance Running"
    ''' <summary>
    ''' Returns True when at least two running processes share this process's name, counting this
    ''' one: UBound of a one-element array is 0, so a second copy gives 1.
    ''' </summary>
    Private Function PrevInstance() As Boolean
        Dim CurrentProcess As Process = Process.GetCurrentProcess
        Dim ProcessName As String = CurrentProcess.ProcessName
        Dim PrevPro() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcessesByName(ProcessName)
        If UBound(PrevPro) > 0 Then Return True
        Return False
    End Function
#End Region

#Region "Interface"
    ''' <summary>
    ''' Applies the translated texts to the form's controls, then reads the parameters back from the
    ''' current panel so changes it made, such as language, reach the form's copy.
    ''' </summary>
    Private Sub SetInterfaceLanguage()
        Dim objGlobalizer As New NorteDor.CGlobalize
        objGlobalizer.Globalize(Me)

        If CCUControl IsNot Nothing Then
            m_ApplicationParameters = CCUControl(m_iCurrentCCU).ApplicationParameters
        End If
    End Sub

    ''' <summary>
    ''' With bShowInterface False the startup access mode may pick the user with no dialog. The
    ''' dialog is shown when operators need a password or more than one operator exists. Cancelling
    ''' an operator-password dialog reopens it. Cancelling any other dialog leaves the sub with the
    ''' user and title unchanged.
    ''' </summary>
    Private Sub Login(ByVal bShowInterface As Boolean)
        Dim objLogin As New UsersManagement.frmLoginV2(m_ApplicationParameters)
        ' iStandardLogin is 0 only for that one SpecName when no dialog was asked for; that case
        ' skips the dialog and logs in as operator "OP".
        Dim iStandardLogin As Integer = If(m_ApplicationParameters.SpecName = "GALTATO D13186" AndAlso Not bShowInterface, 0, 1)

        Dim bPasswordForOperators As Boolean

        If iStandardLogin Then
            bPasswordForOperators = False
            If Not bShowInterface Then
                Select Case m_ApplicationParameters.StartupAccessMode
                    Case CommonStructure.StartupAccessModeEnum.Last
                        ' Mode Last repeats the previous session's role: a past admin session
                        ' restarts as admin, otherwise the operator rules of mode Operator apply.
                        If Not m_ApplicationParameters.AccessParameters.LastAccessAdmin Then
                            m_ApplicationParameters.AdminMode = False
                            If m_ApplicationParameters.AccessParameters.PasswordForOperators Then
                                bShowInterface = True
                                bPasswordForOperators = True
                            ElseIf m_ApplicationParameters.Operators.Length > 1 Then
                                bShowInterface = True
                                bPasswordForOperators = True
                            Else
                                ' A single operator with no password is logged in directly; the
                                ' jump skips the dialog and the copy of its result below.
                                m_ApplicationParameters.ConnectedUserName = m_ApplicationParameters.Operators(0).Name
                                GoTo ActionsDone
                            End If
                        Else
                            m_ApplicationParameters.AdminMode = True
                        End If
                    Case CommonStructure.StartupAccessModeEnum.Admin
                        m_ApplicationParameters.AdminMode = True
                    Case CommonStructure.StartupAccessModeEnum.[Operator]
                        m_ApplicationParameters.AdminMode = False
                        If m_ApplicationParameters.AccessParameters.PasswordForOperators Then
                            bShowInterface = True
                            bPasswordForOperators = True
                        ElseIf m_ApplicationParameters.Operators.Length > 1 Then
                            bShowInterface = True
                            bPasswordForOperators = True
                        Else
                            m_ApplicationParameters.ConnectedUserName = m_ApplicationParameters.Operators(0).Name
                            GoTo ActionsDone
                        End If
                End Select
            End If

            Do While bShowInterface
                ' The login list's index: 0 preselects the admin account, 1 the first operator.
                objLogin.DefaultUser = IIf(m_ApplicationParameters.AdminMode, 0, 1)
                objLogin.ShowDialog(Me)
                If objLogin.DialogResult <> Windows.Forms.DialogResult.OK Then
                    If bPasswordForOperators Then
                        Continue Do
                    Else
                        objLogin.Dispose()
                        Exit Sub
                    End If
                End If
                Exit Do
            Loop

            ' The dialog's choice is stored as LastAccessAdmin so the next startup in mode Last
            ' starts with the same role.
            m_ApplicationParameters.AccessParameters.LastAccessAdmin = objLogin.AdminMode
            m_ApplicationParameters.AdminMode = objLogin.AdminMode
            m_ApplicationParameters.ConnectedUserName = objLogin.UserName
        Else
            m_ApplicationParameters.AccessParameters.LastAccessAdmin = False
            m_ApplicationParameters.AdminMode = False
            m_ApplicationParameters.ConnectedUserName = "OP"
        End If

ActionsDone:
        objLogin.Dispose()
        RefreshParametersTreeView()
        ' Everything from the first "[" to the end, and the blanks before it, is cut before the
        ' user is added. "App [A] - M - f" becomes "App [B]", so the machine and file stay out of
        ' the title until RefreshTitle runs.
        Dim indexOfAdmin As Integer = Me.Text.IndexOf("[")
        If Not (indexOfAdmin = -1) Then
            Me.Text = Me.Text.Remove(indexOfAdmin, Me.Text.Length - indexOfAdmin).TrimEnd()
        End If
        Me.Text = String.Concat(Me.Text, " [", m_ApplicationParameters.ConnectedUserName, "]")
    End Sub

    ''' <summary>
    ''' Shows the message of an unhandled exception in a message box.
    ''' </summary>
    Private Sub MyHandler(ByVal sender As Object, ByVal args As UnhandledExceptionEventArgs)
        Dim e As Exception = DirectCast(args.ExceptionObject, Exception)
        MsgBox("MyHandler caught : " + e.Message)
    End Sub


#End Region

#Region "Connection Configurations"
    ''' <summary>
    ''' Tag holds the panel index given by tlbCURefresh, so a click hides the old panel, shows that
    ''' one and rebuilds menu, title and recent list for it.
    ''' </summary>
    Private Sub CUItemsClick(ByVal sender As Object, ByVal e As System.EventArgs)
        CCUControl(m_iCurrentCCU).Visible = False
        m_iCurrentCCU = DirectCast(sender, ToolStripMenuItem).Tag
        CCUControl(m_iCurrentCCU).Visible = True
        RefreshMenu()
        RefreshTitle()
        RefreshRecentFiles()
    End Sub

    ''' <summary>
    ''' Shows the current panel and lets it set which menu entries the logged-in user may reach.
    ''' </summary>
    Public Sub RefreshMenu()
        Me.CCUControl(m_iCurrentCCU).Visible = True
        Me.CCUControl(m_iCurrentCCU).MenuAccess()
    End Sub

    ''' <summary>
    ''' Rebuilds one switcher item per panel, in array order, so item i has Tag i. Virtual panels
    ''' get " (V)", and real ones whose machine is not connected are disabled.
    ''' </summary>
    Private Sub tlbCURefresh(Optional ByVal bMachineAdded As Boolean = False)
        Dim oldDropDown As ToolStripDropDown = Nothing
        ' The old drop-down is kept so it can be disposed once every panel points to the new one.
        If tsmiCU IsNot Nothing AndAlso tsmiCU.Length > 0 AndAlso tsmiCU(0) IsNot Nothing Then oldDropDown = TryCast(tsmiCU(0).Owner, ToolStripDropDown)
        ReDim Preserve tsmiCU(CCUControl.GetUpperBound(0))
        For i As Integer = 0 To tsmiCU.GetUpperBound(0)
            tsmiCU(i) = New ToolStripMenuItem
            tsmiCU(i).Text = Me.CCUControl(i).CUProperties.Name
            If CCUControl(i).m_UC.bVirtualCU Then
                tsmiCU(i).Text &= " (V)"
            Else
                If Not CCUControl(i).m_UC.m_Machine.Connected Then tsmiCU(i).Enabled = False
            End If
            tsmiCU(i).Checked = False
            tsmiCU(i).Tag = i
            AddHandler tsmiCU(i).Click, AddressOf CUItemsClick
        Next

        If Not tsmiCU(0) Is Nothing Then
            ' One drop-down is shared by the connection button of every panel, so every panel
            ' shows the same list.
            Dim contexte As New ToolStripDropDown()
            contexte.Items.AddRange(tsmiCU)

            For i As Integer = 0 To CCUControl.GetUpperBound(0)
                CCUControl(i).btnConnectionConfig.DropDown = contexte
            Next
            If oldDropDown IsNot Nothing Then oldDropDown.Dispose()
            ' After a panel is appended, clicking the last item switches to it. With three panels
            ' the new one is index 2, and CUItemsClick sets m_iCurrentCCU to 2.
            If bMachineAdded Then contexte.Items(tsmiCU.GetUpperBound(0)).PerformClick()
        End If
    End Sub
#End Region

#Region "Recently Opened Files"
    ''' <summary>
    ''' Menu position and slot number differ because blank slots are skipped. With Files = {"a", "",
    ''' "c"} the menu gets "a" with Tag 0 and "c" with Tag 2, and the Tag is what the other
    ''' recent-file routines use.
    ''' </summary>
    Private Sub RefreshRecentFiles()
        Dim index As Integer
        Dim i, j As Integer
        If Not CCUControl Is Nothing Then
            Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems.Clear()

            If Not m_RecentlyOpenedFiles.Files Is Nothing Then
                index = 0
                For i = 0 To m_RecentlyOpenedFiles.Files.GetUpperBound(0)
                    If Not m_RecentlyOpenedFiles.Files(i) Is Nothing AndAlso m_RecentlyOpenedFiles.Files(i) <> "" Then
                        Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems.Add(m_RecentlyOpenedFiles.Files(i))
                        Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems(index).Tag = i
                        AddHandler Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems(index).Click, AddressOf OpenRecentFile
                        index += 1
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub OpenRecentFile(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not Me.CCUControl Is Nothing Then
            Dim sender2 As ToolStripItem = DirectCast(sender, ToolStripItem)
            ' A missing file has its slot, found through Tag, blanked, and its menu item
            ' removed.
            If File.Exists(sender2.Text) Then
                CCUControl(m_iCurrentCCU).OpenSpecificStartFile(sender2.Text)
            Else
                DeleteRecentFile(CInt(sender2.Tag))
                CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems.Remove(sender2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called when the current panel changes file path; the new path goes into the title, and only
    ''' an opened file is pushed onto the recent list.
    ''' </summary>
    Private Sub FilePathChanged(ByVal strFilePath As String, ByVal bOpen As Boolean)
        CurrentSoftFile.Path = strFilePath
        strCurrentFilePath = strFilePath
        RefreshTitle()
        If bOpen Then
            AddFileToRecentFiles(strFilePath)
        End If
    End Sub

    ''' <summary>
    ''' A saved marking file is moved or added to the top of the recent list.
    ''' </summary>
    Private Sub MarkingFileSaved(ByVal strFilePath As String)
        AddFileToRecentFiles(strFilePath)
    End Sub

    Private Sub AddFileToRecentFiles(ByVal strFilePath As String)
        ' If the path is already listed at menu position k, the entries above it move down one and
        ' it goes to the top. The Tag of that menu item gives the slot number in Files.
        For k As Integer = 0 To CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems.Count - 1
            If CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems.Item(k).Text = strFilePath Then
                Dim iSlot As Integer = CInt(CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems.Item(k).Tag)
                ' A path already in slot 0 stays where it is, and nothing is rewritten.
                If iSlot > 0 Then
                    ' With iSlot 2: Files(2) takes Files(1), Files(1) takes Files(0), then
                    ' Files(0) takes the path, so slots above 2 are untouched.
                    For j As Integer = iSlot - 1 To 0 Step -1
                        m_RecentlyOpenedFiles.Files(j + 1) = m_RecentlyOpenedFiles.Files(j)
                        RegEdit.keyRecentFiles.SetValue(j + 1, m_RecentlyOpenedFiles.Files(j))
                    Next
                    m_RecentlyOpenedFiles.Files(0) = strFilePath
                    RegEdit.keyRecentFiles.SetValue(0, strFilePath)
                    RefreshRecentFiles()
                End If
                Exit Sub
            End If
        Next

        ' Whether or not a blank slot is found, the whole list moves down one place and the last
        ' slot's entry is dropped. With upper bound 3, Files(3) takes Files(2) down to Files(1)
        ' taking Files(0).
        For l As Integer = 0 To m_RecentlyOpenedFiles.Files.GetUpperBound(0)
            If m_RecentlyOpenedFiles.Files(l) = "" Then
                For j As Integer = m_RecentlyOpenedFiles.Files.GetUpperBound(0) To 1 Step -1
                    m_RecentlyOpenedFiles.Files(j) = m_RecentlyOpenedFiles.Files(j - 1)
                    ' The registry copy reads the previous registry value, not the array, so each
                    ' value moves to the next name in the registry.
                    RegEdit.keyRecentFiles.SetValue(j.ToString, RegEdit.keyRecentFiles.GetValue((j - 1).ToString))
                Next
                m_RecentlyOpenedFiles.Files(0) = strFilePath
                RegEdit.keyRecentFiles.SetValue(0, strFilePath)
                GoTo RefreshList
            End If
        Next
        For j As Integer = m_RecentlyOpenedFiles.Files.GetUpperBound(0) To 1 Step -1
            m_RecentlyOpenedFiles.Files(j) = m_RecentlyOpenedFiles.Files(j - 1)
            RegEdit.keyRecentFiles.SetValue(j.ToString, RegEdit.keyRecentFiles.GetValue((j - 1).ToString))
        Next
        m_RecentlyOpenedFiles.Files(0) = strFilePath
        RegEdit.keyRecentFiles.SetValue(0, strFilePath)

RefreshList:
        RefreshRecentFiles()
    End Sub
    ''' <summary>
    ''' Copies the chrono display setting from the current panel into the form's parameters.
    ''' </summary>
    Private Sub ShowChronoChanged()
        m_ApplicationParameters.ShowChrono = CCUControl(m_iCurrentCCU).ApplicationParameters.ShowChrono
    End Sub
    ''' <summary>
    ''' Blanks the slot in both the registry and the array; RefreshRecentFiles then leaves it out of
    ''' the menu.
    ''' </summary>
    Private Sub DeleteRecentFile(ByVal iIndex As Integer)
        RegEdit.keyRecentFiles.SetValue(iIndex.ToString, "")
        m_RecentlyOpenedFiles.Files(iIndex) = String.Empty
    End Sub

#End Region

#End Region

#Region "Show Interface"
    ''' <summary>
    ''' Without a panel the title is only the software name, " beta" and the user. With a panel it
    ''' becomes "Name vX.XX SPEC [user] - machine", a state note and " - path". Format "Fixed" gives
    ''' two decimals, so a version of 2.1 shows as "2.10".
    ''' </summary>
    Private Sub RefreshTitle()
        Dim strTitle As String = m_ApplicationParameters.SoftwareName

        If m_ApplicationParameters.bBetaVersion Then strTitle &= " beta"
        strTitle &= " [" & m_ApplicationParameters.ConnectedUserName & "]"
        If Not Me.CCUControl Is Nothing Then
            If Not Me.CCUControl(m_iCurrentCCU) Is Nothing Then
                If m_ApplicationParameters.bBetaVersion Then
                    strTitle = m_ApplicationParameters.SoftwareName & " v" & Format(m_ApplicationParameters.OldT500WVersion, "Fixed") _
                        & " beta " & m_ApplicationParameters.SpecName.ToUpper _
                        & " [" & m_ApplicationParameters.ConnectedUserName & "] - " & Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.Name
                Else
                    strTitle = m_ApplicationParameters.SoftwareName & " v" & Format(m_ApplicationParameters.OldT500WVersion, "Fixed") _
                        & " " & m_ApplicationParameters.SpecName.ToUpper _
                        & " [" & m_ApplicationParameters.ConnectedUserName & "] - " & Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.Name
                End If

                ' Only one state note is added: the machine series when it is known and the
                ' machine is connected, otherwise " (V)" for a virtual panel, otherwise " (RESET
                ' DEFAULT)" when that flag is set.
                If Not Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.Serie = "" AndAlso Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.Connected Then
                    strTitle &= " (" & Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.Serie & ")"
                Else
                    If Me.CCUControl(m_iCurrentCCU).m_UC.bVirtualCU Then
                        strTitle &= " (V)"
                    Else
                        If Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.ResetDefault Then strTitle &= " (RESET DEFAULT)"
                    End If
                End If
                strTitle &= " - " & strCurrentFilePath
            End If
        End If
        Me.Text = strTitle
    End Sub

    ''' <summary>
    ''' Gives the parameter tree the form's shared parameters, but only when a panel exists and a
    ''' machine is connected.
    ''' </summary>
    Private Sub RefreshParametersTreeView()
        If Not Me.CCUControl Is Nothing AndAlso MachineConnected Then
            CCUControl(m_iCurrentCCU).ParametersConfigurationControl.m_ApplicationParameters = m_ApplicationParameters
        End If
    End Sub
#End Region

#Region "Connection To Machine"
    ''' <summary>
    ''' Yes clears the machine's error mode and default, then shows the panels; No falls back to
    ''' choosing a virtual machine.
    ''' </summary>
    Private Sub MachineInIndependentMode()
        If MsgBox(Globalizer.GetString("IndependenteMachineStart"), MsgBoxStyle.YesNo, "?") = MsgBoxResult.Yes Then
            Me.UC(m_iCurrentCCU).ExitErrorMode()
            Me.UC(m_iCurrentCCU).AcquitDefault()
            DisplayCUForms(False)
        Else
            ForceVirtualCUChoice()
        End If
    End Sub

    ''' <summary>
    ''' Both branches let the user pick a virtual machine or retry a real connection. Versions up to
    ''' 2.03 use the older machine form. The chosen machine becomes a new virtual panel appended to
    ''' CCUControl.
    ''' </summary>
    Private Sub ForceVirtualCUChoice(Optional ByVal bRetry As Boolean = True, Optional ByVal strMessage As String = "")
        Dim objUC As UCTranslation.Uc

        If m_ApplicationParameters.OldT500WVersion <= 2.03 Then
            Dim frmSoft As New VirtualCU.frmMachine(Me.m_ApplicationParameters, bRetry)
            Dim ts As UCTranslation.GenericUC
            frmSoft.Message = strMessage
            ' A startup virtual machine stored in the settings, other than "0", skips the dialog
            ' and loads its characteristics directly.
            If (m_ApplicationParameters.StartupVrtualMachine <> "0" AndAlso m_ApplicationParameters.StartupVrtualMachine <> "") Then
                frmSoft.GetMachineCaracteristics(m_ApplicationParameters.StartupVrtualMachine)
            Else
ShowMachineForm:
                Select Case frmSoft.ShowDialog(Me)
                    Case Windows.Forms.DialogResult.OK
                        bRetryConnectionTest = False
                    ' Retry tries the real connection again. If that still creates no panel the
                    ' dialog reopens; otherwise the sub ends without a virtual panel. Any other
                    ' result goes on to build the virtual machine.
                    Case Windows.Forms.DialogResult.Retry
                        bRetryConnectionTest = True
                        DisplayCUForms(False)
                        If Me.CCUControl Is Nothing Then GoTo ShowMachineForm
                        frmSoft.Dispose()
                        Exit Sub
                End Select
            End If
            ' objUC is read after this constructor, so the code relies on GenericUC to set it from
            ' the chosen machine.
            ts = New UCTranslation.GenericUC(frmSoft.Machine, objUC, Me.m_ApplicationParameters)
            frmSoft.Dispose()
        Else
            Dim frmSoft As New VirtualCU.frmNoConnections(Me.m_ApplicationParameters, strMessage)
            Dim ts As UCTranslation.GenericUC
            If (m_ApplicationParameters.StartupVrtualMachine <> "0" AndAlso m_ApplicationParameters.StartupVrtualMachine <> "") Then
                Select Case m_ApplicationParameters.StartupVrtualMachine
                    ' For these two stored startup names the setting is cleared in the registry
                    ' and the dialog is shown instead.
                    Case "P5000Z Pn", "XF500Zp"
                        RegEdit.keyConfiguration.SetValue("StartupVirtualMachine", "")
                    Case Else
                        frmSoft.GetMachineCaracteristics(m_ApplicationParameters.StartupVrtualMachine)
                        GoTo TheEnd
                End Select
            End If

ShowConnectionsForm:
            Select Case frmSoft.ShowDialog(Me)
                Case Windows.Forms.DialogResult.OK
                    bRetryConnectionTest = False
                Case Windows.Forms.DialogResult.Retry
                    bRetryConnectionTest = True
                    DisplayCUForms(False)
                    If Me.CCUControl Is Nothing Then GoTo ShowConnectionsForm
                    frmSoft.Dispose()
                    Exit Sub
                ' Ignore opens the connection wizard and then retries like Retry does, reopening
                ' the dialog while no panel exists.
                Case Windows.Forms.DialogResult.Ignore
                    ManageConnections()
                    DisplayCUForms(False)
                    If Me.CCUControl Is Nothing Then GoTo ShowConnectionsForm
                    frmSoft.Dispose()
                    Exit Sub
            End Select

TheEnd:
            ts = New UCTranslation.GenericUC(frmSoft.Machine, objUC, Me.m_ApplicationParameters)
            frmSoft.Dispose()
        End If

        ' For these two head names the before and after origin type columns of the files table
        ' default to "X".
        If objUC.m_Machine.Tete.Trim().ToUpper = "XF510SP" OrElse objUC.m_Machine.Tete.Trim().ToUpper = "XF510DP" Then
            objUC.tbFilesInformations.Columns("BEFOREORIGINTYPE").DefaultValue = "X"
            objUC.tbFilesInformations.Columns("AFTERORIGINTYPE").DefaultValue = "X"
        End If
        objUC.SetUnit(m_ApplicationParameters.Units)

        Dim iIndex As Integer
        ' CCUControl is either created with one slot or grown by one, so the new panel is always
        ' the last element.
        If Me.CCUControl Is Nothing Then
            iIndex = 0
            ReDim Me.CCUControl(iIndex)
        Else
            iIndex = Me.CCUControl.GetUpperBound(0) + 1
            ReDim Preserve CCUControl(iIndex)
        End If
        Me.CCUControl(iIndex) = New CCUControl(objUC, m_ApplicationParameters, Me)
        Me.CCUControl(iIndex).Dock = DockStyle.Fill
        ' The panel's events are routed to this form so language, file path, save, chrono and
        ' missing-file changes reach the shared state and the recent list.
        AddHandler Me.CCUControl(iIndex).LanguageChange, AddressOf SetInterfaceLanguage
        AddHandler Me.CCUControl(iIndex).FilePathChange, AddressOf FilePathChanged
        AddHandler Me.CCUControl(iIndex).MarkingFileSave, AddressOf MarkingFileSaved
        AddHandler Me.CCUControl(iIndex).ShowChronoChange, AddressOf ShowChronoChanged
        AddHandler Me.CCUControl(iIndex).RecentFileDoesntExist, AddressOf DeleteRecentFile

        Me.CCUControl(iIndex).mnuMarking.Enabled = False
        Me.Controls.Add(Me.CCUControl(iIndex))
        Me.CCUControl(iIndex).SetInterfaceLanguage("NoChange")
        Me.CCUControl(iIndex).m_UC.bVirtualCU = True
        ' Called without bMachineAdded, so the switcher is rebuilt but the current panel stays as
        ' it is.
        tlbCURefresh()
        RefreshTitle()

        RefreshRecentFiles()
    End Sub
#End Region

#Region "Menu Click"

#Region "TestConnect"
    ''' <summary>
    ''' The wizard's connection lists are copied back whatever the dialog result. The new parameters
    ''' go to every panel before the user is asked whether to test the connection.
    ''' </summary>
    Public Sub ManageConnections()
        Dim frmConnectionWizard As New ConnectionWizard.frmConnectionWizard(m_ApplicationParameters)
        frmConnectionWizard.ShowDialog(Me)

        m_ApplicationParameters.RS232Connections = frmConnectionWizard.RS232Connections
        m_ApplicationParameters.EthernetConnections = frmConnectionWizard.EthernetConnections
        frmConnectionWizard.Dispose()

        If Me.CCUControl Is Nothing Then Exit Sub
        For i As Integer = 0 To Me.CCUControl.GetUpperBound(0)
            CCUControl(i).ApplicationParameters = m_ApplicationParameters
        Next

        ' Trim("&") removes the access-key mark from the menu text used as the question.
        If MsgBox(Globalizer.GetString("mnuTestConnection").Trim("&"), MsgBoxStyle.YesNo, "?") = MsgBoxResult.Yes Then
            TestConnection()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Versions below 2.1 use the older machine form, later ones the virtual machine form.
    ''' Cancelling either adds nothing. The panel is appended the same way as in
    ''' ForceVirtualCUChoice.
    ''' </summary>
    Public Sub AddVirtualCU()
        Dim objUC As UCTranslation.Uc
        If m_ApplicationParameters.OldT500WVersion < 2.1 Then
            Dim frmSoft As New VirtualCU.frmMachine(Me.m_ApplicationParameters, False)
            Dim ts As UCTranslation.GenericUC
            frmSoft.Message = ""
            If frmSoft.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ts = New UCTranslation.GenericUC(frmSoft.Machine, objUC, Me.m_ApplicationParameters)
            Else
                Exit Sub
            End If
        Else
            Dim frmSoft As New VirtualCU.frmVirtualMachine(Me.m_ApplicationParameters)
            Dim ts As UCTranslation.GenericUC
            If frmSoft.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ts = New UCTranslation.GenericUC(frmSoft.Machine, objUC, Me.m_ApplicationParameters)
            Else
                Exit Sub
            End If
        End If

        If objUC.m_Machine.Tete.Trim().ToUpper = "XF510SP" OrElse objUC.m_Machine.Tete.Trim().ToUpper = "XF510DP" Then
            objUC.tbFilesInformations.Columns("BEFOREORIGINTYPE").DefaultValue = "X"
            objUC.tbFilesInformations.Columns("AFTERORIGINTYPE").DefaultValue = "X"
        End If
        objUC.SetUnit(m_ApplicationParameters.Units)

        Dim iIndex As Integer
        If Me.CCUControl Is Nothing Then
            iIndex = 0
            ReDim Me.CCUControl(iIndex)
        Else
            iIndex = Me.CCUControl.GetUpperBound(0) + 1
            ReDim Preserve CCUControl(iIndex)
        End If
        Me.CCUControl(iIndex) = New CCUControl(objUC, m_ApplicationParameters, Me)
        Me.CCUControl(iIndex).Dock = DockStyle.Fill
        AddHandler Me.CCUControl(iIndex).LanguageChange, AddressOf SetInterfaceLanguage
        AddHandler Me.CCUControl(iIndex).FilePathChange, AddressOf FilePathChanged
        AddHandler Me.CCUControl(iIndex).MarkingFileSave, AddressOf MarkingFileSaved
        AddHandler Me.CCUControl(iIndex).ShowChronoChange, AddressOf ShowChronoChanged
        AddHandler Me.CCUControl(iIndex).RecentFileDoesntExist, AddressOf DeleteRecentFile

        Me.CCUControl(iIndex).mnuMarking.Enabled = False
        Me.Controls.Add(Me.CCUControl(iIndex))
        Me.CCUControl(iIndex).SetInterfaceLanguage("NoChange")
        Me.CCUControl(iIndex).m_UC.bVirtualCU = True
        ' True makes tlbCURefresh click the new last item, so the new panel becomes current and
        ' CUItemsClick refreshes menu, title and recent list.
        tlbCURefresh(True)
    End Sub

#Region "Database"
    ''' <summary>
    ''' With more than one tab open the user can cancel here; otherwise every open marking file is
    ''' closed before the database dialog opens.
    ''' </summary>
    Public Sub DatabaseSetting()
        If Me.CCUControl(m_iCurrentCCU).DataTabControl.TabCount > 1 AndAlso MsgBox(Globalizer.GetString("AllOpenedMarkingFilesWillBeClosed"), MsgBoxStyle.OkCancel, Me.CCUControl(m_iCurrentCCU).mnuPreferences.Text) = MsgBoxResult.Cancel Then Exit Sub
        Me.CCUControl(m_iCurrentCCU).mnuCloseAll.PerformClick()

        Dim frmDB As New frmDatabase(m_ApplicationParameters, Me.CCUControl(m_iCurrentCCU).m_UC)
        If frmDB.ShowDialog(Me) Then
            ReadDatabaseProfiles()
        End If

        ' Every panel gets the shared parameters and the database profiles so all of them use the
        ' same profiles.
        For i As Integer = 0 To CCUControl.GetUpperBound(0)
            CCUControl(i).ApplicationParameters = m_ApplicationParameters
            CCUControl(i).m_UC.DatabaseProfiles = m_ApplicationParameters.DatabaseProfiles
        Next
        Me.RefreshMenu()
    End Sub
#End Region

#Region "Log File Configuration"
    ''' <summary>
    ''' Only OK stores the new log settings and copies the shared parameters into every panel.
    ''' </summary>
    Public Sub LogSetting()
        Dim frmLogFileConfiguration As New frmLogFileConfiguration(m_ApplicationParameters)
        If frmLogFileConfiguration.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.LogFileConfig = frmLogFileConfiguration.LogFileConf
            For i As Integer = 0 To CCUControl.GetUpperBound(0)
                CCUControl(i).ApplicationParameters = m_ApplicationParameters
            Next
        End If
    End Sub
#End Region

#Region "System Informations"
    ''' <summary>
    ''' Opens the system information dialog in the application's main colour.
    ''' </summary>
    Public Sub GetSystemInformations()
        Dim frmSystemInformations As New frmSystemInformations(m_ApplicationParameters.MainColor)
        frmSystemInformations.ShowDialog(Me)
    End Sub

#End Region

#End Region

End Class
