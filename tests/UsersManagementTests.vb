Imports CommonStructure
Imports Microsoft.Win32
Imports UsersManagement
Imports Xunit

''' <summary>
''' Screens of 017 with the registry keys of RegEdit pointed at a test key of the current user,
''' deleted afterwards.
''' </summary>
<Collection("Registry")>
Public Class UsersManagementTests
    Implements IDisposable

    ''' <summary>
    ''' A new GUID per instance gives each test its own key under the current user, so runs never
    ''' see each other's operators, and Dispose can remove the whole tree.
    ''' </summary>
    Private ReadOnly m_strTestKey As String = "Software\UsersManagementTests_" & Guid.NewGuid().ToString("N")
    Private m_Parameters As ApplicationParameters

    Public Sub New()
        ' RegEdit's shared keys are replaced before each test. From here on, every screen that
        ' writes through them writes under the test key and not under the program's real one.
        Dim keyTest As RegistryKey = Registry.CurrentUser.CreateSubKey(m_strTestKey)
        RegEdit.keyOperators = keyTest.CreateSubKey("Operators")
        RegEdit.keyConfiguration = keyTest.CreateSubKey("Configuration")
        RegEdit.keyOperatorAccess = keyTest.CreateSubKey("OperatorAccess")
        ' The registry and m_Parameters.Operators both start with the single operator OP, password
        ' OP, so the screens and the login see the same list.
        RegEdit.keyOperators.CreateSubKey("OP").SetValue("Password", "OP")

        m_Parameters.Operators = New OperatorStuct() {New OperatorStuct With {.Name = "OP", .Password = "OP"}}
        m_Parameters.AccessParameters.PasswordForOperators = True
        m_Parameters.AdminPass = "adm"
        m_Parameters.MainColor = Color.White
        m_Parameters.SecondaryColor = Color.White
    End Sub

    ''' <summary>
    ''' With False, DeleteSubKeyTree does not throw when the key is already gone.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree(m_strTestKey, False)
    End Sub

    ''' <summary>
    ''' Searches child controls at any depth and takes the first match. No match throws on the (0)
    ''' index, and a control of another type fails the cast.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal strName As String) As T
        Return CType(form.Controls.Find(strName, True)(0), T)
    End Function

    ''' <summary> Answers the next frmNewModifyOperator the program opens, as a user would. </summary>
    Private Shared Sub AnswerOperatorDialog(ByVal strName As String, ByVal strPassword As String)
        ' The timer polls every 50 ms on the UI thread while the dialog's message loop runs. It
        ' must be started before the click that opens the dialog, because that click returns only
        ' once the dialog is closed.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If TypeOf f Is frmNewModifyOperator Then
                        ' It stops before answering, so a later tick cannot answer the same dialog
                        ' twice or answer another one.
                        timer.Stop()
                        ' Nothing keeps the name the dialog already shows, as when an operator is
                        ' modified and only the password changes.
                        If strName IsNot Nothing Then Find(Of TextBox)(f, "txtName").Text = strName
                        Find(Of TextBox)(f, "txtPassword").Text = strPassword
                        Find(Of Button)(f, "btnOk").PerformClick()
                        Return
                    End If
                Next
            End Sub
        timer.Start()
    End Sub


    ''' <summary>
    ''' Shows the login non-modally and clicks OK. The caller reads DialogResult, UserName and
    ''' AdminMode from the returned form and must dispose it.
    ''' </summary>
    Private Function LogIn(ByVal strUser As String, ByVal strPassword As String) As frmLoginV2
        Dim form As New frmLoginV2(m_Parameters)
        form.Show()
        ' The combo's items must be plain strings equal to the user name for this assignment to
        ' select one.
        Find(Of ComboBox)(form, "cmbUsers").SelectedItem = strUser
        Find(Of TextBox)(form, "txtPassword").Text = strPassword
        Find(Of Button)(form, "btnOk").PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub Operator_AddedModifiedDeleted_InRegistry_AndLogsIn()
        Using form As New frmUsersManagement(m_Parameters)
            form.Show()
            AnswerOperatorDialog("Paul", "pw1")
            Find(Of Button)(form, "btnAdd").PerformClick()
            ' The add is written to the registry at once, before the screen is closed.
            Assert.Equal("pw1", RegEdit.keyOperators.OpenSubKey("Paul").GetValue("Password"))

            Dim lstv As ListView = Find(Of ListView)(form, "lstvOperators")
            ' OP comes from the parameters and is listed first, so the operator just added is the
            ' item at index 1.
            lstv.Items(1).Selected = True
            AnswerOperatorDialog(Nothing, "pw2")
            Find(Of Button)(form, "btnModify").PerformClick()
            Assert.Equal("pw2", RegEdit.keyOperators.OpenSubKey("Paul").GetValue("Password"))

            ' The login form reads operators only from the parameters, so the screen's edited list
            ' is copied in before logging in.
            m_Parameters.Operators = form.Operators
            Using frmLogin As frmLoginV2 = LogIn("Paul", "pw2")
                Assert.Equal(DialogResult.OK, frmLogin.DialogResult)
                Assert.Equal("Paul", frmLogin.UserName)
                Assert.False(frmLogin.AdminMode)
            End Using

            lstv.Items(1).Selected = True
            Find(Of Button)(form, "btnDelete").PerformClick()
            Assert.Null(RegEdit.keyOperators.OpenSubKey("Paul"))
            ' After the delete, the screen's list holds OP alone again, matching the registry.
            Assert.Equal(New String() {"OP"}, form.Operators.Select(Function(o) o.Name).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Login_AdminWithItsPassword_AndOperatorWithoutPasswordWhenNoneAsked()
        ' "Admin" is logged in with AdminPass ("adm") and not with an operator's password.
        Using admin As frmLoginV2 = LogIn("Admin", "adm")
            Assert.Equal(DialogResult.OK, admin.DialogResult)
            Assert.True(admin.AdminMode)
        End Using

        Using form As New frmUsersManagement(m_Parameters)
            form.Show()
            Find(Of CheckBox)(form, "chkPasswordForOperators").Checked = False
            ' Unchecking saves at once, as the string form of the Boolean.
            Assert.Equal("False", RegEdit.keyConfiguration.GetValue("PasswordForOperators"))
            ' Copied into the parameters so that the next login stops asking operators for a
            ' password.
            m_Parameters.AccessParameters.PasswordForOperators = form.PasswordForOperators
        End Using
        Using op As frmLoginV2 = LogIn("OP", "")
            Assert.Equal(DialogResult.OK, op.DialogResult)
            Assert.False(op.AdminMode)
            Assert.Equal("OP", op.UserName)
        End Using
    End Sub

    <Fact>
    Public Sub OperatorAccess_Applied_ToRegistryUnderItsValueNames()
        ' Preset in the parameters so that the form opens with chkText already checked.
        m_Parameters.OperatorAccess.Text = True
        Using form As New frmOperatorAccess(m_Parameters)
            form.Show()
            Assert.True(Find(Of CheckBox)(form, "chkText").Checked)
            Find(Of CheckBox)(form, "chkText").Checked = False
            Find(Of CheckBox)(form, "chkHours").Checked = True
            Find(Of RadioButton)(form, "rdbAllBlocks").Checked = True
            ' Apply writes all three settings. Hours is the value name for the HoursCodes
            ' property, and choosing all blocks stores ApplyOnlyOnFirstBlock as False.
            Find(Of Button)(form, "btnApply").PerformClick()
            Assert.False(form.OperatorAccess.Text)
            Assert.True(form.OperatorAccess.HoursCodes)
        End Using
        ' Checked after the form is disposed, so the values must already be in the registry.
        Assert.Equal("False", RegEdit.keyOperatorAccess.GetValue("Text"))
        Assert.Equal("True", RegEdit.keyOperatorAccess.GetValue("Hours"))
        Assert.Equal("False", RegEdit.keyOperatorAccess.GetValue("ApplyOnlyOnFirstBlock"))
    End Sub

    <Fact>
    Public Sub OperatorsList_UserAdded_SavedInAccessMdbUnderCommonFiles()
        ' CommonFilesDir (HKLM, as on Windows) points at a temporary folder for this test.
        Dim strRoot As String = IO.Path.Combine(IO.Path.GetTempPath(), "oplist_" & Guid.NewGuid().ToString("N"))
        ' Records whether SOFTWARE\Microsoft existed, so the Finally block removes the tree only
        ' when this test created it.
        Dim bNewKey As Boolean = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft") Is Nothing
        Dim keyVersion As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion")
        ' The previous value is kept so it can be restored, or deleted when there was none.
        Dim oPrevious As Object = keyVersion.GetValue("CommonFilesDir")
        keyVersion.SetValue("CommonFilesDir", strRoot)
        Try
            Using form As New frmOperatorsList
                form.Show()
                Find(Of TextBox)(form, "txtName").Text = "Paul"
                Find(Of TextBox)(form, "txtPwd").Text = "pw"
                Find(Of Button)(form, "btnAddUser").PerformClick()
                ' Clicking OK saves the list; the database file is expected under the redirected
                ' common files folder.
                Find(Of Button)(form, "btnOk").PerformClick()
            End Using

            Dim tb As New DataTable("TUsers")
            Dim db As New Database.CDatabase(strRoot & "\Qualavik\Common\Access.mdb")
            db.DataTableInitialisation(tb, New OleDb.OleDbDataAdapter, Nothing, Nothing)
            db.DataTablePopulating(tb, New OleDb.OleDbDataAdapter, Nothing, Nothing)
            ' One row in TUsers: name, password and the role given to a user added on this screen.
            Assert.Equal(New Object() {"Paul", "pw", "Operator"}, tb.Rows(0).ItemArray)
        Finally
            If oPrevious Is Nothing Then keyVersion.DeleteValue("CommonFilesDir") Else keyVersion.SetValue("CommonFilesDir", oPrevious)
            If bNewKey Then Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft", False)
            ' The folder exists only if the form created the database in it.
            If IO.Directory.Exists(strRoot) Then IO.Directory.Delete(strRoot, True)
        End Try
    End Sub
End Class
