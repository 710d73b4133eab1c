' Handles the main form's connection, preference and user menu actions. TestConnection,
' Preferences and Login first ask the user to confirm when a controller shows more than one data
' tab, and they stop on Cancel before changing anything. Each dialog is built from
' m_ApplicationParameters, and its results are copied back into that object. Preferences and Login
' then apply those parameters or their access rights to every entry of CCUControl. Unit and
' recent-file changes refresh the status bar and the recent-file menu only when the value really
' differs.
Imports System.Windows.Forms
Imports NorteDor
Imports CommonStructure
Imports Zalvivo
Imports Database
Imports ParametersConfiguration
Imports UCTranslation
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports General_Functions

Partial Public Class frmMain


    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After confirmation, saves the current controller's open files and rebuilds the controller
    ''' forms with DisplayCUForms(True). It then either refreshes the title and recent files, or,
    ''' when CCUControl is Nothing, forces a virtual controller choice with a no-machine message.
    ''' </summary>
    Public Sub TestConnection()

        Dim bCloseAll As Boolean
        Dim bResponse As Boolean

        ' Only the current controller is checked here. bResponse is True when the user pressed
        ' Cancel, which abandons the whole reconnection.
        If Not CCUControl Is Nothing AndAlso CCUControl(m_iCurrentCCU).DataTabControl.TabCount > 1 Then
            bResponse = MsgBox(Globalizer.GetString("AllOpenedMarkingFilesWillBeClosed"), MsgBoxStyle.OkCancel, _
            CCUControl(m_iCurrentCCU).mnuPreferences.Text) = MsgBoxResult.Cancel

            If bResponse Then
                Exit Sub
            End If
        End If
        ' The same test is repeated, so saving happens only when files were open and the user
        ' pressed OK. With CCUControl Nothing, nothing is saved.
        If Not CCUControl Is Nothing AndAlso CCUControl(m_iCurrentCCU).DataTabControl.TabCount > 1 Then
            bCloseAll = True
        Else
            bCloseAll = False
        End If
        If bCloseAll Then
            CCUControl(m_iCurrentCCU).SaveAllFilesBeforeClosing()
        End If

        DisplayCUForms(True)
        ' This test comes after DisplayCUForms, so it sees the controller array as that call left
        ' it.
        If Not Me.CCUControl Is Nothing Then
            RefreshTitle()
            RefreshRecentFiles()

        Else
            ForceVirtualCUChoice(True, Globalizer.GetString("NoMachineConnected"))
        End If

    End Sub


    ''' <summary>
    ''' Unlike TestConnection and Login, this reads CCUControl(m_iCurrentCCU) without a Nothing
    ''' test, so controllers must exist. All files are closed through the menu item's click handler
    ''' before the dialog opens, whatever result the dialog later returns.
    ''' </summary>
    Public Sub Preferences()

        Dim i As Integer
        Dim sOldUnits As String
        Dim iOldMaxRecentFiles As Integer
        Dim defresult As System.Windows.Forms.DialogResult
        Dim bResponse As Boolean
        'Si des fichiers sont ouverts : demander leur fermeture
        If CCUControl(m_iCurrentCCU).DataTabControl.TabCount > 1 Then
            bResponse = MsgBox(Globalizer.GetString("AllOpenedMarkingFilesWillBeClosed"), MsgBoxStyle.OkCancel, _
             CCUControl(m_iCurrentCCU).mnuPreferences.Text) = MsgBoxResult.Cancel

            If bResponse Then
                Exit Sub
            End If
        End If

        'fermer tous les fichiers
        Me.CCUControl(m_iCurrentCCU).mnuCloseAll.PerformClick()

        Dim fPreferences As New frmPreferences(m_ApplicationParameters)

        defresult = fPreferences.ShowDialog(Me)
        ' On OK, each setting is copied from the dialog. On Retry, everything is reloaded through
        ' ReadSotwareConfigurationAndPreferences. Any other result changes nothing, but the loop
        ' after this Select still runs.
        Select Case defresult

            'modif des préférences
            Case System.Windows.Forms.DialogResult.OK

                m_ApplicationParameters.OpeningFolder = fPreferences.OpenDirectory
                m_ApplicationParameters.SavingFolder = fPreferences.SaveDirectory
                m_ApplicationParameters.LogosFolder = fPreferences.LogosDirectory
                m_ApplicationParameters.FontsFolder = fPreferences.FontsDirectory
                m_ApplicationParameters.UseMouseSkillsOnTab = fPreferences.UseTabNavigation

                m_ApplicationParameters.ShowMarkingProgressWindow = fPreferences.ShowMarkingProgressWindow
                m_ApplicationParameters.ShowChrono = fPreferences.ShowChrono


                m_ApplicationParameters.clrBlockColor = fPreferences.SelectedBlockColor
                m_ApplicationParameters.clrUnselectedBlockColor = fPreferences.UnselectedBlockColor
                m_ApplicationParameters.StartupAccessMode = fPreferences.StartAccessMode
                m_ApplicationParameters.StartupMarkingFile = fPreferences.StartFile
                m_ApplicationParameters.LightMainToolbar = fPreferences.LightMainToolbar
                m_ApplicationParameters.StartupSynchronizeDateTime = fPreferences.SynchronizeDateHour
                m_ApplicationParameters.DisplayDeactivatedBlocks = fPreferences.DisplayDeactivatedBlocks
                m_ApplicationParameters.DisplayBlockNumberLabel = fPreferences.DisplayBlockNumberLabel

                m_ApplicationParameters.StartupVrtualMachine = fPreferences.VirtualCCUStartup



                ' Comparing before assigning keeps SetUnit and the label updates for real changes
                ' only. Choosing the unit already in use leaves the blocks untouched.
                If m_ApplicationParameters.Units <> fPreferences.Units Then
                    m_ApplicationParameters.Units = fPreferences.Units
                    'Changement d'unité : changer les blocs


                    Me.CCUControl(m_iCurrentCCU).m_UC.SetUnit(m_ApplicationParameters.Units)

                    ' These labels are built after SetUnit, so they show whatever CourseX and
                    ' CourseY hold once the new unit is set.
                    Me.CCUControl(m_iCurrentCCU).tsslX.Text = "X <= " & _
                    Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.CourseX

                    Me.CCUControl(m_iCurrentCCU).tsslY.Text = "Y <= " & _
                    Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.CourseY
                    Me.CCUControl(m_iCurrentCCU).tsslUnit.Text = m_ApplicationParameters.Units
                End If

                ' The new maximum is stored before ReadRecentFiles, so the list is re-read and the
                ' menu rebuilt with it.
                If m_ApplicationParameters.MaxRecentFiles <> fPreferences.MaxRecentFiles Then
                    m_ApplicationParameters.MaxRecentFiles = fPreferences.MaxRecentFiles
                    ReadRecentFiles()
                    RefreshRecentFiles()
                End If


            Case System.Windows.Forms.DialogResult.Retry 'Modif de la chaîne de M.C.
                sOldUnits = m_ApplicationParameters.Units
                iOldMaxRecentFiles = m_ApplicationParameters.MaxRecentFiles
                ' This reload replaces m_ApplicationParameters, so the checks below compare the
                ' reloaded values with the values saved before the reload.
                ReadSotwareConfigurationAndPreferences()

                If m_ApplicationParameters.Units <> sOldUnits Then
                    'Mise à jour de l'unite si necessaire

                    Me.CCUControl(m_iCurrentCCU).m_UC.SetUnit(m_ApplicationParameters.Units)

                    Me.CCUControl(m_iCurrentCCU).tsslX.Text = "X <= " & _
                    Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.CourseX

                    Me.CCUControl(m_iCurrentCCU).tsslY.Text = "Y <= " & _
                    Me.CCUControl(m_iCurrentCCU).m_UC.m_Machine.CourseY
                    Me.CCUControl(m_iCurrentCCU).tsslUnit.Text = m_ApplicationParameters.Units
                End If

                ' MaxRecentFiles was already set by the reload, so only the list and menu need
                ' rebuilding.
                If m_ApplicationParameters.MaxRecentFiles <> iOldMaxRecentFiles Then
                    ReadRecentFiles()
                    RefreshRecentFiles()
                End If


        End Select
        fPreferences.Dispose()

        ' Every controller is handed m_ApplicationParameters and recomputes its menu access. This
        ' also happens after Cancel, so the closing of files above is never left without a menu
        ' refresh.
        For i = 0 To CCUControl.GetUpperBound(0)
            CCUControl(i).ApplicationParameters = m_ApplicationParameters
            Me.CCUControl(i).MenuAccess()
        Next

    End Sub


    ''' <summary>
    ''' Unlike TestConnection, confirmation is asked when any controller, not only the current one,
    ''' has more than one tab.
    ''' </summary>
    Public Sub Login()

        Dim idxCCU As Integer
        Dim fLogin As UsersManagement.frmLoginV2
        Dim bResponse As Boolean

        'Refuser le Login pndt l'utilisation de l'outil si un fichier marquage est ouvert
        If Not CCUControl Is Nothing Then
            If Array.Exists(CCUControl, Function(ccu) ccu.DataTabControl.TabCount > 1) Then

                bResponse = MsgBox(Globalizer.GetString("AllOpenedMarkingFilesWillBeClosed"), MsgBoxStyle.OkCancel, _
                 CCUControl(m_iCurrentCCU).mnuPreferences.Text) = MsgBoxResult.Cancel

                If bResponse Then
                    Exit Sub
                End If
            End If
        End If

        fLogin = New UsersManagement.frmLoginV2(m_ApplicationParameters)
        'fermer les fichier ouverts avant le changement d'utilisateur
        If Not CCUControl Is Nothing Then
            ' Files are closed on every controller before the Login(True) overload runs. When
            ' SpecName equals one particular value, they stay open.
            For idxCCU = 0 To CCUControl.GetUpperBound(0)
                If m_ApplicationParameters.SpecName <> "OBTANIX YT612906 / YT639173" Then
                    Me.CCUControl(idxCCU).mnuCloseAll.PerformClick()
                End If

            Next idxCCU
        End If
        Login(True)


        If Not CCUControl Is Nothing Then
            For idxCCU = 0 To CCUControl.GetUpperBound(0)
                ' Each controller reapplies access rights from the parameters as they stand after
                ' login.
                Me.CCUControl(idxCCU).AccessManagement(m_ApplicationParameters)
            Next
        End If

    End Sub


    Public Sub AdminPasswordSetting()

        Dim fAdminPassword As New TorroZa.frmAdminPassword(m_ApplicationParameters)

        ' ReadPass re-reads the password only when the dialog returns OK. The dialog is disposed
        ' in either case.
        If fAdminPassword.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            'relecture du mot de passe
            ReadPass()
        End If
        fAdminPassword.Dispose()

    End Sub

    Public Sub OperatorsList()
        Dim fUsersManagement As New UsersManagement.frmUsersManagement(m_ApplicationParameters)
        ' The dialog result is not checked, so Operators and PasswordForOperators are copied back
        ' even when the user leaves without confirming.
        fUsersManagement.ShowDialog(Me)

        'récupérer le nouveau fichier Opetrators
        m_ApplicationParameters.Operators = fUsersManagement.Operators
        m_ApplicationParameters.AccessParameters.PasswordForOperators = fUsersManagement.PasswordForOperators
        fUsersManagement.Dispose()

    End Sub
    'autoriser l'acces restreint pour les opérateurs
    Public Sub OperatorModeSetting()
        Dim fOperatorModeSetting As New UsersManagement.frmOperatorAccess(m_ApplicationParameters)

        ' OperatorAccess is taken from the dialog only on OK. Any other result keeps the previous
        ' setting.
        If fOperatorModeSetting.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.OperatorAccess = fOperatorModeSetting.OperatorAccess
        End If
        fOperatorModeSetting.Dispose()
    End Sub

End Class
