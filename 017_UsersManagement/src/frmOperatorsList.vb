Imports NorteDor
Imports CommonStructure
Imports Database

Public Class frmOperatorsList

#Region " Class Fields. "

    ''' <summary> Database from which take TUsers table </summary>
    Private Database As New Database.CDatabase( _
                CDatabase.CommonFilesDir & "\Qualavik\Common\Access.mdb")

    ''' <summary> Users data table </summary>
    Private tbUsers As New DataTable
    Private daUsers As New OleDb.OleDbDataAdapter

    ''' <summary> Language management </summary>
    Private Globalizer As New CGlobalize

#End Region

#Region " Public Features. "

    ''' <summary> frmOperatorsList Constructor </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Load information relative to users
        tbUsers.TableName = "TUsers"
        Database.DataTableInitialisation(tbUsers, daUsers, Nothing, Nothing)
        Database.DataTablePopulating(tbUsers, daUsers, Nothing, Nothing)

        ' Rename columns captions
        With tbUsers
            .Columns(0).ColumnName = String.Format("{0,10}", Globalizer.GetString("lblName"))
            .Columns(1).ColumnName = String.Format("{0,8}", Globalizer.GetString("lblPassword"))
            .Columns(2).ColumnName = String.Format("{0,0}", "Group")
        End With

        ' Show Users
        dcgUsers.ShowRowSelector = True
        dcgUsers.Fill(tbUsers)
        dcgUsers.Columns(2).Hide(True)

        'Update the language
        SetInterfaceLanguage()

    End Sub

    Public Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    Private Sub btnAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUser.Click

        If txtName.Text <> "" Then

            Dim i As Integer

            ' If a user of the same name already exists then return
            For i = 1 To dcgUsers.GetRowsCount
                If txtName.Text = dcgUsers.Columns(0).GetCellValue(i) Then
                    MsgBox("This user already exists")
                    txtName.Focus()
                    txtName.SelectAll()
                    Return
                End If
            Next

            ' If no password specified then focus to password
            If txtPwd.Text = "" Then
                txtPwd.Focus()
                Return
            End If

            ' Add new user in user table
            dcgUsers.AddRow(Nothing)
            i = dcgUsers.GetRowsCount
            dcgUsers.Columns(0).SetCellValue(i, txtName.Text)
            dcgUsers.Columns(1).SetCellValue(i, txtPwd.Text)
            dcgUsers.Columns(2).SetCellValue(i, "Operator")
            dcgUsers.Columns(2).Hide(True)

            ' Update controls
            dcgUsers.Refresh()

        End If
    End Sub

    Private Sub btnDeleteUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteUser.Click
        Dim i As Integer = dcgUsers.GetSelectedRow

        If i <> -1 Then
            dcgUsers.DeleteRow(i)
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        dcgUsers.UpdateDatatable()

        Try
            CDatabase.DataTableUpdate(tbUsers, daUsers, Nothing)

        Catch ex As DBConcurrencyException
            Dim ver As DataRowVersion = DataRowVersion.Default
            If ex.Row.RowState = DataRowState.Deleted Then ver = DataRowVersion.Original
            Dim msg As String = ex.Message & vbNewLine & CStr(ex.Row(0, ver))
            MsgBox(ex.StackTrace)
            MessageBox.Show(msg)
            Return

        End Try

        ' There has been a request to validate the list of user
        DialogResult = DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The changes are not validated
        DialogResult = DialogResult.Cancel
    End Sub

#End Region

End Class
