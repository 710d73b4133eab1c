' Handles the main form's user login, switching between machine panels (CCUControl entries), the
' recently opened files menu, and the creation of virtual machine panels. Login decides from the
' startup access mode whether the login dialog must appear, then writes the chosen user into the
' window title. Each new panel is appended to the CCUControl array and wired to the form's
' handlers. tlbCURefresh then rebuilds the shared panel drop-down and clicks one item, which docks
' that panel and refreshes the menu, title and recent files. m_iCurrentCCU is the index that the
' refresh and recent-file methods read, so it must point at a valid panel before they run. The
' recent file list is kept both in m_RecentlyOpenedFiles.Files and in the registry key
' keyRecentFiles, whose value names are the slot numbers, and the code updates both together.
#Region " Imports "

Imports NorteDor.CGlobalize
Imports CommonStructure
Imports ExternalData
Imports BlocksUC5G

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

#Region " Login "

    ''' <summary>
    ''' Sets the admin mode and the connected user name, either directly or through the login
    ''' dialog. With bShowInterface False at startup, the access settings decide whether the dialog
    ''' is needed. A password or several operators force it, while a single operator without a
    ''' password is logged in as Operators(0) without it, so at least one operator must exist. One
    ''' particular spec name bypasses everything and logs in as the non-admin operator "OP".
    ''' </summary>
    Private Sub Login(ByVal bShowInterface As Boolean)  ' True when pressing Switchuser button

        Dim LoginForm As New UsersManagement.frmLoginV2(m_ApplicationParameters)
        Dim iStartIndex As Integer

        If (m_ApplicationParameters.SpecName = "GALTATO D13186") AndAlso (Not bShowInterface) Then
            m_ApplicationParameters.AccessParameters.LastAccessAdmin = False
            m_ApplicationParameters.AdminMode = False
            m_ApplicationParameters.ConnectedUserName = "OP"
        Else
            'Default mode for welcome interface:
            Dim bForcedTimeOut As Boolean = False
        ' The GoTo statements in the Last case come back here with bShowInterface now True, so the
        ' Select is skipped and control falls through to LoginLoop.
        WelcomeLoop:
            If Not bShowInterface Then

                ' Show the welcome GUI only if we come from a timeout or a timein was requested
                Select Case m_ApplicationParameters.StartupAccessMode
                    Case StartupAccessModeEnum.Last
                        If m_ApplicationParameters.AccessParameters.LastAccessAdmin Then
                            m_ApplicationParameters.AdminMode = True
                        Else
                            m_ApplicationParameters.AdminMode = False
                            ' A non-admin last access follows the same rules as the Operator mode
                            ' below. The dialog is required if operators have passwords or if
                            ' there is more than one operator to choose from.
                            If m_ApplicationParameters.AccessParameters.PasswordForOperators Then
                                bShowInterface = True
                                bForcedTimeOut = True
                                GoTo WelcomeLoop
                            ElseIf m_ApplicationParameters.Operators.Length > 1 Then
                                bShowInterface = True
                                bForcedTimeOut = True
                                GoTo WelcomeLoop
                            Else
                                m_ApplicationParameters.ConnectedUserName = m_ApplicationParameters.Operators(0).Name
                                GoTo SkipLogin
                            End If
                        End If
                    Case StartupAccessModeEnum.Admin
                        m_ApplicationParameters.AdminMode = True
                    ' Unlike the Last case, no GoTo is needed here, because leaving the Select
                    ' with bShowInterface True reaches LoginLoop directly.
                    Case StartupAccessModeEnum.[Operator]
                        m_ApplicationParameters.AdminMode = False
                        If m_ApplicationParameters.AccessParameters.PasswordForOperators Then
                            bShowInterface = True
                            bForcedTimeOut = True
                        ElseIf m_ApplicationParameters.Operators.Length > 1 Then
                            bShowInterface = True
                            bForcedTimeOut = True
                        Else
                            m_ApplicationParameters.ConnectedUserName = m_ApplicationParameters.Operators(0).Name
                            GoTo SkipLogin
                        End If
                End Select   'Login Form is not shown
            End If

' When the dialog was forced (bForcedTimeOut), a cancelled dialog is shown again, so a user must
' be chosen. From the Switch user button, cancelling disposes the form and returns, which leaves
' the current user and the title unchanged.
LoginLoop:
            If bShowInterface Then
                ' DefaultUser is the login list's index: 0 preselects the admin, 1 the first operator.
                LoginForm.DefaultUser = IIf(m_ApplicationParameters.AdminMode, 0, 1)
                LoginForm.ShowDialog(Me)
                If LoginForm.DialogResult <> DialogResult.OK Then
                    If bForcedTimeOut Then
                        GoTo LoginLoop
                    Else
                        LoginForm.Dispose()
                        Exit Sub
                    End If
                End If
            End If

            ' The result is stored twice: LastAccessAdmin is what the Last startup mode reads next
            ' time, and AdminMode applies to the current session.
            m_ApplicationParameters.AccessParameters.LastAccessAdmin = LoginForm.AdminMode
            m_ApplicationParameters.AdminMode = LoginForm.AdminMode
            m_ApplicationParameters.ConnectedUserName = LoginForm.UserName
            LoginForm.Dispose()

        End If

' Reached by the direct operator logins and after the dialog. Both paths end by passing the
' parameters to the tree view and rewriting the title.
SkipLogin:
        RefreshParametersTreeView()

        ' Everything from the first "[" onward, and the blanks before it, is removed so that
        ' repeated logins do not stack user suffixes or spaces in the title.
        iStartIndex = Me.Text.IndexOf("[")
        If iStartIndex <> -1 Then
            Me.Text = Me.Text.Remove(iStartIndex, (Me.Text.Length - iStartIndex)).TrimEnd()
        End If

        ' For example, a title "Soft v1 [OP]" is first cut to "Soft v1" and then becomes "Soft v1
        ' [ADMIN]" when the user ADMIN logs in.
        Me.Text &= " [" & m_ApplicationParameters.ConnectedUserName & "]"

    End Sub

#End Region

    ''' <summary>
    ''' Its signature matches the UnhandledExceptionEventHandler delegate. It shows only the
    ''' exception's message in a modal message box and does not end the process.
    ''' </summary>
    Private Sub MyHandler(ByVal sender As Object, ByVal args As UnhandledExceptionEventArgs)

        Dim e As Exception = CType(args.ExceptionObject, Exception)
        MsgBox("MyHandler caught : " & e.Message, MsgBoxStyle.OkOnly)

    End Sub

    ''' <summary>
    ''' Click handler for the items built in tlbCURefresh. It clears the form's controls and docks
    ''' the chosen panel so that it fills the whole form.
    ''' </summary>
    Private Sub CUItemsClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim control As Control

        For Each control In Me.Controls
            Me.Controls.Remove(control)
        Next

        ' Tag holds the panel's index in CCUControl, set in tlbCURefresh. It becomes the current
        ' index before any refresh runs.
        m_iCurrentCCU = CType(sender, ToolStripMenuItem).Tag

        Me.CCUControl(m_iCurrentCCU).Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.CCUControl(m_iCurrentCCU))

        ' All three refreshes read m_iCurrentCCU, which is why it is assigned first.
        RefreshMenu()
        RefreshTitle()
        RefreshRecentFiles()

    End Sub

    ''' <summary>
    ''' Makes the current panel visible and calls its MenuAccess, so this method relies on
    ''' m_iCurrentCCU being valid.
    ''' </summary>
    Public Sub RefreshMenu()

        Me.CCUControl(m_iCurrentCCU).Visible = True
        Me.CCUControl(m_iCurrentCCU).MenuAccess()

    End Sub

    ''' <summary>
    ''' Rebuilds one menu item per panel. Virtual panels get " (V)", and real panels whose machine
    ''' is not connected are disabled. A single new drop-down is shared by every panel's
    ''' btnConnectionConfig button, so the same list appears whichever panel is shown. Finally it
    ''' clicks an item, which runs CUItemsClick and selects the panel.
    ''' </summary>
    Private Sub tlbCURefresh(Optional ByVal bMachineAdded As Boolean = False)

        Dim index As Integer

        Dim oldDropDown As ToolStripDropDown = Nothing
        ' The old drop-down is found through the first item's Owner before the items are replaced,
        ' because after the loop tsmiCU holds only new items. It is disposed only after every
        ' button points at the new one.
        If tsmiCU IsNot Nothing AndAlso tsmiCU.Length > 0 AndAlso tsmiCU(0) IsNot Nothing Then oldDropDown = TryCast(tsmiCU(0).Owner, ToolStripDropDown)
        ' Keeps the item array the same size as CCUControl, which must not be Nothing here. For
        ' example, three panels give items 0 to 2, and item n's Tag is n.
        ReDim Preserve tsmiCU(Me.CCUControl.GetUpperBound(0))
        For index = 0 To tsmiCU.GetUpperBound(0)

            tsmiCU(index) = New ToolStripMenuItem
            tsmiCU(index).Text = Me.CCUControl(index).CUProperties.Name

            If Me.CCUControl(index).m_UC.bVirtualCU Then
                tsmiCU(index).Text &= " (V)"
            ElseIf Not Me.CCUControl(index).m_UC.m_Machine.Connected Then
                tsmiCU(index).Enabled = False
            End If

            tsmiCU(index).Checked = False
            tsmiCU(index).Tag = index
            AddHandler tsmiCU(index).Click, AddressOf CUItemsClick

        Next index

        If Not tsmiCU(0) Is Nothing Then

            Dim ddn As New ToolStripDropDown

            ddn.Items.AddRange(tsmiCU)

            For index = 0 To Me.CCUControl.GetUpperBound(0)

                Me.CCUControl(index).btnConnectionConfig.DropDown = ddn

            Next
            If oldDropDown IsNot Nothing Then oldDropDown.Dispose()

            If bMachineAdded Then   'Select the last added virtual CU
                ' The newest panel is always the last entry of CCUControl, so with three panels
                ' item 2 is clicked.
                ddn.Items(tsmiCU.GetUpperBound(0)).PerformClick()
            Else    ' New item has the first default connection
                ' Without an added machine, the first panel becomes the current one again.
                m_iCurrentCCU = 0
                ddn.Items(0).PerformClick()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the current panel's recent files menu from Files, skipping slots that are Nothing
    ''' or empty. i counts the menu items added and j is the slot number. For example, Files = {"a",
    ''' "", "c"} gives item 0 "a" with Tag 0 and item 1 "c" with Tag 2.
    ''' </summary>
    Private Sub RefreshRecentFiles()

        Dim i As Integer
        Dim j As Integer

        If Not Me.CCUControl Is Nothing Then

            Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems.Clear()

            If Not m_RecentlyOpenedFiles.Files Is Nothing Then

                i = 0
                For j = 0 To m_RecentlyOpenedFiles.Files.GetUpperBound(0)
                    If m_RecentlyOpenedFiles.Files(j) IsNot Nothing AndAlso Not m_RecentlyOpenedFiles.Files(j) = "" Then
                        'Not deleted
                        Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems.Add(m_RecentlyOpenedFiles.Files(j))
                        ' The item is addressed by i, not j, because skipped slots make menu
                        ' positions differ from slot numbers. The Tag keeps the slot for
                        ' OpenRecentFile and AddFileToRecentFiles.
                        Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems(i).Tag = j
                        AddHandler Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems(i).Click, AddressOf OpenRecentFile
                        i += 1
                    End If
                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' The clicked item's Text is the full path and its Tag is the slot number, which is also the
    ''' registry value name.
    ''' </summary>
    Private Sub OpenRecentFile(ByVal sender As Object, ByVal e As EventArgs)

        If Not Me.CCUControl Is Nothing Then

            Dim miClickedItem As ToolStripItem
            miClickedItem = CType(sender, ToolStripItem)

            If System.IO.File.Exists(miClickedItem.Text) Then
                Me.CCUControl(m_iCurrentCCU).OpenSpecificStartFile(miClickedItem.Text)
            Else
                ' A missing file has its slot emptied and its menu item removed instead
                ' of being opened.
                CommonStructure.RegEdit.keyRecentFiles.SetValue(miClickedItem.Tag.ToString, "")
                Me.m_RecentlyOpenedFiles.Files(CInt(miClickedItem.Tag)) = String.Empty
                Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems.Remove(miClickedItem)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles a panel's FilePathChange event. It records the path both in CurrentSoftFile and in
    ''' strCurrentFilePath, which RefreshTitle appends to the title. Only an open (bOpen True) moves
    ''' the file to the front of the recent list.
    ''' </summary>
    Private Sub FilePathChanged(ByVal strFilePath As String, ByVal bOpen As Boolean)

        ' Set the SoftwareFileInfo "Path" property
        CommonStructure.CurrentSoftFile.Path = strFilePath

        Me.strCurrentFilePath = strFilePath

        RefreshTitle()

        If bOpen Then
            AddFileToRecentFiles(strFilePath)
        End If

    End Sub

    ''' <summary>
    ''' Saving a marking file also moves it to the front of the recent list.
    ''' </summary>
    Private Sub MarkingFileSaved(ByVal strFilePath As String)
        AddFileToRecentFiles(strFilePath)
    End Sub

    ''' <summary>
    ''' Keeps a most-recently-used list whose length is fixed by Files' upper bound, mirroring every
    ''' change in the registry. A path already in the menu moves to slot 0, and the slots above it
    ''' shift down by one. A new path is put in slot 0 after the whole list shifts down, and the
    ''' last slot's content is dropped. The comparison with menu text is exact and case-sensitive.
    ''' </summary>
    Private Sub AddFileToRecentFiles(ByVal strFilePath As String)

        Dim j As Integer

        For j = 0 To Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems.Count - 1
            If Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems(j).Text = strFilePath Then
                Dim iSlot As Integer = CInt(Me.CCUControl(m_iCurrentCCU).mnuRecentlyOpened.DropDownItems(j).Tag)
                ' Slot 0 means the file is already first, so nothing changes and the menu is not
                ' rebuilt.
                If iSlot > 0 Then   'Otherwise nothing to do
                    ' For example, with Files = {A,B,C,D} and C (slot 2) reopened: i=1 copies B
                    ' into slot 2, i=0 copies A into slot 1, then C goes to slot 0, giving
                    ' {C,A,B,D}. Slots after the original position are untouched.
                    For i As Integer = iSlot - 1 To 0 Step -1
                        Me.m_RecentlyOpenedFiles.Files(i + 1) = Me.m_RecentlyOpenedFiles.Files(i)
                        CommonStructure.RegEdit.keyRecentFiles.SetValue((i + 1), Me.m_RecentlyOpenedFiles.Files(i))
                    Next
                    Me.m_RecentlyOpenedFiles.Files(0) = strFilePath
                    CommonStructure.RegEdit.keyRecentFiles.SetValue(0, strFilePath)
                    RefreshRecentFiles()
                End If
                Exit Sub
            End If
        Next

        ' In Visual Basic, a Nothing string compares equal to "", so an unset slot also counts as
        ' empty here. When one is found, the shift still covers every slot from the last down to
        ' 1. For example, {A,B,""} plus D gives {D,A,B}.
        For i As Integer = 0 To Me.m_RecentlyOpenedFiles.Files.GetUpperBound(0)
            If Me.m_RecentlyOpenedFiles.Files(i) = "" Then
                ' The loop runs downward so each slot is copied before it is overwritten. The
                ' registry values are copied from the registry's own previous entries, not from
                ' Files.
                For l As Integer = Me.m_RecentlyOpenedFiles.Files.GetUpperBound(0) To 1 Step -1
                    Me.m_RecentlyOpenedFiles.Files(l) = Me.m_RecentlyOpenedFiles.Files(l - 1)
                    CommonStructure.RegEdit.keyRecentFiles.SetValue(l.ToString, CommonStructure.RegEdit.keyRecentFiles.GetValue((l - 1).ToString))
                Next
                Me.m_RecentlyOpenedFiles.Files(0) = strFilePath
                CommonStructure.RegEdit.keyRecentFiles.SetValue(0, strFilePath)
                ' Jumps past the full-list shift so that the shift is not done a second time.
                GoTo RefreshRecentFiles
            End If
        Next

        ' List full: the same downward shift drops the last entry. For example, {A,B,C} plus D
        ' gives {D,A,B}.
        For l As Integer = Me.m_RecentlyOpenedFiles.Files.GetUpperBound(0) To 1 Step -1
            Me.m_RecentlyOpenedFiles.Files(l) = Me.m_RecentlyOpenedFiles.Files(l - 1)
            CommonStructure.RegEdit.keyRecentFiles.SetValue(l.ToString, CommonStructure.RegEdit.keyRecentFiles.GetValue((l - 1).ToString))
        Next

        Me.m_RecentlyOpenedFiles.Files(0) = strFilePath
        CommonStructure.RegEdit.keyRecentFiles.SetValue(0, strFilePath)

RefreshRecentFiles:
        RefreshRecentFiles()

    End Sub

    ''' <summary>
    ''' Copies the panel's ShowChrono setting into the form's own parameters after a panel raises
    ''' ShowChronoChange.
    ''' </summary>
    Private Sub ShowChronoChanged()

        m_ApplicationParameters.ShowChrono = Me.CCUControl(m_iCurrentCCU).ApplicationParameters.ShowChrono

    End Sub

    ' Remove the non existed file from the registry
    Private Sub DeleteRecentFile(ByVal iIndex As Integer)

        CommonStructure.RegEdit.keyRecentFiles.DeleteValue(Me.m_RecentlyOpenedFiles.Files(iIndex))
        ' Only the slot is cleared. The menu keeps its item until RefreshRecentFiles runs again
        ' and skips the empty slot.
        Me.m_RecentlyOpenedFiles.Files(iIndex) = String.Empty

    End Sub

    ''' <summary>
    ''' Without a current panel, the title is only the software name, an optional beta revision and
    ''' the user. With a panel, the title also shows the version formatted "Fixed" (two decimals,
    ''' e.g. 2.5 becomes "2.50"), the upper-cased spec name, the machine name, one status suffix and
    ''' the current file path.
    ''' </summary>
    Private Sub RefreshTitle()

        Dim strTitle As String

        strTitle = m_ApplicationParameters.SoftwareName
        If m_ApplicationParameters.bBetaVersion Then
            strTitle &= " beta" & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Revision
        End If
        strTitle &= " [" & Me.m_ApplicationParameters.ConnectedUserName & "]"

        If Not Me.CCUControl Is Nothing Then
            If Not Me.CCUControl(m_iCurrentCCU) Is Nothing Then

                If m_ApplicationParameters.bBetaVersion Then
                    strTitle = m_ApplicationParameters.SoftwareName & " v" & Format(m_ApplicationParameters.GalleLioVersion, "Fixed") & " beta" & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Revision & _
                               m_ApplicationParameters.SpecName.ToUpper & " [" & m_ApplicationParameters.ConnectedUserName & "] - " & Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.Name
                Else
                    strTitle = m_ApplicationParameters.SoftwareName & " v" & Format(m_ApplicationParameters.GalleLioVersion, "Fixed") & " " & _
                               m_ApplicationParameters.SpecName.ToUpper & " [" & m_ApplicationParameters.ConnectedUserName & "] - " & Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.Name
                End If

                ' Only one suffix is added, in this priority: the serial number if it is non-empty
                ' and the machine is connected, then " (V)" for a virtual panel, then the reset
                ' default marker.
                If Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.Serie <> "" AndAlso Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.Connected Then
                    strTitle &= " (" & Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.Serie & ")"
                ElseIf Me.CCUControl(m_iCurrentCCU).m_UC.bVirtualCU Then
                    strTitle &= " (V)"
                ElseIf Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.ResetDefault Then
                    strTitle &= " (RESET DEFAULT)"
                End If

                strTitle &= " - " & Me.strCurrentFilePath

            End If
        End If

        Me.Text = strTitle

    End Sub

    ''' <summary>
    ''' The current panel's parameter configuration control gets the form's shared parameter object
    ''' only when panels exist and a machine is connected.
    ''' </summary>
    Private Sub RefreshParametersTreeView()

        If Not Me.CCUControl Is Nothing AndAlso Me.MachineConnected Then

            Me.CCUControl(m_iCurrentCCU).ParametersConfigurationControl.m_ApplicationParameters = Me.m_ApplicationParameters

        End If

    End Sub

