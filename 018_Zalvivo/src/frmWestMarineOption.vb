''' <summary>
''' For a West Marine boat, asks which plate to mark: Choice is True for the West Marine plate and
''' False for the standard one.
''' </summary>
Public Class frmWestMarineOption
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnWestMarine As New System.Windows.Forms.Button
    Friend WithEvents btnStandard As New System.Windows.Forms.Button

    ''' <summary>
    ''' Starts False, so closing the window without pressing a button leaves the standard plate,
    ''' with a Cancel result.
    ''' </summary>
    Public Choice As Boolean = False

    Public Sub New()
        MyBase.New()
        Me.Text = "West Marine"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New System.Drawing.Size(300, 86)
        btnWestMarine.SetBounds(12, 12, 276, 28)
        btnWestMarine.Text = "Plaque West Marine"
        ' Both buttons return OK, so only Choice, set by the Click handler before the dialog
        ' closes, tells which plate was picked.
        btnWestMarine.DialogResult = System.Windows.Forms.DialogResult.OK
        btnStandard.SetBounds(12, 46, 276, 28)
        btnStandard.Text = "Plaque standard"
        btnStandard.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Controls.AddRange(New System.Windows.Forms.Control() {btnWestMarine, btnStandard})
    End Sub

    Private Sub btnWestMarine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWestMarine.Click
        Choice = True
    End Sub

    Private Sub btnStandard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStandard.Click
        Choice = False
    End Sub
End Class
