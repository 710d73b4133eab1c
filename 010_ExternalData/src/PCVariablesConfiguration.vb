' Loads the TVariables table from the shared PCVariables.mdb into a grid and saves edits back.
' Loading and saving share the same table and adapter fields. Add and Delete change only the grid
' until Apply copies its edits into the table and writes them out.
Imports System.Windows.Forms
Imports System.Data.OleDb
Public Class PCVariablesConfiguration
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        SetInterfaceLanguage()

        m_tbPCVariables.TableName = "TVariables"
        ' Field initialisers run before this body, so the database helper already exists; the
        ' adapter is set up before it fills the table.
        m_db.DataTableInitialisation(m_tbPCVariables, m_da, Nothing, Nothing)
        m_db.DataTablePopulating(m_tbPCVariables, m_da, Nothing, Nothing)
        dcgPCVariables.ShowRowSelector = True
        dcgPCVariables.Fill(m_tbPCVariables)
    End Sub

#End Region
    Private m_db As Database.CDatabase = New Database.CDatabase(Database.CDatabase.CommonFilesDir & "\Qualavik\Common\PCVariables.mdb")
    Private m_tbPCVariables As New DataTable
    Private m_da As New OleDbDataAdapter

    Public Sub SetInterfaceLanguage()
        Dim Lang As New NorteDor.CGlobalize
        Lang.Globalize(Me)
    End Sub


    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        dcgPCVariables.AddRow(Nothing)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim SelectedRow As Integer = dcgPCVariables.GetSelectedRow
        ' -1 means no row is selected, so nothing is deleted.
        If SelectedRow <> -1 Then
            dcgPCVariables.DeleteRow(SelectedRow)
        End If
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' Grid edits must reach the table first, or the update saves nothing new.
        dcgPCVariables.UpdateDatatable()


        Try
            Database.CDatabase.DataTableUpdate(m_tbPCVariables, m_da, Nothing)
        Catch Ex As DBConcurrencyException
            Dim strError As String = Ex.Message + ControlChars.NewLine
            ' A deleted row keeps only its original version, so its first column is read from
            ' that.
            If Ex.Row.RowState = DataRowState.Deleted Then
                strError += Convert.ToString(Ex.Row.Item(0, DataRowVersion.Original))
            Else
                strError += Convert.ToString(Ex.Row.Item(0))
            End If
            Dim strStack As String = Ex.StackTrace
            MsgBox(strStack)
            MessageBox.Show(strError)
        End Try
    End Sub
End Class
