Imports CommonStructure

''' <summary>
''' Asks how a production that stopped before the end of its batch goes on: from the interrupted
''' marking (the markings left), from the beginning (the whole batch), with the next record (only
''' offered when bNextRecord is set) or not at all. Closing the dialog stops the production.
''' </summary>
Public Class frmResumeProduction
    Inherits System.Windows.Forms.Form

    Private m_ResumeMode As ResumeProductionEnum = ResumeProductionEnum.StopProduction

    Public Sub New(ByVal bNextRecord As Boolean)
        MyBase.New()
        Me.Text = "Resume production"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink

        Dim pnlChoices As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Padding = New Padding(10)}
        AddChoice(pnlChoices, "Resume from the interrupted marking", ResumeProductionEnum.CurrentPosition)
        AddChoice(pnlChoices, "Start the batch again", ResumeProductionEnum.FirstElement)
        If bNextRecord Then AddChoice(pnlChoices, "Go on with the next record", ResumeProductionEnum.GoToNextRecord)
        AddChoice(pnlChoices, "Stop the production", ResumeProductionEnum.StopProduction)
        Me.Controls.Add(pnlChoices)
    End Sub

    Public ReadOnly Property ResumeMode() As ResumeProductionEnum
        Get
            Return m_ResumeMode
        End Get
    End Property

    Private Sub AddChoice(ByVal pnlChoices As FlowLayoutPanel, ByVal strText As String, ByVal eMode As ResumeProductionEnum)
        Dim btnChoice As New Button With {.Text = strText, .Tag = eMode, .Width = 280, .Height = 30}
        AddHandler btnChoice.Click, AddressOf Choice_Click
        pnlChoices.Controls.Add(btnChoice)
    End Sub

    Private Sub Choice_Click(ByVal sender As Object, ByVal e As EventArgs)
        m_ResumeMode = CType(CType(sender, Button).Tag, ResumeProductionEnum)
        Me.DialogResult = If(m_ResumeMode = ResumeProductionEnum.StopProduction, DialogResult.Cancel, DialogResult.OK)
    End Sub
End Class
