Imports NorteDor
Imports CommonStructure

''' <summary>
''' Page listing the unit's counters (K0..K9) as the unit keeps them: type, current, start and end
''' values, increment, batch and reset.
''' </summary>
Public Class UCCountersConfiguration
    Inherits System.Windows.Forms.UserControl

    Private m_UC As UCTranslation.Uc
    Private m_ApplicationParameters As ApplicationParameters
    Private Globalizer As New CGlobalize
    Private dgvCounters As New DataGridView
    Private dtCounters As DataTable

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal pApplicationParams As ApplicationParameters)
        MyBase.New()
        m_UC = oUC
        m_ApplicationParameters = pApplicationParams

        ' Same check as the other pages: no answer to "st" means the unit takes no slave command.
        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
        If m_UC.m_CommunicationPort.ThreadReadUntilCR(500) = "" Then
            MsgBox(Globalizer.GetString("CCUNotInSlaveMode"), MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
            Me.Enabled = False
            Me.Visible = False
            Exit Sub
        End If

        Me.Dock = DockStyle.Fill
        Me.BackColor = m_ApplicationParameters.MainColor
        dgvCounters.Name = "dgvCounters"
        dgvCounters.Dock = DockStyle.Fill
        dgvCounters.ReadOnly = True
        dgvCounters.AllowUserToAddRows = False
        dgvCounters.AllowUserToDeleteRows = False
        dgvCounters.RowHeadersVisible = False
        Me.Controls.Add(dgvCounters)

        ' The columns shown, with the word that heads each.
        Dim Shown(,) As String = {{"KNUMBER", "Name"}, {"KTYPE", "Type"}, {"KCURRENT", "Current"}, {"KBEGINNING", "Start"}, _
                                  {"KEND", "End"}, {"KINCREMENT", "Increment"}, {"KBATCH", "Batch"}, {"KRAZ", "Reset"}}
        dgvCounters.AutoGenerateColumns = False
        For i As Integer = 0 To Shown.GetUpperBound(0)
            Dim oColumn As New DataGridViewTextBoxColumn
            oColumn.Name = Shown(i, 0)
            oColumn.DataPropertyName = Shown(i, 0)
            oColumn.HeaderText = Globalizer.GetString(Shown(i, 1))
            dgvCounters.Columns.Add(oColumn)
        Next

        dtCounters = m_UC.tbCounters.Clone()
        m_UC.GetCountersValues(dtCounters)
        dgvCounters.DataSource = dtCounters
    End Sub

End Class
