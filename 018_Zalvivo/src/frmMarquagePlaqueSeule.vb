''' <summary>
''' With two records and no label, asks which single plate to mark: Choice is 1 for the first
''' model, 2 for the second and 3 to keep both records.
''' </summary>
Public Class frmMarquagePlaqueSeule
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnFirst As New System.Windows.Forms.Button
    Friend WithEvents btnSecond As New System.Windows.Forms.Button
    Friend WithEvents btnBoth As New System.Windows.Forms.Button

    ''' <summary>
    ''' FirstModel and SecondModel must be set before the dialog is shown, since Load copies them
    ''' into the button texts only once.
    ''' </summary>
    Public FirstModel As String = ""
    Public SecondModel As String = ""
    ''' <summary>
    ''' Starts at 3, so closing the window without pressing a button leaves both records kept.
    ''' </summary>
    Public Choice As Integer = 3

    Public Sub New()
        MyBase.New()
        Me.Text = "Marquage plaque seule"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New System.Drawing.Size(300, 120)
        btnFirst.SetBounds(12, 12, 276, 28)
        btnSecond.SetBounds(12, 46, 276, 28)
        btnBoth.SetBounds(12, 80, 276, 28)
        btnBoth.Text = "Les deux plaques"
        ' Each button closes the dialog with OK after its Click handler has set Choice, so the
        ' caller tells the buttons apart only by Choice.
        For Each btn As System.Windows.Forms.Button In New System.Windows.Forms.Button() {btnFirst, btnSecond, btnBoth}
            btn.DialogResult = System.Windows.Forms.DialogResult.OK
        Next
        Me.Controls.AddRange(New System.Windows.Forms.Control() {btnFirst, btnSecond, btnBoth})
    End Sub

    Private Sub frmMarquagePlaqueSeule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnFirst.Text = FirstModel
        btnSecond.Text = SecondModel
    End Sub

    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        Choice = 1
    End Sub

    Private Sub btnSecond_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSecond.Click
        Choice = 2
    End Sub

    Private Sub btnBoth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBoth.Click
        Choice = 3
    End Sub
End Class
