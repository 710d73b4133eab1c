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

#End Region

    Public Sub SetInterfaceLanguage()
        Dim Lang As New NorteDor.CGlobalize
        Lang.Globalize(Me)
    End Sub
End Class
