' Modal dialog that asks the operator to confirm a marking cycle, showing the marking file and
' count as the production-mode configuration allows, and returns OK or Cancel.
Imports System.Windows.Forms
Public Class frmValidationBox
    Private Globalizer As New NorteDor.CGlobalize

    ''' <summary>
    ''' Convert.ToInt32 rounds the control's Decimal value to the nearest integer, halves to even;
    ''' read this after the dialog closes with OK.
    ''' </summary>
    Public ReadOnly Property NumberOfMarkings() As Integer
        Get
            Return Convert.ToInt32(nudMarkings.Value)
        End Get
    End Property

    Public Sub New(ByVal m_ProductionMode As CommonStructure.ProductionModeConfiguration, ByVal strMarkingFileName As String, ByVal iNumberOfMarkings As Integer)
        InitializeComponent()

        Me.Text = Globalizer.GetString("ValidationOfMarkingCycle")
        Me.lblNumberOfMarkings.Text = Globalizer.GetString("NumberOfMarkings")
        Me.btnOk.Text = Globalizer.GetString("btnOk")
        Me.btnCancel.Text = Globalizer.GetString("btnCancel")

        lblMarkingFile.Visible = m_ProductionMode.bShowMarkingFileName
        lblMarkingFile.Text = strMarkingFileName
        nudMarkings.Visible = m_ProductionMode.bShowNumberOfMarkings
        nudMarkings.Enabled = m_ProductionMode.bAllowModificationOnNumberOfMarkings
        ' Assigning Value throws if iNumberOfMarkings falls outside the control's Minimum–Maximum
        ' range.
        nudMarkings.Value = iNumberOfMarkings
        lblNumberOfMarkings.Visible = m_ProductionMode.bShowNumberOfMarkings

        ' Selects the whole displayed value, for example two characters for 12, so typing replaces
        ' it.
        If nudMarkings.Enabled = True Then
            Me.nudMarkings.Select(0, Me.nudMarkings.Value.ToString.Length)
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The caller sees Cancel and should ignore NumberOfMarkings.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
