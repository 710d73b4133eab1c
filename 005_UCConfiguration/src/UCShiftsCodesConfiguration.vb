' Lets the user edit up to five timed shift slots for each day of the week, and reads and writes
' them as a configuration file on a connected unit. The constructor checks that the unit answers.
' It then builds 35 rows, five per day with Sunday first, each holding a checkbox, begin and end
' time pickers and a code box, wires their events, and loads the file through GetAndFillShifts.
' Loading hex-decodes the GF reply into text lines kept in TeamsConfLines and copies each "T" line
' into the next slot. Apply rebuilds those lines with one generated block of T lines and sends
' them back with PF. The checkbox and picker handlers make rows activate in order within a day and
' keep each row's times ascending, chained from the row above.
Imports System.Threading
Imports System.Text

Public Class UCShiftsCodesConfiguration

    ''' <summary>
    ''' Class parameters
    ''' </summary>
    ''' <remarks></remarks>
    Dim m_UC As UCTranslation.Uc
    Dim m_ApplicationParameters As CommonStructure.ApplicationParameters
    Dim Globalizer As New NorteDor.CGlobalize

#Region " Components "
    ''' <summary>
    ''' Decoded, non-empty lines of the unit's file. GetAndFillShifts fills them and btnApply_Click
    ''' rebuilds the upload from them, so a load has to happen before Apply.
    ''' </summary>
    Dim TeamsConfLines() As String

    ''' <summary>
    ''' Position of each comma-separated field inside the parentheses of a T line; e.g.
    ''' "(A,7.30,16,1)" gives code A, begin 7:30, end 16:00, active.
    ''' </summary>
    Private Enum ShiftParameters
        Code = 0
        BeginHour = 1
        EndHour = 2
        Active = 3
    End Enum
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="oUC"></param>
    ''' <param name="pApplicationParams"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByVal pApplicationParams As CommonStructure.ApplicationParameters)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_UC = oUC
        Me.m_ApplicationParameters = pApplicationParams

        ' Inclusive upper bounds: slot indexes run 0 to 34 (7 days x 5 rows) and row indexes 0 to
        ' 4 within a day.
        Const NBPLAGEHORAIRETOTAL As Integer = 34
        Const NBPLAGEPARJOUR As Integer = 4
        ' Units with bUC8 set keep shifts in teams.conf and the others in variables.conf; the same
        ' name is used for both the GF read and the PF write.
        ConfFileName = IIf(m_UC.m_Machine.bUC8 = False, "variables.conf", "teams.conf")

        ' Check if the UC is in "Slave command accepted" mode. 
        ' Answer should be "Im";"ABCDEF"
        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
        ' No reply within 500 ms is taken as the unit not accepting slave commands, and the
        ' constructor stops before any row is built, with Apply and Cancel hidden.
        If m_UC.m_CommunicationPort.ThreadReadUntilCR(500) = "" Then
            MsgBox(Globalizer.GetString("CCUNotInSlaveMode"), _
                    MsgBoxStyle.Exclamation, m_UC.m_Machine.Name)
            Me.btnApply.Visible = False
            Me.btnCancel.Visible = False
            Exit Sub
        End If

        Me.Dock = DockStyle.Fill
        ' Kept hidden while the 35 rows are built and loaded, and shown again at the end of the
        ' constructor.
        Me.Visible = False
        Me.BackColor = m_ApplicationParameters.MainColor

        ' Translate controls
        Globalizer.Globalize(Me)
        ' Button captions are cleared after globalizing, so Globalize does not leave text on them.
        btnApply.Text = ""
        btnCancel.Text = ""

        gbSunday.Text = Globalizer.GetString("lblSunday")
        gbMonday.Text = Globalizer.GetString("lblMonday")
        gbTuesday.Text = Globalizer.GetString("lblTuesday")
        gbWednesday.Text = Globalizer.GetString("lblWednesday")
        gbThursday.Text = Globalizer.GetString("lblThursday")
        gbFriday.Text = Globalizer.GetString("lblFriday")
        gbSaturday.Text = Globalizer.GetString("lblSaturday")

        ' Sunday rows, slots 0 to 4, with the same layout as ConstructDayIHM. Only the first row's
        ' checkbox starts enabled, so rows are switched on from the top down.
        For a As Integer = 0 To NBPLAGEPARJOUR
            Me.chkActive(a) = New CheckBox()
            Me.chkActive(a).AutoSize = False
            Me.chkActive(a).Width = 15

            Me.chkActive(a).Checked = False
            Me.chkActive(a).Dock = DockStyle.Fill
            Me.chkActive(a).Tag = a
            If a = 0 Then
                Me.chkActive(a).Enabled = True
            Else
                Me.chkActive(a).Enabled = False
            End If
            Me.tlpSunday.Controls.Add(chkActive(a), 0, a)

            Me.dtpBegin(a) = New DateTimePicker()
            Me.dtpBegin(a).Width = 65
            Me.dtpBegin(a).ShowUpDown = True
            Me.dtpBegin(a).Format = DateTimePickerFormat.Custom
            Me.dtpBegin(a).CustomFormat = "HH:mm"
            ' Only the time of day matters. Dates are pinned to today, so comparisons and MinDate
            ' limits work on times alone.
            Me.dtpBegin(a).Value = Now.Date
            Me.dtpBegin(a).Enabled = False
            Me.dtpBegin(a).Dock = DockStyle.Fill
            Me.dtpBegin(a).Tag = a
            Me.tlpSunday.Controls.Add(dtpBegin(a), 1, a)

            Me.dtpEnd(a) = New DateTimePicker()
            Me.dtpEnd(a).Width = 65
            Me.dtpEnd(a).ShowUpDown = True
            Me.dtpEnd(a).Format = DateTimePickerFormat.Custom
            Me.dtpEnd(a).CustomFormat = "HH:mm"
            Me.dtpEnd(a).Value = Now.Date
            Me.dtpEnd(a).Enabled = False
            Me.dtpEnd(a).Dock = DockStyle.Fill
            Me.dtpEnd(a).Tag = a
            Me.tlpSunday.Controls.Add(dtpEnd(a), 2, a)

            Me.txtCode(a) = New TextBox()
            Me.txtCode(a).Width = 150
            Me.txtCode(a).Enabled = False
            Me.txtCode(a).Dock = DockStyle.Fill
            Me.txtCode(a).Tag = a
            Me.tlpSunday.Controls.Add(txtCode(a), 3, a)
        Next

        'Monday
        Me.ConstructDayIHM(5, 9, Me.tlpMonday)
        'Tuesday
        Me.ConstructDayIHM(10, 14, Me.tlpTuesday)
        'Wednesday
        Me.ConstructDayIHM(15, 19, Me.tlpWednesday)
        'Thursday
        Me.ConstructDayIHM(20, 24, Me.tlpThursday)
        'Friday
        Me.ConstructDayIHM(25, 29, Me.tlpFriday)
        'Saturday
        Me.ConstructDayIHM(30, NBPLAGEHORAIRETOTAL, Me.tlpSaturday)

        ' Binding Enabled to Checked greys out a row's pickers and code box whenever its checkbox
        ' is cleared. The handlers are attached only after all 35 rows exist because they reach
        ' neighbouring slots by index.
        For a As Integer = 0 To NBPLAGEHORAIRETOTAL
            Me.dtpBegin(a).DataBindings.Add("Enabled", Me.chkActive(a), "Checked")
            Me.dtpEnd(a).DataBindings.Add("Enabled", Me.chkActive(a), "Checked")
            Me.txtCode(a).DataBindings.Add("Enabled", Me.chkActive(a), "Checked")

            ' Both CheckedChanged handlers run in the order added: first the neighbouring
            ' checkboxes are updated, then this row's times are set or reset.
            AddHandler Me.chkActive(a).CheckedChanged, AddressOf DisabledPreviousCheckbox
            AddHandler Me.chkActive(a).CheckedChanged, AddressOf InitializeBeginEndHour
            AddHandler Me.dtpBegin(a).ValueChanged, AddressOf ControlEndHour
        Next

        ' Get and fill Shifts parameters
        GetAndFillShifts()

        Me.Visible = True
    End Sub
#End Region

    ''' <summary>
    ''' Declaration des components:
    ''' Auto indenté sur les méthodes ci-dessous
    ''' </summary>
    ''' <remarks></remarks>

