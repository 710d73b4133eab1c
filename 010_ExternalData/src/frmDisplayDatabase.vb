Imports System.Windows.Forms
Public Class frmDisplayDatabase
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal dtData As DataTable)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'Add any initialization after the InitializeComponent() call
        SetInterfaceLanguage()
        ' The designer's DataView forbids edit, add and delete, so the grid shows dtData
        ' read-only.
        Me.DataView.Table = dtData
    End Sub

    ''' <summary> Shows the table strTable read through the connection (edits only when bEditable). </summary>
    Public Sub New(ByVal connection As Data.OleDb.OleDbConnection, ByVal strTable As String, ByVal bEditable As Boolean)
        Me.New(ReadTable(connection, strTable))
        Me.DataView.AllowEdit = bEditable
        Me.DataView.AllowNew = bEditable
        Me.DataView.AllowDelete = bEditable
    End Sub

    Private Shared Function ReadTable(ByVal connection As Data.OleDb.OleDbConnection, ByVal strTable As String) As DataTable
        Dim dtData As New DataTable(strTable)
        Dim adapter As New Data.OleDb.OleDbDataAdapter("Select * From [" & strTable & "]", connection)
        adapter.Fill(dtData)
        Return dtData
    End Function

#End Region

    Public Sub SetInterfaceLanguage()
        Dim Lang As New NorteDor.CGlobalize
        Lang.Globalize(Me)
    End Sub
End Class
