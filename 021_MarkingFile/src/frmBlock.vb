' Shows a form that opens at 70% opacity and as wide as the primary screen's working area. Its two
' buttons raise or lower the opacity in steps of 0.1. Raising stops once opacity reaches 1, and
' lowering only steps down while opacity is above 0.2, so the form never goes nearly invisible.
' When Enter is released, the form raises RefreshText and then NeedRefresh, in that order. Code
' that subscribes to these events decides what the refresh does.
Partial Public Class frmBlock

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'applico opacità di default
        Me.Opacity = 0.7
        Me.Width = Screen.PrimaryScreen.WorkingArea.Width
    End Sub

    Private Sub btnIncreaseOpacity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncreaseOpacity.Click
        If Me.Opacity < 1 Then
            Me.Opacity = Me.Opacity + 0.1
        End If
    End Sub

    Private Sub btnDecreaseOpacity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecreaseOpacity.Click
        If Me.Opacity > 0.2 Then
            Me.Opacity = Me.Opacity - 0.1
        End If
    End Sub

    Public Event RefreshText()
    Public Event NeedRefresh()

    Private Sub frmBlock_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If e.KeyData = Keys.Enter Then
            RaiseEvent RefreshText()
            RaiseEvent NeedRefresh()
        End If
    End Sub
End Class
