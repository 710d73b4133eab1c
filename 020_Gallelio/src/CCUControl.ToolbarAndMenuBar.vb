Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "Toolbar"

    ''' <summary>
    ''' Toolbar buttons only forward to their menu items, so each action's logic lives in one menu
    ''' handler.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        'Fichier---Nouveau
        mnuNew.PerformClick()
    End Sub

    ''' <summary>
    ''' Like btnNew, this reaches mnuOpen's handler through PerformClick, which does nothing while
    ''' the menu item is disabled, so a toolbar button can be enabled and still have no effect.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        'Fichier---Ouvrir
        mnuOpen.PerformClick()
    End Sub
    ''' <summary>
    ''' The button's Enabled state is set by UpdateToolbar, separately from the Enabled state of
    ''' mnuSave, so the two can differ.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Fichier---Sauvegarder
        mnuSave.PerformClick()
    End Sub

    ''' <summary>
    ''' Preview is enabled by UpdateToolbar after marking finishes, and while ready to mark only for
    ''' one spec, but the menu item must also be enabled for this to act.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        mnuPreview.PerformClick()
    End Sub

    ''' <summary>
    ''' Marks once through the menu handler, so any checks done there also apply to the toolbar.
    ''' </summary>
    Private Sub btnMarkOnce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkOnce.Click
        'Marquage---Sur pièce
        mnuMarkOnce.PerformClick()
    End Sub

    Private Sub btnMarkNTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkNTimes.Click
        'Marquage---X fois
        mnuMarkNTimes.PerformClick()
    End Sub

    Private Sub btnMarkInfinite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkInfinite.Click
        'Marquage---Infini
        mnuMarkInfinite.PerformClick()
    End Sub

    ''' <summary>
    ''' The handler signature is the short form without ByVal, but it is wired the same way through
    ''' Handles.
    ''' </summary>
    Private Sub btnMarkingDataInput_Click(sender As Object, e As EventArgs) Handles btnMarkingDataInput.Click
        'Marquage---Data input
        mnuMarkingDataInput.PerformClick()
    End Sub

    ''' <summary>
    ''' Start and stop call the marking routines directly rather than going through a menu item.
    ''' </summary>
    Private Sub btnStartMarking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartMarking.Click
        ' No menu item sits in between, so the button's Enabled flag, set by UpdateToolbar, is the
        ' only gate before marking starts.
        LaunchMarking()
    End Sub

    Private Sub btnStopMarking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopMarking.Click
        ' UpdateToolbar enables Stop only in the ready-to-mark case without autonomous mode and
        ' without the progress window, and this handler adds no further check.
        StopMarking()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        ' Login goes through the menu so the exchange-folder scan check after login runs for the
        ' toolbar too.
        mnuLogin.PerformClick()
    End Sub

    Private Sub btnDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDatabase.Click
        ' In several statuses UpdateToolbar enables this button only in admin mode; Log and
        ' Preferences below follow the same rule.
        mnuDatabase.PerformClick()
    End Sub

    Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click
        mnuLog.PerformClick()
    End Sub

    Private Sub btnPreferences_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreferences.Click
        mnuPreferences.PerformClick()
    End Sub

    Private Sub btnXYOrigins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXYOrigins.Click
        ' The plural button forwards to the singular mnuXYOrigin, whose handler calls
        ' BackToOrigins.
        mnuXYOrigin.PerformClick()
    End Sub

    Private Sub btnDMCOrigin_Click(sender As Object, e As EventArgs) Handles btnDMCOrigin.Click
        mnuDMCOrigin.PerformClick()
    End Sub

    Private Sub btnZAxisOrigin_Click(sender As Object, e As EventArgs) Handles btnZAxisOrigin.Click
        mnuZAxisOrigin.PerformClick()
    End Sub

    Private Sub btnConnectionConfig_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionConfig.ButtonClick
        ' The handler uses ButtonClick, which a split button raises only for its main part, so
        ' choosing an entry from its drop-down does not open the connection manager.
        mnuConnections.PerformClick()
    End Sub
    Private Sub btnConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectionTest.Click
        mnuConnectionTest.PerformClick()
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        ' Quitting goes through mnuQuit, so both entry points close the parent form the same way.
        mnuQuit.PerformClick()
    End Sub

#End Region