#Region "Hours Configuration"
    ''' <summary>
    ''' One entry per slot, where index = day * 5 + row and day 0 is Sunday. Each control's Tag
    ''' holds this index, so the shared handlers can find their row.
    ''' </summary>
    Private chkActive(34) As CheckBox
    Private dtpBegin(34) As DateTimePicker
    Private dtpEnd(34) As DateTimePicker
    Private txtCode(34) As TextBox

    ''' <summary>
    ''' Class-level copies of the bounds also declared inside the constructor.
    ''' </summary>
    Const NBPLAGEHORAIRETOTAL As Integer = 34
    Const NBPLAGEPARJOUR As Integer = 4

#End Region

    Private ConfFileName As String
    'Methode de construction des differents table layour panel
    'Monday , Tuesday, ..., Saturday
    ''' <summary>
    ''' Construct an UC shift IHM
    ''' </summary>
    ''' <param name="iFirst">Begin tag</param>
    ''' <param name="iLast">End Tag</param>
    ''' <param name="tlpDay">Table Layout Panel</param>
    ''' <remarks></remarks>
    Private Sub ConstructDayIHM(ByVal iFirst As Integer, ByVal iLast As Integer, ByVal tlpDay As TableLayoutPanel)
        ' The row within the day is a Mod 5, so slot 12 (Tuesday) lands in row 2 of tlpTuesday.
        ' Callers pass ranges of five that start at a multiple of 5, and only rows with a Mod 5 =
        ' 0 start enabled.
        For a As Integer = iFirst To iLast
            Me.chkActive(a) = New CheckBox()
            Me.chkActive(a).AutoSize = False
            Me.chkActive(a).Width = 15

            Me.chkActive(a).Checked = False
            Me.chkActive(a).Dock = DockStyle.Fill
            Me.chkActive(a).Tag = a
            If (a Mod 5) = 0 Then
                Me.chkActive(a).Enabled = True
            Else
                Me.chkActive(a).Enabled = False
            End If
            tlpDay.Controls.Add(Me.chkActive(a), 0, a Mod 5)

            Me.dtpBegin(a) = New DateTimePicker()
            Me.dtpBegin(a).Width = 65
            Me.dtpBegin(a).ShowUpDown = True
            Me.dtpBegin(a).Format = DateTimePickerFormat.Custom
            Me.dtpBegin(a).CustomFormat = "HH:mm"

            Me.dtpBegin(a).Value = Now.Date
            Me.dtpBegin(a).Enabled = False
            Me.dtpBegin(a).Dock = DockStyle.Fill
            Me.dtpBegin(a).Tag = a
            tlpDay.Controls.Add(Me.dtpBegin(a), 1, a Mod 5)

            Me.dtpEnd(a) = New DateTimePicker()
            Me.dtpEnd(a).Width = 65
            Me.dtpEnd(a).ShowUpDown = True
            Me.dtpEnd(a).Format = DateTimePickerFormat.Custom
            Me.dtpEnd(a).CustomFormat = "HH:mm"
            Me.dtpEnd(a).Value = Now.Date
            Me.dtpEnd(a).Enabled = False
            Me.dtpEnd(a).Dock = DockStyle.Fill
            Me.dtpEnd(a).Tag = a
            tlpDay.Controls.Add(Me.dtpEnd(a), 2, a Mod 5)

            Me.txtCode(a) = New TextBox()
            Me.txtCode(a).Width = 150
            Me.txtCode(a).Enabled = False
            Me.txtCode(a).Dock = DockStyle.Fill
            Me.txtCode(a).Tag = a
            tlpDay.Controls.Add(Me.txtCode(a), 3, a Mod 5)
        Next
    End Sub

    ''' <summary>
    ''' Reads the configuration file from the unit and fills the slots. Cancel also calls it to
    ''' discard edits. The GF reply is read as one line of hex digits.
    ''' </summary>
    Private Sub GetAndFillShifts()
        ' Get parameters
        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("GF """ & ConfFileName & """ H", "", False)
        ' Over a modem the reply is given an extra 100 ms before reading starts.
        If m_UC.m_CommunicationPort.CommunicationType = CommonStructure.CommType.ModemType Then
            Thread.Sleep(100)
        End If
        Dim str As String = m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)

        ' Does the configuration file exist ?
        If str.StartsWith("ER ") Then
            ' A reply beginning "ER " is shown as-is and the whole control is disabled, so the
            ' slots keep their defaults.
            MsgBox(str, MsgBoxStyle.Critical, Globalizer.GetString("Shifts"))
            Me.Enabled = False
        Else
            ' Since reception is ascii code, transform it...
            Dim bytes(str.Length \ 2 - 1) As Byte
            ' Each pair of hex digits is one byte of UTF-8 text. Example: "5431" gives "T1". An odd
            ' trailing digit is ignored.
            For i As Integer = 0 To str.Length - 2 Step 2
                bytes(i \ 2) = CByte(CInt("&H" & str.Substring(i, 2)))
            Next
            Dim newstr As String = Encoding.UTF8.GetString(bytes)
            ' Splitting on both CR and LF characters, with empty entries removed, gives one entry
            ' per text line whatever the line ending.
            TeamsConfLines = newstr.Split(vbCrLf.ToCharArray, StringSplitOptions.RemoveEmptyEntries)

            ' Put 1st part of Teams (Hours lines)...
            Dim labelindex As Integer = 0

            ' Parsing starts at the second line, so the first line is never read as a shift. Each
            ' T line fills the next slot in file order: Sunday row 0, Sunday row 1, and so on up
            ' to Saturday row 4.
            For iline As Integer = 1 To TeamsConfLines.GetUpperBound(0)
                TeamsConfLines(iline) = TeamsConfLines(iline).Trim
                If TeamsConfLines(iline) <> "" Then
                    Select Case TeamsConfLines(iline).Substring(0, 1)
                        Case "T"
                            ' Takes the text between the first "(" and the first ")" and splits it
                            ' on commas.
                            Dim temptext() As String = TeamsConfLines(iline).Substring(TeamsConfLines(iline).IndexOf("(") + 1, TeamsConfLines(iline).IndexOf(")") - (TeamsConfLines(iline).IndexOf("(") + 1)).Split(","c)

                            ' When the state changes, setting Checked fires the row handlers,
                            ' which set default times. The file's times assigned just below then
                            ' replace those defaults.
                            chkActive(labelindex).Checked = (temptext(ShiftParameters.Active) = "1")

                            Dim TimeString As String = "0:00"
                            ' Hours come as "7" (whole hour) or "7.30" (hour.minutes), and become
                            ' "7:00" or "7:30" for TimeSpan.Parse.
                            If temptext(ShiftParameters.BeginHour).IndexOf(".") = -1 Then
                                TimeString = temptext(ShiftParameters.BeginHour) & ":00"
                            Else
                                TimeString = temptext(ShiftParameters.BeginHour).Replace(".", ":")
                            End If
                            dtpBegin(labelindex).Value = Now.Date.Add(TimeSpan.Parse(TimeString))

                            TimeString = "0:00"
                            If temptext(ShiftParameters.EndHour).IndexOf(".") = -1 Then
                                TimeString = temptext(ShiftParameters.EndHour) & ":00"
                            Else
                                TimeString = temptext(ShiftParameters.EndHour).Replace(".", ":")
                            End If
                            dtpEnd(labelindex).Value = Now.Date.Add(TimeSpan.Parse(TimeString))

                            txtCode(labelindex).Text = temptext(ShiftParameters.Code)

                            labelindex = labelindex + 1
                        Case Else

                    End Select

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Keeps activation in order within a day: a row can be checked only after the row above it,
    ''' and only the lowest checked row can be unchecked. For Monday (slots 5-9), checking 5 enables
    ''' 6; checking 6 then disables 5 and enables 7; unchecking 6 re-enables 5 and disables 7.
    ''' </summary>
    Private Sub DisabledPreviousCheckbox(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer = sender.tag 'Short

        ' Row 0 has no row above and row 4 no row below within its day, so those neighbours are
        ' skipped and a day never touches another day's slots.
        If (index Mod 5) <> 0 Then
            Me.chkActive(index - 1).Enabled = Not Me.chkActive(index).Checked
        End If

        If (index Mod 5) <> 4 Then
            Me.chkActive(index + 1).Enabled = Me.chkActive(index).Checked

            If Me.chkActive(index).Checked = True Then
                Me.chkActive(index + 1).Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives a newly checked row starting times and resets a cleared row to midnight. For rows
    ''' after the first, begin is the previous row's end plus one minute and end is one minute
    ''' later, so a previous end of 08:00 gives 08:01 and 08:02. Those values become the MinDate
    ''' limits, so the row can't be moved earlier.
    ''' </summary>
    Private Sub InitializeBeginEndHour(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer = sender.tag 'Short

        If (index Mod 5) <> 0 Then
            If Me.chkActive(index).Checked = True Then

                Me.dtpBegin(index).Value = DateAdd(DateInterval.Minute, 1, Me.dtpEnd(index - 1).Value)
                Me.dtpEnd(index).Value = DateAdd(DateInterval.Minute, 1, Me.dtpBegin(index).Value)

                Me.dtpBegin(index).MinDate = Me.dtpBegin(index).Value
                Me.dtpEnd(index).MinDate = Me.dtpEnd(index).Value
            Else
                ' ControlEndHour is detached while resetting, so clearing begin does not push end
                ' forward. MinDate is lowered before Value because a DateTimePicker rejects a
                ' value below its MinDate.
                RemoveHandler Me.dtpBegin(index).ValueChanged, AddressOf ControlEndHour
                Me.dtpBegin(index).MinDate = Now.Date
                Me.dtpEnd(index).MinDate = Now.Date

                Me.dtpBegin(index).Value = Now.Date
                Me.dtpEnd(index).Value = Now.Date
                AddHandler Me.dtpBegin(index).ValueChanged, AddressOf ControlEndHour
            End If
        Else
            ' The first row of a day starts at 00:00 and ends at 00:01.
            If Me.chkActive(index).Checked = True Then
                Me.dtpBegin(index).Value = Now.Date
                Me.dtpEnd(index).Value = DateAdd(DateInterval.Minute, 1, dtpBegin(index).Value)

                Me.dtpBegin(index).MinDate = dtpBegin(index).Value
                Me.dtpEnd(index).MinDate = dtpEnd(index).Value
            Else
                RemoveHandler Me.dtpBegin(index).ValueChanged, AddressOf ControlEndHour
                Me.dtpBegin(index).MinDate = Now.Date
                Me.dtpEnd(index).MinDate = Now.Date

                Me.dtpBegin(index).Value = Now.Date
                Me.dtpEnd(index).Value = Now.Date
                AddHandler Me.dtpBegin(index).ValueChanged, AddressOf ControlEndHour
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps a row's end at least one minute after its begin. If begin moves to 10:00 with end at
    ''' 09:30, end becomes 10:01. With end at 12:00, end stays put and its MinDate becomes 10:01.
    ''' </summary>
    Private Sub ControlEndHour(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim index As Integer = sender.tag 'Short

        If Me.dtpBegin(index).Value >= Me.dtpEnd(index).Value Then
            Me.dtpEnd(index).Value = DateAdd(DateInterval.Minute, 1, Me.dtpBegin(index).Value)
            Me.dtpEnd(index).MinDate = Me.dtpEnd(index).Value
        Else
            Me.dtpEnd(index).MinDate = DateAdd(DateInterval.Minute, 1, Me.dtpBegin(index).Value)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the file text from TeamsConfLines and the slots, then sends it to the unit with PF.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' Waiting cursor + disabling panel (send button to go back to normal!)
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        ' Manage hours line and fill newstring...
        Dim newstring As String = ""
        Dim firsthours As Boolean = False
        ' Unlike loading, this pass includes the first line. The first T line found is replaced by
        ' all 35 generated slot lines, later T lines are dropped, and every other non-empty line
        ' is kept, trimmed, in its place.
        For iline As Integer = 0 To TeamsConfLines.GetUpperBound(0)
            TeamsConfLines(iline) = TeamsConfLines(iline).Trim
            If TeamsConfLines(iline) <> "" Then
                Select Case TeamsConfLines(iline).Substring(0, 1)
                    Case "T"
                        If firsthours Then
                        Else
                            For idays As Integer = 0 To 6
                                For i As Integer = 0 To 4
                                    ' Each line is "T<row>D<day>(code,begin,end,active)". Slot 6
                                    ' (Monday row 1) with code A, 7:05 to 16:00 and checked gives
                                    ' "T1D1(A,7.05,16,1)".
                                    Dim icontrol As Integer = i + (idays * 5)
                                    newstring += "T" & i.ToString & "D" & idays.ToString & "("
                                    newstring += txtCode(icontrol).Text & ","

                                    ' Times are written in the hour.minutes form that loading
                                    ' reads: whole hours as "16" and single-digit minutes padded,
                                    ' as in "7.05".
                                    If dtpBegin(icontrol).Value.Minute = 0 Then
                                        newstring += dtpBegin(icontrol).Value.Hour.ToString & ","
                                    Else
                                        If dtpBegin(icontrol).Value.Minute.ToString.Length = 1 Then
                                            newstring += dtpBegin(icontrol).Value.Hour.ToString & ".0" & dtpBegin(icontrol).Value.Minute.ToString & ","
                                        Else
                                            newstring += dtpBegin(icontrol).Value.Hour.ToString & "." & dtpBegin(icontrol).Value.Minute.ToString & ","
                                        End If
                                    End If

                                    If dtpEnd(icontrol).Value.Minute = 0 Then
                                        newstring += dtpEnd(icontrol).Value.Hour.ToString & ","
                                    Else
                                        If dtpEnd(icontrol).Value.Minute.ToString.Length = 1 Then
                                            newstring += dtpEnd(icontrol).Value.Hour.ToString & ".0" & dtpEnd(icontrol).Value.Minute.ToString & ","
                                        Else
                                            newstring += dtpEnd(icontrol).Value.Hour.ToString & "." & dtpEnd(icontrol).Value.Minute.ToString & ","
                                        End If
                                    End If

                                    ' Inactive rows are still written with their code and times,
                                    ' flagged 0.
                                    If chkActive(icontrol).Checked Then
                                        newstring += "1)"
                                    Else
                                        newstring += "0)"
                                    End If
                                    newstring += vbCrLf
                                Next
                            Next
                            ' Flag to indicate first line was handled, so others can be removed!
                            firsthours = True
                        End If


                    Case Else
                        newstring = newstring + TeamsConfLines(iline).Trim + vbCrLf
                End Select
            End If
        Next

        ' Write variables.conf file
        ' newstring (text) => all teams.cfg lines...
        ' Convert to UTF-8 bytes for PF function
        Dim arr As Byte() = System.Text.Encoding.UTF8.GetBytes(newstring)
        Dim asciistring As New StringBuilder
        ' Upload starts at the first "!". The character index is converted to the matching
        ' byte index in the UTF-8 bytes.
        Dim index As Integer = newstring.IndexOf("!")

        ' Only the text from the first "!" onwards is uploaded, and with no "!" nothing is sent. A
        ' single "é" before the "!" moves the byte index one past the character index, because it
        ' takes two UTF-8 bytes.
        If index >= 0 Then
            index = Encoding.UTF8.GetByteCount(newstring.Substring(0, index))
            For iByte As Integer = index To arr.Length - 1
                ' Each byte becomes two upper-case hex digits, the reverse of the decoding in
                ' GetAndFillShifts. EFBBBF, the UTF-8 byte order mark, is put in front of the
                ' data.
                asciistring.AppendFormat("{0:X2}", arr(iByte))
            Next

            ' Update file
            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("PF """ & ConfFileName & """ H EFBBBF" & asciistring.ToString, "", False)
            ' The PF reply is read with a 1000 ms timeout but not examined.
            m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
        End If

        ' Enable panel + default cursor
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Reloads the file from the unit, replacing any unsaved edits in the slots.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Waiting cursor + disabling panel (send button to go back to normal!)
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        ' Loading sets the checkboxes again, which fires the same row handlers as user clicks.
        GetAndFillShifts()

        ' Enable panel + default cursor
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        Me.Refresh()
    End Sub
End Class
