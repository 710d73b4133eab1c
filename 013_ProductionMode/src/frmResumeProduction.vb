''' <summary>
''' Asked when a production stopped in the middle of a batch: continue with what is left, start
''' the batch again, go on with the next record (only where bNextRecord is True) or stop.
''' ResumeMode is read after the dialog; closing it stops.
''' </summary>
Public Class frmResumeProduction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The controls are built in code in New rather than by a designer.
    ''' </summary>
    Friend WithEvents rbContinue As System.Windows.Forms.RadioButton
    Friend WithEvents rbBeginAgain As System.Windows.Forms.RadioButton
    Friend WithEvents rbNextRecord As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Starts at StopProduction. Cancel, Esc or the close box leave it unchanged, which is why
    ''' closing the dialog means stop.
    ''' </summary>
    Private m_ResumeMode As CommonStructure.ResumeProductionEnum = CommonStructure.ResumeProductionEnum.StopProduction

    Public Sub New(ByVal bNextRecord As Boolean)
        rbContinue = New System.Windows.Forms.RadioButton
        rbBeginAgain = New System.Windows.Forms.RadioButton
        rbNextRecord = New System.Windows.Forms.RadioButton
        btnOK = New System.Windows.Forms.Button
        btnCancel = New System.Windows.Forms.Button
        rbContinue.SetBounds(12, 12, 300, 20)
        rbContinue.Text = Globalizer.GetString("ResumeProduction")
        ' Continue is preselected, so pressing OK or Enter at once resumes at the current
        ' position.
        rbContinue.Checked = True
        rbBeginAgain.SetBounds(12, 36, 300, 20)
        rbBeginAgain.Text = Globalizer.GetString("NewProduction")
        rbNextRecord.SetBounds(12, 60, 300, 20)
        rbNextRecord.Text = Globalizer.GetString("NextRecord")
        ' When hidden, this button can't be checked. The Else in btnOK_Click can then never be
        ' reached, since one of the other two is always checked.
        rbNextRecord.Visible = bNextRecord
        btnOK.SetBounds(156, 92, 75, 23)
        ' Unlike Cancel, OK has no DialogResult of its own. Its Click handler sets ResumeMode
        ' first and then sets DialogResult, so the mode is in place before the dialog closes.
        btnOK.Text = "OK"
        btnCancel.SetBounds(237, 92, 75, 23)
        btnCancel.Text = Globalizer.GetString("btnCancel")
        btnCancel.DialogResult = DialogResult.Cancel
        Text = Globalizer.GetString("ResumeProduction")
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(324, 126)
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {rbContinue, rbBeginAgain, rbNextRecord, btnOK, btnCancel})
    End Sub

    Public ReadOnly Property ResumeMode() As CommonStructure.ResumeProductionEnum
        Get
            Return m_ResumeMode
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' The radio buttons share one container, so exactly one is checked. Continue maps to
        ' CurrentPosition, begin again to FirstElement, and the remaining case to GoToNextRecord.
        If rbContinue.Checked Then
            m_ResumeMode = CommonStructure.ResumeProductionEnum.CurrentPosition
        ElseIf rbBeginAgain.Checked Then
            m_ResumeMode = CommonStructure.ResumeProductionEnum.FirstElement
        Else
            m_ResumeMode = CommonStructure.ResumeProductionEnum.GoToNextRecord
        End If
        ' Setting DialogResult on a modal form closes it and returns OK from ShowDialog.
        DialogResult = DialogResult.OK
    End Sub
End Class
