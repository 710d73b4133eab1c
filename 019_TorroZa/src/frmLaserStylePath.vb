''' <summary>
''' Asks for the laser style program (the executable the cycle starts): the work folder dialog,
''' browsing for a program file instead of a folder, with the file as LaserStylePath.
''' </summary>
Public Class frmLaserStylePath
    Inherits frmWELVEDEXWorkFolder

    Public Property LaserStylePath() As String
        Get
            Return Me.Path
        End Get
        Set(ByVal value As String)
            Me.Path = value
        End Set
    End Property

    Protected Overrides Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ofdProgram As New OpenFileDialog
        ofdProgram.Filter = "Program|*.exe"
        ofdProgram.FileName = Me.Path
        ' A cancelled browse keeps the current path.
        If ofdProgram.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Path = ofdProgram.FileName
        End If
    End Sub

End Class
