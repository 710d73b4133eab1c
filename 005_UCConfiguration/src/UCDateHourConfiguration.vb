' A user control that reads a device's date and time over the communication port, shows it, and
' writes a new date and time back to the device. The constructor first checks that the device
' answers a status query, then reads the device's current date and time. TimerCCU advances that
' shown value locally. The user can then enter a date and time by hand or copy the PC's value.
' Both write paths call CheckControlledMode before sending.
Imports System.Threading

Public Class UCDateHourConfiguration
    Dim Globalizer As New NorteDor.CGlobalize
    Private m_UC As UCTranslation.Uc
    Private m_ApplicationParameters As CommonStructure.ApplicationParameters

    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal pApplicationParams As CommonStructure.ApplicationParameters)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_UC = oUC
        m_ApplicationParameters = pApplicationParams

        ' Add any initialization after the InitializeComponent() call.
        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
        ' An empty string from ThreadReadUntilCR is taken as no answer within 500. In that case
        ' the control stays disabled and hidden, and no timer or colour setup runs.
        If (m_UC.m_CommunicationPort.ThreadReadUntilCR(500) = "") Then
            MsgBox(Globalizer.GetString("CCUNotInSlaveMode"), MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
            Me.Enabled = False
            Me.Visible = False
            Exit Sub
        End If

        Me.Dock = DockStyle.Fill
        SetInterfaceLanguage()


        ' The control stays hidden while the device values and colours are filled in, then is
        ' shown once at the end.
        Visible = False
        TimerCCU.Enabled = True
        btnManual.Enabled = True
        btnSynchronizeDateTime.Enabled = True
        GetCCUDateHour()
        BackColor = m_ApplicationParameters.MainColor
        gbManual.BackColor = m_ApplicationParameters.SecondaryColor
        btnSynchronizeDateTime.BackColor = m_ApplicationParameters.SecondaryColor
        Visible = True

    End Sub


    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)

        ' This must run after Globalize, or that call could set the button text again.
        Me.btnManual.Text = ""
    End Sub

    Private Sub GetCCUDateHour()
        Dim ddate As String
        Dim dhour As String
        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("GI Date", "", False)
        ddate = m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)

        ' No reply, or one too short to hold a date after its prefix, leaves the shown time as it
        ' is. The date starts at offset 7 when that character is a digit, otherwise at offset 11.
        If Len(ddate) < 12 Then Exit Sub
        If IsNumeric(ddate.Substring(7, 1)) Then
            ddate = ddate.Substring(7)
        Else
            ddate = ddate.Substring(11)
        End If


        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("GI Hour", "", False)
        dhour = m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
        ' A time reply must have at least 8 characters, so that something is left after the
        ' 7-character prefix.
        If Len(dhour) < 8 Then Exit Sub
        dhour = dhour.Substring(7)


        ' The combined string is parsed with fr-FR rules, so the day comes before the month. It is
        ' then turned back into text in the current culture, and that text is converted again when
        ' assigned to the picker.
        dtpCCU.Value = Date.Parse(ddate + " " + dhour, System.Globalization.CultureInfo.GetCultureInfo("fr-FR")).ToString(System.Globalization.CultureInfo.GetCultureInfo(Thread.CurrentThread.CurrentCulture.Name))

    End Sub

	Private Sub TimerCCU_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCCU.Tick
		' Each tick adds one second to the shown device time. The clock moves forward from the
		' last reading without asking the device again.
		dtpCCU.Value = DateAdd(DateInterval.Second, 1.0, dtpCCU.Value)
		dtpCCU.Refresh()
	End Sub

	Private Sub TimerPC_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPC.Tick
		dtpPC.Value = DateAdd(DateInterval.Second, 1.0, dtpPC.Value)
		dtpPC.Refresh()
    End Sub

    Private Sub btnManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnManual.Click
        gbManual.Visible = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If CheckControlledMode() Then
            ' The backslash escapes keep "/" and ":" as literal characters, whatever separators
            ' the current culture uses.
            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("SI date:" & Format(dtpManualDate.Value, "dd\/MM\/yyyy"), "", False)
            ' The reply is read and thrown away. This takes it off the port before the time
            ' command is sent.
            m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("SI time:" & Format(dtpManualHour.Value, "HH\:mm\:ss"), "", False)
            m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)

            ' The date comes from one picker and the time of day from the other, so the shown
            ' value matches what was sent.
            dtpCCU.Value = dtpManualDate.Value.Date.Add(New TimeSpan(dtpManualHour.Value.Hour, dtpManualHour.Value.Minute, dtpManualHour.Value.Second))
            gbManual.Visible = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        gbManual.Visible = False
    End Sub

    Private Sub btnSynchronize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSynchronizeDateTime.Click
        If CheckControlledMode() Then
            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("SI date:" & Format(dtpPC.Value, "dd\/MM\/yyyy"), "", False)
            m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("SI time:" & Format(dtpPC.Value, "HH\:mm\:ss"), "", False)
            m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)

            dtpCCU.Value = dtpPC.Value
        End If


    End Sub

    ''' <summary>
    ''' Only bUC8 machines are checked. False is returned only when the reply starts with "ST " and
    ''' ControlledMode rejects it. An empty or differently prefixed reply returns True.
    ''' </summary>
    Private Function CheckControlledMode() As Boolean
        If m_UC.m_Machine.bUC8 Then
            Dim str As String

            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
            str = m_UC.m_CommunicationPort.ThreadReadUntilCR(500)
            If (str.StartsWith("ST ")) Then
                If (CommonStructure.StatusIO.ControlledMode(str) = False) Then
                    MsgBox(Globalizer.GetString("CCUNotInControlledMode"), MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
                    Return (False)
                End If
            End If
        End If
        Return (True)
    End Function

End Class