#Region "Machine Connected"

    ''' <summary>
    ''' Asks whether to continue with the machine. Yes calls ExitErrorMode and AcquitDefault for the
    ''' current index and then DisplayCUForms(False). No falls back to choosing a virtual machine.
    ''' </summary>
    Private Sub MachineInIndependentMode()

        If MsgBox(Globalizer.GetString("IndependenteMachineStart"), MsgBoxStyle.YesNo, "?") = MsgBoxResult.Yes Then
            UC(m_iCurrentCCU).ExitErrorMode()
            UC(m_iCurrentCCU).AcquitDefault()
            DisplayCUForms(False)
        Else
            ForceVirtualCUChoice()
        End If

    End Sub

    ''' <summary>
    ''' Creates a virtual machine panel when no real panel can be used. The dialog depends on
    ''' OldT500WVersion: 2.03 or lower uses frmMachine, higher uses frmNoConnections. AddVirtualCU
    ''' uses 2.1 as its limit, so a version such as 2.05 gets different dialogs in the two methods.
    ''' A configured startup machine skips the dialog. oUC is passed to the GenericUC constructor
    ''' and read afterwards.
    ''' </summary>
    Private Sub ForceVirtualCUChoice(Optional ByVal bRetry As Boolean = True, Optional ByVal strMessage As String = "")

        Dim oUC As UCTranslation.Uc

        If m_ApplicationParameters.OldT500WVersion <= 2.03 Then
            Dim VCU As New VirtualCU.frmMachine(Me.m_ApplicationParameters, bRetry)

            VCU.Message = strMessage
            'Start with the startup virtual machine when one is set
            If Me.m_ApplicationParameters.StartupVrtualMachine <> "0" AndAlso Me.m_ApplicationParameters.StartupVrtualMachine <> "" Then
                VCU.GetMachineCaracteristics(Me.m_ApplicationParameters.StartupVrtualMachine)
            Else
' The label sits on the Select so that a Retry which still leaves no panels can show the dialog
' again.
ShowMachineForm: Select Case VCU.ShowDialog(Me)
                    Case System.Windows.Forms.DialogResult.OK
                        Me.bRetryConnectionTest = False
                    Case System.Windows.Forms.DialogResult.Retry
                        Me.bRetryConnectionTest = True
                        ' If DisplayCUForms produced panels, no virtual machine is needed and the
                        ' method returns without creating one.
                        Me.DisplayCUForms(False)
                        If Not Me.CCUControl Is Nothing Then
                            VCU.Dispose()
                            Exit Sub
                        End If
                        GoTo ShowMachineForm
                    Case Else
                        Exit Sub
                End Select
            End If

            Dim oGenericUC As New UCTranslation.GenericUC(VCU.Machine, oUC, Me.m_ApplicationParameters)
        Else
            Dim VCU As New VirtualCU.frmNoConnections(Me.m_ApplicationParameters, strMessage)
            Dim vcuResult As System.Windows.Forms.DialogResult

            ' The startup machine is used only if its name is a subkey of keyMachines. Otherwise
            ' the setting is cleared in memory and the dialog is shown.
            If Me.m_ApplicationParameters.StartupVrtualMachine <> "0" AndAlso Me.m_ApplicationParameters.StartupVrtualMachine <> "" Then
                Dim alMachinesList As New ArrayList
                alMachinesList.AddRange(CommonStructure.RegEdit.keyMachines.GetSubKeyNames)
                If Not alMachinesList.Contains(Me.m_ApplicationParameters.StartupVrtualMachine) Then
                    Me.m_ApplicationParameters.StartupVrtualMachine = ""
                Else
                    VCU.GetMachineCaracteristics(Me.m_ApplicationParameters.StartupVrtualMachine)
                    GoTo SkipMachineChoiceRead
                End If
            End If

LoopCU:     vcuResult = VCU.ShowDialog(Me)
            Select Case vcuResult
                Case System.Windows.Forms.DialogResult.OK
                    Me.bRetryConnectionTest = False
                    GoTo SkipMachineChoiceRead

                Case System.Windows.Forms.DialogResult.Ignore
                    ' Ignore opens the connection wizard first, then tries the connections again
                    ' exactly like Retry.
                    Me.ManageConnections()
                    Me.DisplayCUForms(False)
                    If Not Me.CCUControl Is Nothing Then
                        VCU.Dispose()
                        Exit Sub
                    End If
                    GoTo LoopCU

                Case System.Windows.Forms.DialogResult.Retry
                    Me.bRetryConnectionTest = True
                    Me.DisplayCUForms(False)
                    If Not Me.CCUControl Is Nothing Then
                        VCU.Dispose()
                        Exit Sub
                    End If
                    GoTo LoopCU

                ' Any other result returns without adding a panel, so CCUControl stays as it was.
                Case Else
                    VCU.Dispose()
                    Exit Sub
            End Select
SkipMachineChoiceRead:
            Dim oGenericUC As New UCTranslation.GenericUC(VCU.Machine, oUC, Me.m_ApplicationParameters)
            VCU.Dispose()
        End If

        ' The head name is trimmed and upper-cased before comparing, so case and surrounding
        ' blanks do not matter. These two heads change the default of both origin type columns.
        If oUC.m_Machine.Tete.Trim.ToUpper = "XF510SP" OrElse oUC.m_Machine.Tete.Trim.ToUpper = "XF510DP" Then
            oUC.tbFilesInformations.Columns("BEFOREORIGINTYPE").DefaultValue = "X"
            oUC.tbFilesInformations.Columns("AFTERORIGINTYPE").DefaultValue = "X"
        End If

        oUC.SetUnit(Me.m_ApplicationParameters.Units)

        Dim i As Integer

        ' The array grows by one and the new panel is always appended at the end, at index 0 when
        ' there were none.
        If Me.CCUControl Is Nothing Then
            i = 0
            ReDim Preserve CCUControl(i)
        Else
            i = Me.CCUControl.GetUpperBound(0) + 1
            ReDim Preserve Me.CCUControl(i)
        End If

        ' The panel's events are routed to this form, so file path changes, saves, language and
        ' chrono changes, and missing recent files are handled centrally.
        Me.CCUControl(i) = New CCUControl(oUC, Me.m_ApplicationParameters, Me)
        Me.CCUControl(i).Dock = System.Windows.Forms.DockStyle.Fill
        AddHandler Me.CCUControl(i).LanguageChange, AddressOf Me.SetInterfaceLanguage
        AddHandler Me.CCUControl(i).FilePathChange, AddressOf Me.FilePathChanged
        AddHandler Me.CCUControl(i).MarkingFileSave, AddressOf Me.MarkingFileSaved
        AddHandler Me.CCUControl(i).ShowChronoChange, AddressOf Me.ShowChronoChanged
        AddHandler Me.CCUControl(i).RecentFileDoesntExist, AddressOf Me.DeleteRecentFile
        Me.CCUControl(i).mnuMarking.Enabled = False
        Me.Controls.Add(Me.CCUControl(i))
        Me.CCUControl(i).SetInterfaceLanguage("NoChange")
        ' Set before tlbCURefresh so that the new panel's item gets the " (V)" suffix and stays
        ' enabled.
        Me.CCUControl(i).m_UC.bVirtualCU = True

        ' Without an argument, tlbCURefresh clicks item 0, so the first panel becomes current, not
        ' necessarily the new one.
        tlbCURefresh()

        Me.RefreshTitle()

        Me.RefreshRecentFiles()

    End Sub

#End Region

    ''' <summary>
    ''' Only an OK result copies the RS232 and Ethernet connections and pushes the parameters to
    ''' every panel. RS232 connections are examined only when there are no Ethernet connections at
    ''' all. An active connection of either kind sets bIsEthernet and leads to the offer to test the
    ''' connections.
    ''' </summary>
    Public Sub ManageConnections()

        Dim ConnectionWizard As New ConnectionWizard.frmConnectionWizard(Me.m_ApplicationParameters)

        If ConnectionWizard.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Me.m_ApplicationParameters.RS232Connections = ConnectionWizard.RS232Connections
            Me.m_ApplicationParameters.EthernetConnections = ConnectionWizard.EthernetConnections
            If Not Me.CCUControl Is Nothing Then

                For index As Integer = 0 To Me.CCUControl.GetUpperBound(0)
                    Me.CCUControl(index).ApplicationParameters = Me.m_ApplicationParameters
                Next

                Dim bIsEthernet As Boolean = False
                If Me.m_ApplicationParameters.EthernetConnections IsNot Nothing AndAlso _
                   Me.m_ApplicationParameters.EthernetConnections.Length > 0 Then
                    For index As Integer = 0 To Me.m_ApplicationParameters.EthernetConnections.Length - 1
                        If Me.m_ApplicationParameters.EthernetConnections(index).Active Then
                            bIsEthernet = True
                            Exit For
                        End If
                    Next
                ElseIf Me.m_ApplicationParameters.RS232Connections IsNot Nothing AndAlso _
                       Me.m_ApplicationParameters.RS232Connections.Length > 0 Then
                    For index As Integer = 0 To Me.m_ApplicationParameters.RS232Connections.Length - 1
                        If Me.m_ApplicationParameters.RS232Connections(index).Active Then
                            bIsEthernet = True
                            Exit For
                        End If
                    Next
                End If
                If bIsEthernet Then
                    ' Trim removes only leading and trailing "&" accelerator marks, so the menu
                    ' caption can serve as the prompt text.
                    If MsgBox(Globalizer.GetString("mnuTestConnection").Trim(New Char() {"&"c}), MsgBoxStyle.YesNo, "?") = MsgBoxResult.Yes Then
                        Me.TestConnection()
                    End If
                End If
            End If
        End If
        ConnectionWizard.Dispose()

    End Sub

    ''' <summary>
    ''' Adds a virtual machine panel on request. Versions below 2.1 use frmMachine, others
    ''' frmVirtualMachine, and any result other than OK adds nothing. The panel is built as in
    ''' ForceVirtualCUChoice.
    ''' </summary>
    Public Sub AddVirtualCU()

        Dim oUC As UCTranslation.Uc

        If Me.m_ApplicationParameters.OldT500WVersion < 2.1 Then
            Dim VCU As New VirtualCU.frmMachine(Me.m_ApplicationParameters, False)
            VCU.Message = ""

            If VCU.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim oGenericUC As New UCTranslation.GenericUC(VCU.Machine, oUC, Me.m_ApplicationParameters)
        Else
            Dim VCU As New VirtualCU.frmVirtualMachine(Me.m_ApplicationParameters)

            If VCU.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim oGenericUC As New UCTranslation.GenericUC(VCU.Machine, oUC, Me.m_ApplicationParameters)
        End If

        If oUC.m_Machine.Tete.Trim.ToUpper = "XF510SP" OrElse oUC.m_Machine.Tete.Trim.ToUpper = "XF510DP" Then
            oUC.tbFilesInformations.Columns("BEFOREORIGINTYPE").DefaultValue = "X"
            oUC.tbFilesInformations.Columns("AFTERORIGINTYPE").DefaultValue = "X"
        End If

        oUC.SetUnit(Me.m_ApplicationParameters.Units)

        Dim i As Integer

        If Me.CCUControl Is Nothing Then
            i = 0
            ReDim Preserve CCUControl(i)
        Else
            i = Me.CCUControl.GetUpperBound(0) + 1
            ReDim Preserve Me.CCUControl(i)
        End If

        Me.CCUControl(i) = New CCUControl(oUC, Me.m_ApplicationParameters, Me)
        Me.CCUControl(i).Dock = System.Windows.Forms.DockStyle.Fill
        AddHandler Me.CCUControl(i).LanguageChange, AddressOf Me.SetInterfaceLanguage
        AddHandler Me.CCUControl(i).FilePathChange, AddressOf Me.FilePathChanged
        AddHandler Me.CCUControl(i).MarkingFileSave, AddressOf Me.MarkingFileSaved
        AddHandler Me.CCUControl(i).ShowChronoChange, AddressOf Me.ShowChronoChanged
        AddHandler Me.CCUControl(i).RecentFileDoesntExist, AddressOf Me.DeleteRecentFile
        Me.CCUControl(i).mnuMarking.Enabled = False
        Me.Controls.Add(Me.CCUControl(i))
        Me.CCUControl(i).SetInterfaceLanguage("NoChange")
        Me.CCUControl(i).m_UC.bVirtualCU = True

        ' True selects the new, last item. Its click handler then refreshes the menu, title and
        ' recent files, so no explicit refresh is needed here.
        tlbCURefresh(True)

    End Sub

    ''' <summary>
    ''' A tab count of 1 or less is treated as no open marking files, so no confirmation is asked.
    ''' Otherwise Cancel aborts before anything is closed. All files are closed before the database
    ''' dialog opens.
    ''' </summary>
    Public Sub DatabaseSetting()

        If (Me.CCUControl(m_iCurrentCCU).DataTabControl.TabCount <= 1) OrElse (MsgBox(Globalizer.GetString("AllOpenedMarkingFilesWillBeClosed"), MsgBoxStyle.OkCancel, Me.CCUControl(Me.m_iCurrentCCU).mnuPreferences.Text) <> MsgBoxResult.Cancel) Then
            Me.CCUControl(m_iCurrentCCU).mnuCloseAll.PerformClick()

            Dim DatabaseConfiguration As New frmDatabase(Me.m_ApplicationParameters, Me.CCUControl(Me.m_iCurrentCCU).m_UC)
            Dim bQuitNeeded As Boolean
            ' CBool turns any nonzero DialogResult into True. For example, OK (1) and Cancel (2)
            ' both lead to ReadDatabaseProfiles, and only None (0) does not.
            bQuitNeeded = CBool(DatabaseConfiguration.ShowDialog(Me))
            If bQuitNeeded Then
                Me.ReadDatabaseProfiles()
            End If

            ' Every panel, not only the current one, receives the parameters and the profile list.
            For i As Integer = 0 To Me.CCUControl.GetUpperBound(0)
                Me.CCUControl(i).ApplicationParameters = Me.m_ApplicationParameters
                Me.CCUControl(i).m_UC.DatabaseProfiles = Me.m_ApplicationParameters.DatabaseProfiles
            Next

            Me.RefreshMenu()
        End If

    End Sub

    ''' <summary>
    ''' On OK, stores the new log configuration and pushes the parameters to every panel. CCUControl
    ''' must not be Nothing here.
    ''' </summary>
    Public Sub LogSetting()

        Dim LogFileConfiguration As New frmLogFileConfiguration(Me.m_ApplicationParameters)

        If LogFileConfiguration.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Me.m_ApplicationParameters.LogFileConfig = LogFileConfiguration.LogFileConf
            For i As Integer = 0 To Me.CCUControl.GetUpperBound(0)
                Me.CCUControl(i).ApplicationParameters = Me.m_ApplicationParameters
            Next

        End If

    End Sub

    ''' <summary>
    ''' Shows the system information dialog using the secondary color from the parameters.
    ''' </summary>
    Public Sub GetSystemInformations()

        Dim SystemInformations As New frmSystemInformations(Me.m_ApplicationParameters.SecondaryColor)

        SystemInformations.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' After confirmation, saves any open files and calls DisplayCUForms(True). If panels exist,
    ''' the title and recent files are refreshed. Otherwise a virtual machine is forced, with the
    ''' "no machine connected" message.
    ''' </summary>
    Public Sub TestConnection()

        If (Me.CCUControl(m_iCurrentCCU).DataTabControl.TabCount <= 1) OrElse (MsgBox(Globalizer.GetString("AllOpenedMarkingFilesWillBeClosed"), MsgBoxStyle.OkCancel, Me.CCUControl(Me.m_iCurrentCCU).mnuPreferences.Text) <> MsgBoxResult.Cancel) Then
            If Not Me.CCUControl Is Nothing AndAlso Me.CCUControl(m_iCurrentCCU).DataTabControl.TabCount > 1 Then
                Me.CCUControl(Me.m_iCurrentCCU).SaveAllFilesBeforeClosing()

            End If
            Me.DisplayCUForms(True)
            If Not Me.CCUControl Is Nothing Then
                Me.RefreshTitle()
                Me.RefreshRecentFiles()
            Else
                Me.ForceVirtualCUChoice(True, Me.Globalizer.GetString("NoMachineConnected"))
            End If

        End If

    End Sub

End Class
