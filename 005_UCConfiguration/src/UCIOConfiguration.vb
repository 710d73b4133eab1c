' Shows and drives a unit's digital inputs and outputs by exchanging text commands over m_UC's
' communication port. The constructor first probes with "st". If no reply comes back it warns and
' hides the control. Otherwise it builds four output buttons and eight input pictures, loads the
' current output states with "GI O", and starts TimerInputsRead, which polls "GI I" on each tick.
' Each indicator keeps its state as Tag 0 or 1 with a red or green image, and the Evaluate methods
' fold these tags into a decimal value shown in the labels. Clicking an output toggles it and
' sends the whole output value with "SO".
#Region "Imports"

Imports System.Windows.Forms
Imports System.ComponentModel
Imports CommonStructure
Imports UCTranslation
Imports NorteDor

#End Region

Public Class UCIOConfiguration

#Region "Translation object"

    ''' <summary>
    ''' Supplies the communication port and the machine (name and bUC8 flag) used by every command
    ''' below.
    ''' </summary>
    Private m_UC As Uc
    Private m_ApplicationParameters As ApplicationParameters

    Private Globalizer As New NorteDor.CGlobalize

#End Region

#Region "Variables"

    ''' <summary>
    ''' Index 0 is the leftmost indicator and the highest bit, so pctInputs(i) stands for input 7-i
    ''' and btnOutputs(i) for output 3-i; the array bounds drive layout, labels and bit weights.
    ''' </summary>
    Private pctInputs(0 To 7) As PictureBox
    Private btnOutputs(0 To 3) As Button

    ''' <summary>
    ''' While True, ChangeOutputState only toggles the indicator locally: it skips the
    ''' controlled-mode check and does not send SO.
    ''' </summary>
    Private bLoading As Boolean

#End Region

