Imports NorteDor
Imports CommonStructure

''' <summary>
''' Page listing the date codes the unit marks: one tab each for the codes of the days in the
''' week, the days in the month, the months, the years and the hours.
''' </summary>
Public Class UCDateCodesConfiguration
    Inherits System.Windows.Forms.UserControl

    Private m_UC As UCTranslation.Uc
    Private m_ApplicationParameters As ApplicationParameters
    Private Globalizer As New CGlobalize
    Private tcCodes As New TabControl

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
        tcCodes.Name = "tcCodes"
        tcCodes.Dock = DockStyle.Fill
        Me.Controls.Add(tcCodes)

        Dim dt As DataTable
        dt = NewCodesTable()
        m_UC.GetDaysinWeeksCodesValues(dt)
        AddCodesPage("DaysCodes", dt)
        dt = NewCodesTable()
        m_UC.GetDaysinMonthCodesValues(dt)
        AddCodesPage("DaysInMonthCodes", dt)
        dt = NewCodesTable()
        m_UC.GetMonthsCodesValues(dt)
        AddCodesPage("MonthsCodes", dt)
        dt = NewCodesTable()
        m_UC.GetYearsCodesValues(dt)
        AddCodesPage("YearsCodes", dt)
        dt = NewCodesTable()
        m_UC.GetHoursCodesValues(dt)
        AddCodesPage("HoursCodes", dt)
    End Sub

    ''' <summary>
    ''' The unit's readers fill two columns: the day, month, year or hour, and its code.
    ''' </summary>
    Private Function NewCodesTable() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("VALUE")
        dt.Columns.Add("CODE")
        Return dt
    End Function

    Private Sub AddCodesPage(ByVal strKey As String, ByVal dt As DataTable)
        Dim tp As New TabPage(Globalizer.GetString(strKey))
        tp.Name = strKey
        tp.BackColor = m_ApplicationParameters.MainColor
        Dim dgv As New DataGridView
        dgv.Dock = DockStyle.Fill
        dgv.ReadOnly = True
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.RowHeadersVisible = False
        dgv.AutoGenerateColumns = False
        For Each strColumn As String In New String() {"Value", "Code"}
            Dim oColumn As New DataGridViewTextBoxColumn
            oColumn.DataPropertyName = strColumn.ToUpper
            oColumn.HeaderText = Globalizer.GetString(strColumn)
            dgv.Columns.Add(oColumn)
        Next
        tp.Controls.Add(dgv)
        tcCodes.TabPages.Add(tp)
        dgv.DataSource = dt
    End Sub

End Class
