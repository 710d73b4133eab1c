Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The program 023 started as its Main starts it: frmMain shown, with the registry keys it
''' creates (HKCU\Software\Velsatra) and the common files folder (HKLM, as on Windows) deleted
''' afterwards when the test made them.
''' </summary>
<Collection("Registry")>
Public Class SoftMainTests

    ' Answers the start's dialogs as a user would: the first virtual machine when no machine is
    ' connected, the first language when none was chosen yet.
    Private Shared m_Unexpected As New List(Of String)

    Private Shared Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms
            If TypeOf f Is VirtualCU.frmNoConnections AndAlso f.Visible Then
                Dim list As ListView = DirectCast(f.Controls.Find("lvVirtualMachines", True)(0), ListView)
                list.Items(0).Selected = True
                DirectCast(f.Controls.Find("btnOk", True)(0), Button).PerformClick()
                Exit For
            ElseIf f.Name = "frmLanguage" AndAlso f.Visible Then
                DirectCast(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                Exit For
            ElseIf Not TypeOf f Is SoftMain.frmMain AndAlso f.Visible AndAlso f.Modal Then
                ' Any other dialog (a message) is unexpected at the start: noted and closed.
                m_Unexpected.Add(f.Text)
                f.Close()
                Exit For
            End If
        Next
    End Sub

    ' Runs the start, hands the shown main form to the test, then closes it and clears what the
    ' start wrote.
    Private Shared Sub WithStartedProgram(ByVal test As Action(Of SoftMain.frmMain))
        Dim strCommon As String = IO.Path.Combine(IO.Path.GetTempPath(), "softmain_" & Guid.NewGuid().ToString("N"))
        Dim bNewMicrosoftKey As Boolean = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft") Is Nothing
        Dim keyVersion As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion")
        Dim oPrevious As Object = keyVersion.GetValue("CommonFilesDir")
        Dim bNewCompanyKey As Boolean = Registry.CurrentUser.OpenSubKey("Software\Velsatra") Is Nothing
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim uiCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        keyVersion.SetValue("CommonFilesDir", strCommon)
        ' The start reads its splash image and the virtual machines' fonts (Common) from, and
        ' writes the admin password file ps.ps to, the folder of the running executable (the test
        ' host here): what it lacks there is copied from the program's output for the test and
        ' removed afterwards; a password file already there is set aside and put back.
        Dim strSplash As String = IO.Path.Combine(Application.StartupPath, "splashscreen_velsatra.jpg")
        Dim strPassFile As String = IO.Path.Combine(Application.StartupPath, "ps.ps")
        Dim strData As String = IO.Path.Combine(Application.StartupPath, "Common")
        Dim bNewSplash As Boolean = Not IO.File.Exists(strSplash)
        Dim strOldPass As String = If(IO.File.Exists(strPassFile), IO.File.ReadAllText(strPassFile), Nothing)
        If strOldPass IsNot Nothing Then IO.File.Delete(strPassFile)
        Dim bNewData As Boolean = Not IO.Directory.Exists(strData)
        If bNewSplash Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "splashscreen_velsatra.jpg"), strSplash)
        If bNewData Then My.Computer.FileSystem.CopyDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Common"), strData)

        m_Unexpected.Clear()
        Dim tmrAnswer As New Timer With {.Interval = 200}
        AddHandler tmrAnswer.Tick, AddressOf AnswerDialogs
        ' An exception in the form's Load goes to Application.ThreadException, as in the program.
        Dim loadError As Exception = Nothing
        Dim onError As Threading.ThreadExceptionEventHandler = Sub(sender, e) loadError = e.Exception
        AddHandler Application.ThreadException, onError
        Dim frm As New SoftMain.frmMain
        Try
            tmrAnswer.Start()
            frm.Show()
            Application.DoEvents()
            If loadError IsNot Nothing Then Throw New Exception("Start failed", loadError)
            Assert.Empty(m_Unexpected)
            test(frm)
            Assert.Empty(m_Unexpected)
        Finally
            RemoveHandler Application.ThreadException, onError
            tmrAnswer.Stop()
            tmrAnswer.Dispose()
            frm.Close()
            Threading.Thread.CurrentThread.CurrentCulture = culture
            Threading.Thread.CurrentThread.CurrentUICulture = uiCulture
            If oPrevious Is Nothing Then keyVersion.DeleteValue("CommonFilesDir") Else keyVersion.SetValue("CommonFilesDir", oPrevious)
            If bNewMicrosoftKey Then Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft", False)
            If bNewCompanyKey Then Registry.CurrentUser.DeleteSubKeyTree("Software\Velsatra", False)
            If IO.Directory.Exists(strCommon) Then IO.Directory.Delete(strCommon, True)
            If bNewSplash Then IO.File.Delete(strSplash)
            If strOldPass IsNot Nothing Then IO.File.WriteAllText(strPassFile, strOldPass) Else IO.File.Delete(strPassFile)
            If bNewData Then IO.Directory.Delete(strData, True)
        End Try
    End Sub

    Private Shared Function MachineControl(ByVal frm As Form) As SoftMain.CCUControl
        Return frm.Controls.OfType(Of SoftMain.CCUControl)().Single()
    End Function

    Private Shared Function Tabs(ByVal ccu As SoftMain.CCUControl) As TabControl
        Return DirectCast(ccu.Controls.Find("DataTabControl", True)(0), TabControl)
    End Function

    <Fact>
    Public Sub Start_WithoutConnection_ShowsTheMainFormOnTheChosenVirtualMachine()
        WithStartedProgram(Sub(frm)
                               Assert.True(frm.Visible)
                               Assert.StartsWith("PW05 v3.01", frm.Text)
                               Dim ccu As SoftMain.CCUControl = MachineControl(frm)
                               ' The welcome tab of the virtual machine chosen in the no-connection dialog.
                               Assert.Equal(1, Tabs(ccu).TabCount)
                               Assert.Equal(ccu.CUProperties.Name, Tabs(ccu).TabPages(0).Text)
                               Assert.True(ccu.m_UC.bVirtualCU)
                               Assert.Null(ccu.FileInformation)
                               ' The admin password file is made at the first start with the default password.
                               Dim strPass As String = IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "ps.ps"))
                               Assert.Equal("12345", TFDongle.clsEncryption.DecryptString128Bit(strPass, "tech.sav"))
                               ' The operator OP is seeded with its password.
                               Assert.Equal("OP", CommonStructure.RegEdit.keyOperators.OpenSubKey("OP").GetValue("Password"))
                           End Sub)
    End Sub
End Class