#Region "Constructor"

    Public Sub New(ByVal oUC As Uc, ByVal pApplicationParams As ApplicationParameters)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_UC = oUC
        m_ApplicationParameters = pApplicationParams

        ' Probe with a 500 ms timeout; an empty reply is taken to mean the unit is not in slave
        ' mode.
        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
        If m_UC.m_CommunicationPort.ThreadReadUntilCR(500) = "" Then
            MsgBox(Globalizer.GetString("CCUNotInSlaveMode"), MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
            Enabled = False
            Visible = False
        Else

            Dock = DockStyle.Fill
            Visible = False
            bLoading = True

            gbInputs.Text = Globalizer.GetString("lblInputs")
            gbOutputs.Text = Globalizer.GetString("lblOutputs")

            ' Order matters: the controls must exist before GetCCUInputsOutputs indexes
            ' btnOutputs, and both values are computed only after the states are loaded.
            ConstructIHM()
            GetCCUInputsOutputs()
            EvaluateOutputsValue()
            EvaluateInputsValue()

            BackColor = m_ApplicationParameters.MainColor

            gbInputs.ForeColor = Color.Black
            gbOutputs.ForeColor = Color.Black

            lblInputsValue.ForeColor = m_ApplicationParameters.SecondaryColor
            lblOutputsValue.ForeColor = m_ApplicationParameters.SecondaryColor

            ' From here on, clicks go through CheckControlledMode and are sent to the unit.
            bLoading = False
            Visible = True
        End If

    End Sub

#End Region

#Region "Function & Sub"

    Private Sub ConstructIHM()
        ' Load control into user User
        Dim iLeft As Integer
        Dim iTop As Integer
        Dim iSpace As Integer

        iLeft = 20
        iTop = 20
        iSpace = 60

        ' Indicators sit 60 px apart in one row; for example i=2 gives Left = 20 + 60*2 = 140.
        For i As Integer = 0 To btnOutputs.GetUpperBound(0)

            btnOutputs(i) = New System.Windows.Forms.Button()
            btnOutputs(i).Height = iSpace
            btnOutputs(i).Width = iSpace
            btnOutputs(i).Top = iTop
            btnOutputs(i).Left = iLeft + (iSpace * i)
            btnOutputs(i).Cursor = Cursors.Hand
            btnOutputs(i).Image = Images.red_light
            btnOutputs(i).Tag = 0
            btnOutputs(i).FlatStyle = FlatStyle.Flat
            AddHandler btnOutputs(i).Click, AddressOf ChangeOutputState

            Dim lblLabel As Label = New System.Windows.Forms.Label
            ' Numbering is reversed, so i=0 is labelled O3 and i=3 is labelled O0.
            lblLabel.Text = "O" & (btnOutputs.GetUpperBound(0) - i)
            lblLabel.AutoSize = False
            lblLabel.Width = iSpace
            lblLabel.Height = 25
            lblLabel.TextAlign = ContentAlignment.MiddleCenter
            lblLabel.Location = New Point(btnOutputs(i).Left, btnOutputs(i).Top + btnOutputs(i).Height)

            ' Recomputed on every pass, but it gives the same width each time: the control width
            ' minus the left margin on both sides.
            gbOutputs.Width = Me.Width - (gbOutputs.Left * 2)
            gbOutputs.Controls.Add(btnOutputs(i))
            gbOutputs.Controls.Add(lblLabel)
            gbOutputs.Enabled = True

        Next i

        For i As Integer = 0 To pctInputs.GetUpperBound(0)
            pctInputs(i) = New PictureBox()
            pctInputs(i).Height = iSpace
            pctInputs(i).Width = iSpace
            pctInputs(i).Top = iTop
            pctInputs(i).Left = iLeft + (iSpace * i)
            pctInputs(i).Image = Images.red_light
            pctInputs(i).Tag = 0

            Dim lblLabel As Label = New System.Windows.Forms.Label
            lblLabel.Text = "I" & (pctInputs.GetUpperBound(0) - i)
            lblLabel.AutoSize = False
            lblLabel.Width = iSpace
            lblLabel.Height = 25
            lblLabel.TextAlign = ContentAlignment.MiddleCenter
            lblLabel.Location = New Point(pctInputs(i).Left, pctInputs(i).Top + pctInputs(i).Height)

            gbInputs.Width = Me.Width - (gbInputs.Left * 2)
            gbInputs.Controls.Add(pctInputs(i))
            gbInputs.Controls.Add(lblLabel)
            gbInputs.Enabled = True
        Next
    End Sub


    Private Sub GetCCUInputsOutputs()
        Dim sRet As String
        Dim sSplitedRet() As String
        Dim iIOId As Integer

        ' The reply is parsed by dropping its first four characters and a trailing CR, then
        ' dropping one more final character before splitting on commas.
        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("GI O", "", False)
        sRet = m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
        ' With no reply, every output stays off but input polling still starts.
        If String.IsNullOrEmpty(sRet) Then
            TimerInputsRead.Enabled = True
            Exit Sub
        End If
        sRet = sRet.Substring(4)

        If sRet.EndsWith(vbCr) Then
            sRet = sRet.Trim(vbCr)
        End If

        sRet = sRet.Substring(0, sRet.Length - 1)
        sSplitedRet = sRet.Split(",")

        For i As Integer = 0 To sSplitedRet.GetUpperBound(0)

            sSplitedRet(i) = sSplitedRet(i).Trim
            ' Each entry holds a one-digit output number as its first character and its state as
            ' its third character.
            iIOId = CInt(sSplitedRet(i).Substring(0, 1))

            If CInt(sSplitedRet(i).Substring(2, 1)) = 1 Then
                ' This runs while bLoading is True, so it only sets the indicator; for example,
                ' output 0 maps to btnOutputs(3), the rightmost button, labelled O0.
                ChangeOutputState(btnOutputs(btnOutputs.GetUpperBound(0) - iIOId), EventArgs.Empty)
            End If

        Next i

        TimerInputsRead.Enabled = True
    End Sub

    Private Sub ReadInputs()
        Dim sRet As String
        Dim sSplitedRet() As String
        Dim iIOId As Integer

        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("GI I", "", False)
        sRet = m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)

        ' A Nothing or empty reply leaves every input indicator unchanged.
        If sRet IsNot Nothing Then
            If sRet <> "" Then

                sRet = sRet.Substring(4)

                If sRet.EndsWith(vbCr) Then
                    sRet = sRet.Trim(vbCr)
                End If
                ' Unlike the output parse, the final character is dropped here only when it is a
                ' comma.
                If sRet.EndsWith(",") Then
                    sRet = sRet.Substring(0, sRet.Length - 1)
                End If

                sSplitedRet = sRet.Split(",")

                For i As Integer = 0 To sSplitedRet.GetUpperBound(0)

                    sSplitedRet(i) = sSplitedRet(i).Trim
                    iIOId = CInt(sSplitedRet(i).Substring(0, 1))

                    ' State values other than 0 or 1 are ignored, so that input keeps its previous
                    ' state.
                    Select Case CInt(sSplitedRet(i).Substring(2, 1))
                        Case 0
                            pctInputs(pctInputs.GetUpperBound(0) - iIOId).Image = Images.red_light
                            pctInputs(pctInputs.GetUpperBound(0) - iIOId).Tag = 0
                        Case 1
                            pctInputs(pctInputs.GetUpperBound(0) - iIOId).Image = Images.green_light
                            pctInputs(pctInputs.GetUpperBound(0) - iIOId).Tag = 1
                    End Select
                Next i

                EvaluateInputsValue()
            End If
        End If
    End Sub

    Private Sub SetOutputs()
        Dim sRet As String
        Dim sMask As String

        ' ^ binds tighter than -, so this is 2^4 - 1 = 15, a mask that covers all four outputs.
        sMask = (2 ^ btnOutputs.Length - 1).ToString

        ' Sends the mask, the decimal output value taken from lblOutputsValue, and a trailing 0.
        ' The reply is read with a 1 s timeout.
        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("SO " & sMask & " " & lblOutputsValue.Text & " 0", "", False)
        sRet = m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
    End Sub

    ''' <summary>
    ''' Handles output button clicks and is also called from GetCCUInputsOutputs. sender is used
    ''' late-bound, so Tag and Image are resolved at run time.
    ''' </summary>
    Private Sub ChangeOutputState(ByVal sender As Object, ByVal e As EventArgs)
        If bLoading OrElse CheckControlledMode() Then
            If sender.tag = 0 Then
                sender.image = Images.green_light
                sender.tag = 1
            Else
                sender.image = Images.red_light
                sender.tag = 0
            End If

            EvaluateOutputsValue()

            If Not bLoading Then
                ' Input polling is paused while the SO command and its reply are exchanged on the
                ' port.
                TimerInputsRead.Enabled = False
                SetOutputs()
                TimerInputsRead.Enabled = True
            End If
        End If
    End Sub

    Private Sub ChangeInputState(ByVal iIndex As Integer)
        If pctInputs(iIndex).Tag = 0 Then
            pctInputs(iIndex).Image = Images.green_light
            pctInputs(iIndex).Tag = 1
        Else
            pctInputs(iIndex).Image = Images.red_light
            pctInputs(iIndex).Tag = 0
        End If

        EvaluateInputsValue()
    End Sub

    Private Sub EvaluateOutputsValue()
        Dim outputValue As Integer = 0

        For i As Integer = 0 To btnOutputs.GetUpperBound(0)
            If btnOutputs(i).Tag = 1 Then
                ' For example, tags 1,0,1,1 from left to right give 8 + 0 + 2 + 1 = 11.
                outputValue += 2 ^ (btnOutputs.GetUpperBound(0) - i)
            End If
        Next

        lblOutputsValue.Text = outputValue
    End Sub

    Private Sub EvaluateInputsValue()
        Dim inputValue As Integer = 0

        For i As Integer = 0 To pctInputs.GetUpperBound(0)
            If pctInputs(i).Tag = 1 Then
                ' The leftmost input has weight 128; with only I0 on, the value is 1.
                inputValue += 2 ^ (pctInputs.GetUpperBound(0) - i)
            End If
        Next

        lblInputsValue.Text = inputValue
    End Sub

    Private Sub TimerInputsRead_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerInputsRead.Tick
        ReadInputs()
    End Sub

    Private Sub UCIOConfiguration_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Stops input polling once the control is disposed.
        TimerInputsRead.Enabled = False
    End Sub


    ''' <summary>
    ''' On UC8 machines it asks for the status and allows changes only when StatusIO reports
    ''' controlled mode. A reply that does not start with "ST " leaves bRet False without a message.
    ''' Other machines always return True.
    ''' </summary>
    Private Function CheckControlledMode() As Boolean
        Dim bRet As Boolean

        If m_UC.m_Machine.bUC8 Then
            Dim sRet As String
            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
            sRet = m_UC.m_CommunicationPort.ThreadReadUntilCR(500)

            If sRet.StartsWith("ST ") Then
                If Not StatusIO.ControlledMode(sRet) Then
                    MsgBox(Globalizer.GetString("CCUNotInControlledMode"), MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
                    bRet = False
                Else
                    bRet = True
                End If
            End If
        Else
            bRet = True
        End If

        Return bRet
    End Function

#End Region

#Region "Events"

    ''' <summary>
    ''' Resumes input polling whenever the pointer enters the control.
    ''' </summary>
    Private Sub UCIOConfiguration_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.MouseEnter
        If Not TimerInputsRead.Enabled Then
            TimerInputsRead.Enabled = True
        End If
    End Sub

    Private Sub UCIOConfiguration_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.MouseLeave
        ' MouseLeave also fires when the pointer moves onto a child control, so polling stops only
        ' when the pointer is really outside the client area.
        If TimerInputsRead.Enabled AndAlso Not ClientRectangle.Contains(PointToClient(MousePosition)) Then
            TimerInputsRead.Enabled = False
        End If
    End Sub


    Private Sub UCIOConfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The button's Location is relative to its group box, so it is converted through the
        ' parent to place the pointer over the first output button (O3).
        Cursor.Position = btnOutputs(0).Parent.PointToScreen(btnOutputs(0).Location)
    End Sub

#End Region

End Class
