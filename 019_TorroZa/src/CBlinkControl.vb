Public Class CBlinkControl
    'The code uses a timer with an interval and simply toggles the back color to blink it'
    'Was needed for a company that thought that the best place to put a notification of a '
    'hardware fault was on a 6mm high and 50mm wide area in the center of a screen'
#Region "Private declarations"
    Private WithEvents tmrBlinkText As New Timer
    Private m_ctrl As Control
    Private bVisible As Boolean = True
    Private m_Text As String
#End Region

    Public Sub New(ByRef ctrl As Control, ByVal Interval As Integer)
        MyBase.New()
        Me.m_ctrl = ctrl
        ' The text is captured once here, and StopBlinking writes this value back, replacing any
        ' later text change.
        m_Text = m_ctrl.Text
        ' Each colour lasts Interval ms, so one full on/off cycle takes twice that.
        tmrBlinkText.Interval = Interval
    End Sub

    Public Sub Dispose()
        StopBlinking()
        tmrBlinkText.Dispose()
    End Sub

    Public Sub StartBlinking()
        tmrBlinkText.Start()
    End Sub

    Public Sub StopBlinking()
        tmrBlinkText.Stop()
        m_ctrl.Text = m_Text
        m_ctrl.BackColor = System.Drawing.SystemColors.ControlDark
    End Sub

    Private Sub tmrBlinkText_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBlinkText.Tick
        ' bVisible starts True, so the first tick after construction shows ControlDark.
        bVisible = Not (bVisible)
        If bVisible Then
            m_ctrl.BackColor = System.Drawing.Color.LimeGreen
        Else
            m_ctrl.BackColor = System.Drawing.SystemColors.ControlDark
        End If
    End Sub
End Class