#Region "MenuBar"

    Private Sub mnuLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogin.Click
        ' DirectCast requires the hosting form to be a frmMain, or the call fails; every menu
        ' handler below depends on the same thing. The condition that follows is checked after
        ' Login returns, so AdminMode already reflects the new login.
        DirectCast(Me.ParentForm, frmMain).Login()
        ' After login, the exchange folder scan starts automatically only for this one spec,
        ' outside admin mode, and only while the machine is connected.
        If m_ApplicationParameters.SpecName = "OBTANIX YT612906 / YT639173" AndAlso Not m_ApplicationParameters.AdminMode AndAlso m_UC.m_Machine.Connected Then
            ' The scan starts through the button's PerformClick, which does nothing if that button
            ' is disabled at this moment.
            btnStartExchangeFolderScan.PerformClick()
        End If
    End Sub
    Private Sub mnuAdminPassword_Click(sender As Object, e As EventArgs) Handles mnuAdminPassword.Click
        ' The password dialog and its logic belong to frmMain; this control only forwards the
        ' request.
        DirectCast(Me.ParentForm, frmMain).AdminPasswordSetting()
    End Sub
    Private Sub mnuOperators_Click(sender As Object, e As EventArgs) Handles mnuOperators.Click
        DirectCast(Me.ParentForm, frmMain).OperatorsList()
    End Sub
    Private Sub mnuOperatorModeSetting_Click(sender As Object, e As EventArgs) Handles mnuOperatorModeSetting.Click
        DirectCast(Me.ParentForm, frmMain).OperatorModeSetting()
    End Sub
    Private Sub mnuV9SerialNumberTellerix_Click(sender As Object, e As EventArgs) Handles mnuV9SerialNumberTellerix.Click
        ' The menu name is used as it stands; the work is done entirely by the frmMain method of
        ' the same name.
        DirectCast(Me.ParentForm, frmMain).V9SerialNumberTellerix()
    End Sub
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        DirectCast(Me.ParentForm, frmMain).DatabaseSetting()
    End Sub

    Private Sub mnuLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLog.Click
        DirectCast(Me.ParentForm, frmMain).LogSetting()
    End Sub

    ''' <summary>
    ''' The _1 suffix does not matter, because the handler is bound through Handles
    ''' mnuPreferences.Click.
    ''' </summary>
    Private Sub mnuPreferences_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreferences.Click
        DirectCast(Me.ParentForm, frmMain).Preferences()
    End Sub

    Private Sub mnuConnections_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConnections.Click
        DirectCast(Me.ParentForm, frmMain).ManageConnections()
    End Sub
    Private Sub mnuVirtualMachine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVirtualMachine.Click
        ' A virtual controller is added by frmMain rather than by this control, so any new tab or
        ' connection state comes from there.
        DirectCast(Me.ParentForm, frmMain).AddVirtualCU()
    End Sub

    Private Sub mnuConnectionTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConnectionTest.Click
        DirectCast(Me.ParentForm, frmMain).TestConnection()
    End Sub

    ''' <summary>
    ''' The handler name differs from its menu item, but Handles binds it to mnuSystemInformations.
    ''' </summary>
    Private Sub InformationsSystèmeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSystemInformations.Click
        DirectCast(Me.ParentForm, frmMain).GetSystemInformations()
    End Sub

    Private Sub mnuXYOrigin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuXYOrigin.Click
        ' UpdateToolbar enables the origin buttons only when the connection is master, yet the
        ' menu items reach these routines directly.
        BackToOrigins()
    End Sub

    Private Sub mnuDMCOrigin_Click(sender As Object, e As EventArgs) Handles mnuDMCOrigin.Click
        BackToDMCOrigin()
    End Sub

    Private Sub mnuZAxisOrigin_Click(sender As Object, e As EventArgs) Handles mnuZAxisOrigin.Click
        ' The Z axis has its own routine, separate from XY and DMC, so each origin can be reset
        ' independently.
        BackToZOrigin()
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuQuit.Click
        ' This closes the whole parent form, not just this control, so the form's own closing
        ' handling decides whether the application exits.
        ParentForm.Close()
    End Sub

    ''' <summary>
    ''' All fifteen language items share this one handler, so adding a language means adding it to
    ''' the Handles list and giving it a Tag.
    ''' </summary>
    Private Sub LangageChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        mnuFrancais.Click, mnuAnglais.Click, mnuAllemand.Click, mnuEspagnol.Click, mnuItalien.Click, mnuDanois.Click, mnuRoumain.Click, mnuPolonais.Click, mnuTcheque.Click, mnuJaponais.Click, mnuChinois.Click, mnuCoreen.Click, mnuRusse.Click, mnuBresilien.Click, mnuTurc.Click
        ' Each language menu item carries its language identifier in Tag. The late-bound
        ' sender.tag relies on Option Strict being off.
        SetInterfaceLanguage(sender.tag)
    End Sub

#End Region

End Class
