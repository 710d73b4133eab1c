' Lets the user view and edit a periodic reset schedule held as a comma-separated string, and
' returns a rebuilt string plus a localized mode name through RAZString and RAZMode. The
' constructor sets up control bindings, adapts the radio layout to the machine generation, and
' then calls RefreshInterface. RefreshInterface parses the incoming string into radio, checkbox
' and numeric states, while the FormLoad flag keeps the radio handlers from overwriting those
' states. After loading, each radio handler decides which date components are forced, optional or
' unavailable. btnApply reads the controls, builds a component bitmask, computes the next
' occurrence as seconds after dtBase for the timed modes, and passes everything to
' m_UC.BuildResetstringValue before closing the dialog with OK.
Imports System.Text.RegularExpressions
Imports CommonStructure

Public Class frmSetRazDatetime

#Region "Form"

    ''' <summary>
    ''' Holds the incoming string until Apply replaces it with the rebuilt one. RefreshInterface
    ''' parses it, and btnApply reads its first character to choose the selector characters. After
    ''' Cancel it still holds the original, so RAZString returns what the caller passed in.
    ''' </summary>
    Private m_strRAZString As String
    ''' <summary>
    ''' Localized name of the chosen mode. Only btnApply sets it, so it stays Nothing when the
    ''' dialog is cancelled.
    ''' </summary>
    Private m_RAZType As String
    ''' <summary>
    ''' Provides the machine generation and version that drive the layout, the RazSyntax patterns
    ''' used for parsing, and the builder that produces the output string.
    ''' </summary>
    Private m_UC As UCTranslation.Uc
    ''' <summary>
    ''' True while RefreshInterface pushes loaded values into the controls. Every radio handler
    ''' tests it and does nothing in that case, so the checkbox states restored from the mask are
    ''' not replaced by the handler's defaults.
    ''' </summary>
    Private FormLoad As Boolean
    ''' <summary>
    ''' Localizes the control texts and supplies the mode names stored in m_RAZType.
    ''' </summary>
    Private Globalizer As New NorteDor.CGlobalize

    ''' <summary>
    ''' Returns the string passed to the constructor until Apply runs, and the rebuilt string
    ''' afterwards.
    ''' </summary>
    Public ReadOnly Property RAZString() As String
        Get
            Return m_strRAZString
        End Get
    End Property

    ''' <summary>
    ''' Returns the localized mode name chosen at Apply time. It is Nothing if Apply never ran.
    ''' </summary>
    Public ReadOnly Property RAZMode() As String
        Get
            Return m_RAZType
        End Get
    End Property

    ''' <summary>
    ''' Builds the form around an existing reset string. The bindings, the generation-specific
    ''' layout and the default weekday must all be in place before RefreshInterface runs, because
    ''' that call relies on each of them.
    ''' </summary>
    Public Sub New(ByVal oUc As UCTranslation.Uc, ByVal strRazString As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_UC = oUc
        ' Kept as given so RefreshInterface can parse it below and btnApply can read its leading
        ' character later.
        m_strRAZString = strRazString
        ' Pressing Enter runs btnApply_Click, which rebuilds the string and closes the dialog.
        Me.AcceptButton = Me.btnApply
        ' These three bindings make cmbDays, nudWeek and nudInput follow the Enabled state of
        ' their labels. The handlers and RefreshInterface therefore enable these inputs by
        ' toggling lblWeekDay, lblWeek and lblInput, never the inputs themselves.
        Me.cmbDays.DataBindings.Add("Enabled", Me.lblWeekDay, "Enabled")
        Me.nudWeek.DataBindings.Add("Enabled", Me.lblWeek, "Enabled")
        Me.nudInput.DataBindings.Add("Enabled", Me.lblInput, "Enabled")
        ' The weekday list follows the weekly radio's visibility, so hiding rbEveryWeek on UC4G
        ' also hides cmbDays. The week counter follows lblWeek's visibility.
        Me.cmbDays.DataBindings.Add("Visible", Me.rbEveryWeek, "Visible")
        Me.nudWeek.DataBindings.Add("Visible", Me.lblWeek, "Visible")

        ' UC4G has no weekly reset. From version 6.5 the shift radio moves up into the freed
        ' slot; below that version, shift is hidden too.
        Select Case m_UC.m_Machine.CUGeneration
            Case CUGeneration.UC4G
                rbEveryWeek.Visible = False
                If m_UC.m_Machine.iVersion >= 6.5 Then
                    rbEveryShift.Top = rbEveryWeek.Top
                Else
                    rbEveryShift.Visible = False
                End If
            ' Every other generation keeps the designer layout, with both the weekly and the shift
            ' radios shown.
            Case Else

        End Select

        'globalization

        SetInterfaceLanguage()
        ' These assignments come after SetInterfaceLanguage, so these keys win over whatever
        ' Globalize set on the same controls.
        Me.rbInput.Text = Globalizer.GetString("Input")
        Me.ckbMonth.Text = Globalizer.GetString("Month")
        Me.ckbDay.Text = Globalizer.GetString("Day")
        Me.ckbHour.Text = Globalizer.GetString("Hour")
        Me.ckbMinutes.Text = Globalizer.GetString("Minute")
        Me.lblWeek.Text = Globalizer.GetString("Week")
        Me.lblInput.Text = Globalizer.GetString("Input")

        ' Sets the default weekday before the string is loaded. RefreshInterface overrides it for
        ' a weekly string on UC5G. The list needs at least one item, or this assignment throws.
        Me.cmbDays.SelectedIndex = 0
        ' Called last so that parsed values land in controls whose bindings, visibility and
        ' default weekday are already set.
        RefreshInterface()

    End Sub

#End Region

#Region "Events"

#Region "ckb"

    ''' <summary>
    ''' Never: clears and disables every date component, because a never-reset string carries mask
    ''' 0. Each handler fires both when its radio is checked and when it is unchecked; the Checked
    ''' test limits the work to the radio that was just selected.
    ''' </summary>
    Private Sub rbNever_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNever.CheckedChanged
        If rbNever.Checked And Not FormLoad Then
            ckbMonth.Enabled = False
            ckbMonth.Checked = False
            nudMonth.Enabled = False

            ckbDay.Enabled = False
            ckbDay.Checked = False
            nudDay.Enabled = False

            ckbHour.Enabled = False
            ckbHour.Checked = False
            nudHour.Enabled = False

            ckbMinutes.Enabled = False
            ckbMinutes.Checked = False
            nudMinute.Enabled = False

            lblWeekDay.Enabled = False
            lblWeek.Enabled = False
            lblInput.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Yearly: the month checkbox is forced, meaning checked and disabled so it cannot be cleared.
    ''' Day, hour and minute become optional and start unchecked. The weekly and input inputs are
    ''' disabled through their labels.
    ''' </summary>
    Private Sub rbEveryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEveryYear.CheckedChanged
        If rbEveryYear.Checked And Not FormLoad Then
            ckbMonth.Enabled = False
            ckbMonth.Checked = True
            nudMonth.Enabled = True

            ckbDay.Enabled = True
            ckbDay.Checked = False
            nudDay.Enabled = True

            ckbHour.Enabled = True
            ckbHour.Checked = False
            nudHour.Enabled = True

            ckbMinutes.Enabled = True
            ckbMinutes.Checked = False
            nudMinute.Enabled = True

            lblWeekDay.Enabled = False
            lblWeek.Enabled = False
            lblInput.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Monthly: month is unavailable, day is forced, and hour and minute are optional. The
    ''' resulting mask always includes bit 2.
    ''' </summary>
    Private Sub rbEveryMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEveryMonth.CheckedChanged
        If rbEveryMonth.Checked And Not FormLoad Then
            ckbMonth.Enabled = False
            ckbMonth.Checked = False
            nudMonth.Enabled = False

            ckbDay.Enabled = False
            ckbDay.Checked = True
            nudDay.Enabled = True

            ckbHour.Enabled = True
            ckbHour.Checked = False
            nudHour.Enabled = True

            ckbMinutes.Enabled = True
            ckbMinutes.Checked = False
            nudMinute.Enabled = True

            lblWeekDay.Enabled = False
            lblWeek.Enabled = False
            lblInput.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Weekly: hour and minute are both forced, and enabling lblWeekDay and lblWeek turns on
    ''' cmbDays and nudWeek through the bindings. This matches the state RefreshInterface restores
    ''' for mask 64.
    ''' </summary>
    Private Sub rbEveryWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEveryWeek.CheckedChanged
        If rbEveryWeek.Checked And Not FormLoad Then
            ckbMonth.Enabled = False
            ckbMonth.Checked = False
            nudMonth.Enabled = False

            ckbDay.Enabled = False
            ckbDay.Checked = False
            nudDay.Enabled = False

            ckbHour.Enabled = False
            ckbHour.Checked = True
            nudHour.Enabled = True

            ckbMinutes.Enabled = False
            ckbMinutes.Checked = True
            nudMinute.Enabled = True

            lblWeekDay.Enabled = True
            lblWeek.Enabled = True
            lblInput.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Daily: hour is forced, minute is optional, and month and day are unavailable.
    ''' </summary>
    Private Sub rbEveryDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEveryDay.CheckedChanged
        If rbEveryDay.Checked And Not FormLoad Then
            ckbMonth.Enabled = False
            ckbMonth.Checked = False
            nudMonth.Enabled = False

            ckbDay.Enabled = False
            ckbDay.Checked = False
            nudDay.Enabled = False

            ckbHour.Enabled = False
            ckbHour.Checked = True
            nudHour.Enabled = True

            ckbMinutes.Enabled = True
            ckbMinutes.Checked = False
            nudMinute.Enabled = True

            lblWeekDay.Enabled = False
            lblWeek.Enabled = False
            lblInput.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Hourly: only the minute is used, and it is forced.
    ''' </summary>
    Private Sub rbEveryHour_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEveryHour.CheckedChanged
        If rbEveryHour.Checked And Not FormLoad Then
            ckbMonth.Enabled = False
            ckbMonth.Checked = False
            nudMonth.Enabled = False

            ckbDay.Enabled = False
            ckbDay.Checked = False
            nudDay.Enabled = False

            ckbHour.Enabled = False
            ckbHour.Checked = False
            nudHour.Enabled = False

            ckbMinutes.Enabled = False
            ckbMinutes.Checked = True
            nudMinute.Enabled = True

            lblWeekDay.Enabled = False
            lblWeek.Enabled = False
            lblInput.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shift: no date component applies, so all of them are cleared and disabled. btnApply later
    ''' sends mask 16 with no computed time.
    ''' </summary>
    Private Sub rbEveryShift_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEveryShift.CheckedChanged
        If rbEveryShift.Checked And Not FormLoad Then
            ckbMonth.Enabled = False
            ckbMonth.Checked = False
            nudMonth.Enabled = False

            ckbDay.Enabled = False
            ckbDay.Checked = False
            nudDay.Enabled = False

            ckbHour.Enabled = False
            ckbHour.Checked = False
            nudHour.Enabled = False

            ckbMinutes.Enabled = False
            ckbMinutes.Checked = False
            nudMinute.Enabled = False

            lblWeekDay.Enabled = False
            lblWeek.Enabled = False
            lblInput.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Input: only lblInput is enabled, which enables nudInput through its binding. Every date
    ''' component is cleared.
    ''' </summary>
    Private Sub rbInput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbInput.CheckedChanged
        If rbInput.Checked And Not FormLoad Then
            ckbMonth.Enabled = False
            ckbMonth.Checked = False
            nudMonth.Enabled = False

            ckbDay.Enabled = False
            ckbDay.Checked = False
            nudDay.Enabled = False

            ckbHour.Enabled = False
            ckbHour.Checked = False
            nudHour.Enabled = False

            ckbMinutes.Enabled = False
            ckbMinutes.Checked = False
            nudMinute.Enabled = False

            lblWeekDay.Enabled = False
            lblWeek.Enabled = False
            lblInput.Enabled = True

            nudMinute.Enabled = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds the new reset string from the current controls. It chooses the selector character
    ''' from the old string, sums the checkbox bits into iMask, and computes the next occurrence
    ''' dtResult for the selected timed mode. It converts that to seconds after dtBase and hands all
    ''' values to m_UC.BuildResetstringValue. The localized mode name is stored for RAZMode.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim iMonth, iDay, iHour, iMinute, iWeekDay, iInput As Integer
        Dim iMask As Integer = 0
        ' A string literal converted to Date. Its day and month are both 01, so either reading
        ' order gives the same date. DateDiff from this base yields the second count passed to the
        ' builder.
        Dim dtBase As Date = "01/01/1970"
        Dim dtResult As Date
        ' This default passes through unchanged for Never, Input and Shift, which compute no
        ' occurrence. Every timed branch overwrites it with DateDiff.
        Dim dNeedLengthInSeconds As Int64 = 1199145600
        ' Rotate is used by every scheduled mode and reset only by Never. Both follow the
        ' character family of the incoming string.
        Dim cRotateSelector, cResetSelector As Char

        ' All four values are read whatever the checkboxes say. The checkboxes only decide which
        ' values are added into dtResult and which bits go into iMask; BuildResetstringValue still
        ' receives all four.
        iMonth = Convert.ToInt32(nudMonth.Value)
        iDay = Convert.ToInt32(nudDay.Value)
        iHour = Convert.ToInt32(nudHour.Value)
        iMinute = Convert.ToInt32(nudMinute.Value)
        ' Converts the list position to DayOfWeek numbering, where 0 is Sunday. Index 6 becomes 0
        ' and index 0 to 5 become 1 to 6; for example, index 2 gives 3, which is Wednesday.
        ' RefreshInterface applies the reverse mapping.
        If cmbDays.SelectedIndex = 6 Then
            iWeekDay = 0
        Else
            iWeekDay = cmbDays.SelectedIndex + 1
        End If
        iInput = Convert.ToInt32(nudInput.Value)

        ' Keeps the output in the same family as the input. A string starting with A or D gets A
        ' and D, and one starting with 0 or 1 gets 1 and 0. For any other first character both
        ' stay at the Char default value.
        If (m_strRAZString.StartsWith("A") Or m_strRAZString.StartsWith("D")) Then
            cRotateSelector = "A"
            cResetSelector = "D"
        ElseIf (m_strRAZString.StartsWith("0") Or m_strRAZString.StartsWith("1")) Then
            cRotateSelector = "1"
            cResetSelector = "0"
        End If

        ' Bit weights are month 1, day 2, hour 4 and minute 8. For example, day plus hour gives 6,
        ' which RefreshInterface's Case "6" maps back to those two checkboxes. Week, input and
        ' shift later replace the sum with 64, 32 or 16.
        If ckbMonth.Checked Then
            iMask = iMask + 1
        End If
        If ckbDay.Checked Then
            iMask = iMask + 2
        End If
        If ckbHour.Checked Then
            iMask = iMask + 4
        End If
        If ckbMinutes.Checked Then
            iMask = iMask + 8
        End If

        ' Never passes mask 0 with the reset selector and the default second count. No occurrence
        ' is computed.
        If rbNever.Checked Then
            Me.m_strRAZString = m_UC.BuildResetstringValue(cResetSelector, 0, iInput, iMonth, iDay, iHour, iMinute, -1, False, dNeedLengthInSeconds)
            Me.m_RAZType = Globalizer.GetString("rbNever")
        Else
            ' Yearly: starts from 1 January of the current year at midnight and compares the
            ' target month with the current month. When the chosen moment is already past this
            ' year, the finer fields cascade down and add one year.
            If rbEveryYear.Checked Then
                ' A CompareTo result of 1 means the target month is still ahead. For example, if
                ' it is now March and iMonth is 6, the result is 1 June this year, then plus iDay
                ' minus 1 days and the checked hour and minute.
                Select Case iMonth.CompareTo(Now.Month)
                    Case 1
                        'iMonth>Now.Month
                        dtResult = CDate("01/01/" & Now.Year.ToString & " 00:00")
                        dtResult = dtResult.AddMonths(iMonth - 1)
                        'on ajoute le jour
                        If ckbDay.Checked Then dtResult = dtResult.AddDays(iDay - 1)
                        'on ajoute les heures
                        If ckbHour.Checked Then dtResult = dtResult.AddHours(iHour)
                        'on ajoute les minutes
                        If ckbMinutes.Checked Then dtResult = dtResult.AddMinutes(iMinute)
                    ' Same month as today: the outcome depends on the checked finer fields,
                    ' compared one level at a time against Now.
                    Case 0
                        'iMonth =Now.month
                        dtResult = CDate("01/01/" & Now.Year.ToString & " 00:00")
                        dtResult = dtResult.AddMonths(iMonth - 1)
                        If ckbDay.Checked Then
                            ' Compares the target day with today. A later day stays in this year;
                            ' an equal or earlier day is examined further.
                            Select Case iDay.CompareTo(Now.Day)
                                Case 1
                                    'iDay> Now.Day
                                    'on ajoute le jour
                                    dtResult = dtResult.AddDays(iDay - 1)
                                    'on ajoute les heures
                                    If ckbHour.Checked Then dtResult = dtResult.AddHours(iHour)
                                    'on ajoute les minutes
                                    If ckbMinutes.Checked Then dtResult = dtResult.AddMinutes(iMinute)
                                Case 0, -1
                                    'iDay<=Now.Day
                                    dtResult = dtResult.AddDays(iDay - 1)
                                    ' A day already past in this month moves the occurrence to the
                                    ' same date next year. Hour and minute are then added without
                                    ' further comparison.
                                    If iDay < Now.Day Then
                                        dtResult = dtResult.AddYears(1)
                                        If ckbHour.Checked Then dtResult = dtResult.AddHours(iHour)
                                        If ckbMinutes.Checked Then dtResult = dtResult.AddMinutes(iMinute)
                                    ElseIf ckbHour.Checked Then
                                        ' Same day: the hour decides. A later hour stays in this
                                        ' year.
                                        Select Case iHour.CompareTo(Now.Hour)
                                            Case 1
                                                'iHour> Now.Hour
                                                'on ajoute les heures
                                                dtResult = dtResult.AddHours(iHour)
                                                'on ajoute les minutes
                                                If ckbMinutes.Checked Then dtResult = dtResult.AddMinutes(iMinute)
                                            Case 0, -1
                                                If ckbMinutes.Checked Then
                                                    ' Target hour is now or earlier: the minute decides.
                                                    ' A later minute still needs a year added when the
                                                    ' hour itself is earlier. For example, at 10:30 a
                                                    ' target of 09:45 goes to next year, while 10:45
                                                    ' stays today.
                                                    Select Case iMinute.CompareTo(Now.Minute)
                                                        Case 1
                                                            'iMinute>Now.Minute
                                                            'on ajoute les minutes
                                                            If iHour < Now.Hour Then dtResult = dtResult.AddYears(1)
                                                            dtResult = dtResult.AddHours(iHour)
                                                            dtResult = dtResult.AddMinutes(iMinute)
                                                        Case 0, -1
                                                            'iMinute<=Now.Minute
                                                            dtResult = dtResult.AddYears(1)
                                                            dtResult = dtResult.AddHours(iHour)
                                                            dtResult = dtResult.AddMinutes(iMinute)
                                                    End Select
                                                Else
                                                    ' No minute checked and the hour is not ahead: the
                                                    ' occurrence moves to next year at the target hour.
                                                    dtResult = dtResult.AddYears(1)
                                                    dtResult = dtResult.AddHours(iHour)
                                                End If
                                        End Select
                                    ElseIf ckbMinutes.Checked Then
                                        'on regarel les minutes
                                        Select Case iMinute.CompareTo(Now.Minute)
                                            ' Same day with only minutes checked: a later minute
                                            ' stays in this year, otherwise one year is added.
                                            Case 1
                                                'iMinute>Now.Minute
                                                'on ajoute les minutes
                                                dtResult = dtResult.AddMinutes(iMinute)
                                            Case 0, -1
                                                'iMinute<=Now.Minute
                                                dtResult = dtResult.AddYears(1)
                                                dtResult = dtResult.AddMinutes(iMinute)
                                        End Select
                                    End If
                            End Select
                        ElseIf ckbHour.Checked Then
                            ' Day not checked but hour checked: the target hour is compared with
                            ' the current hour on the first day of the month.
                            Select Case iHour.CompareTo(Now.Hour)
                                Case 1
                                    'iHour> Now.Hour
                                    'on ajoute les heures
                                    dtResult = dtResult.AddHours(iHour)
                                    'on ajoute les minutes
                                    If ckbMinutes.Checked Then dtResult = dtResult.AddMinutes(iMinute)
                                Case 0, -1
                                    If ckbMinutes.Checked Then
                                        Select Case iMinute.CompareTo(Now.Minute)
                                            Case 1
                                                'iMinute>Now.Minute
                                                'on ajoute les minutes
                                                dtResult = dtResult.AddMinutes(iMinute)
                                            Case 0, -1
                                                'iMinute<=Now.Minute
                                                dtResult = dtResult.AddYears(1)
                                        End Select
                                    End If
                            End Select
                        ElseIf ckbMinutes.Checked Then
                            ' Only minutes checked under the same month: the minute alone decides
                            ' whether one year is added.
                            Select Case iMinute.CompareTo(Now.Minute)
                                Case 1
                                    'iMinute>Now.Minute
                                    'on ajoute les minutes
                                    dtResult = dtResult.AddMinutes(iMinute)
                                Case 0, -1
                                    'iMinute<=Now.Minute
                                    dtResult = dtResult.AddYears(1)
                            End Select
                        End If
                    ' The target month has passed this year. For example, if it is now March and
                    ' iMonth is 2, the result is 1 February next year, then plus the checked day,
                    ' hour and minute offsets.
                    Case -1
                        'iMonth<Now.Month
                        dtResult = CDate("01/01/" & Now.Year.ToString & " 00:00")
                        dtResult = dtResult.AddYears(1)
                        dtResult = dtResult.AddMonths(iMonth - 1)
                        'on ajoute le jour
                        If ckbDay.Checked Then dtResult = dtResult.AddDays(iDay - 1)
                        'on ajoute les heures
                        If ckbHour.Checked Then dtResult = dtResult.AddHours(iHour)
                        'on ajoute les minutes
                        If ckbMinutes.Checked Then dtResult = dtResult.AddMinutes(iMinute)

                End Select
                ' Whole seconds from dtBase to the occurrence. For example, a result exactly one
                ' day after dtBase gives 86400.
                dNeedLengthInSeconds = DateDiff(DateInterval.Second, dtBase, dtResult)
                ' Yearly uses the rotate selector and the checkbox mask, with month, day, hour and
                ' minute passed as read.
                Me.m_strRAZString = m_UC.BuildResetstringValue(cRotateSelector, iMask, iInput, iMonth, iDay, iHour, iMinute, -1, False, dNeedLengthInSeconds)
                Me.m_RAZType = Globalizer.GetString("Year")
            ElseIf rbEveryMonth.Checked Then
                ' Monthly: starts from the first of the current month and compares the target day
                ' with today. For example, on the 15th at 10:30, iDay 20 gives the 20th of this
                ' month and iDay 10 gives the 10th of next month. AddDays from the 1st lets a day
                ' beyond the month's length roll into the following month.
                Select Case iDay.CompareTo(Now.Day)
                    Case 1
                        'iDay>Now.Day
                        dtResult = New Date(Now.Year, Now.Month, 1)
                        'on ajoute le jour
                        dtResult = dtResult.AddDays(iDay - 1)
                        'on ajoute les heures
                        If ckbHour.Checked Then dtResult = dtResult.AddHours(iHour)
                        'on ajoute les minutes
                        If ckbMinutes.Checked Then dtResult = dtResult.AddMinutes(iMinute)

                    ' Target day is today: hour and then minute decide whether the occurrence
                    ' stays this month or moves one month on.
                    Case 0
                        'iDay=Now.Day
                        dtResult = New Date(Now.Year, Now.Month, 1)
                        'on ajoute le jour
                        dtResult = dtResult.AddDays(iDay - 1)
                        If ckbHour.Checked Then
                            Select Case iHour.CompareTo(Now.Hour)
                                Case 1
                                    'iHour> Now.Hour
                                    'on ajoute les heures
                                    dtResult = dtResult.AddHours(iHour)
                                    'on ajoute les minutes
                                    If ckbMinutes.Checked Then dtResult = dtResult.AddMinutes(iMinute)
                                Case 0, -1
                                    If ckbMinutes.Checked Then
                                        ' A later minute stays this month only when the hour
                                        ' equals the current hour. For example, at 10:30 a target
                                        ' of 09:45 adds a month, while 10:45 does not.
                                        Select Case iMinute.CompareTo(Now.Minute)
                                            Case 1
                                                'iMinute>Now.Minute
                                                'on ajoute les minutes
                                                If iHour < Now.Hour Then dtResult = dtResult.AddMonths(1)
                                                dtResult = dtResult.AddHours(iHour)
                                                dtResult = dtResult.AddMinutes(iMinute)
                                            Case 0, -1
                                                'iMinute<=Now.Minute
                                                dtResult = dtResult.AddMonths(1)
                                                dtResult = dtResult.AddHours(iHour)
                                                dtResult = dtResult.AddMinutes(iMinute)
                                        End Select
                                    Else
                                        ' No minute checked and the hour is not ahead: same day
                                        ' next month at the target hour.
                                        dtResult = dtResult.AddMonths(1)
                                        dtResult = dtResult.AddHours(iHour)
                                    End If
                            End Select
                        ElseIf ckbMinutes.Checked Then
                            'le jour et l'heure sont dej' effectuer et pas les minutes
                            'on regarel les minutes
                            Select Case iMinute.CompareTo(Now.Minute)
                                ' Only minutes checked for today: a later minute stays today,
                                ' otherwise the same day next month applies.
                                Case 1
                                    'iMinute>Now.Minute
                                    'on ajoute les minutes
                                    dtResult = dtResult.AddMinutes(iMinute)
                                Case 0, -1
                                    'iMinute<=Now.Minute
                                    dtResult = dtResult.AddMonths(1)
                                    dtResult = dtResult.AddMinutes(iMinute)
                            End Select
                        End If

                    ' The target day has passed: first of next month plus iDay minus 1 days, then
                    ' the checked hour and minute.
                    Case -1
                        'iDay<Now.Day
                        dtResult = New Date(Now.Year, Now.Month, 1)
                        dtResult = dtResult.AddMonths(1)
                        'on ajoute le jour
                        dtResult = dtResult.AddDays(iDay - 1)
                        'on ajoute les heures
                        If ckbHour.Checked Then dtResult = dtResult.AddHours(iHour)
                        'on ajoute les minutes
                        If ckbMinutes.Checked Then dtResult = dtResult.AddMinutes(iMinute)
                End Select
                dNeedLengthInSeconds = DateDiff(DateInterval.Second, dtBase, dtResult)
                Me.m_strRAZString = m_UC.BuildResetstringValue(cRotateSelector, iMask, iInput, iMonth, iDay, iHour, iMinute, -1, False, dNeedLengthInSeconds)
                Me.m_RAZType = Globalizer.GetString("Month")
            ElseIf rbEveryWeek.Checked Then
                ' Weekly uses mask 64 and reuses iMonth and iDay to carry the weekday and the week
                ' count to the builder. RefreshInterface reads them back as fields 3 and 4 on
                ' UC5G.
                iMask = 64
                iMonth = iWeekDay
                iDay = Convert.ToInt32(nudWeek.Value)
                ' Truncates Now to today at midnight.
                dtResult = Now.Date

                ' Compares the target weekday with today's weekday, both in DayOfWeek numbering.
                Select Case iMonth.CompareTo(Now.DayOfWeek)
                    ' Target weekday already passed this week. For example, today Wednesday (3)
                    ' with target Monday (1) moves 7 minus 2, which is 5 days ahead. Each extra
                    ' week in the counter then adds 7 more days, so a count of 2 gives 12 days.
                    Case -1
                        'iWeekDay<Now.DayOfWeek
                        dtResult = dtResult.AddDays(7 - (dtResult.DayOfWeek - iMonth))
                        dtResult = dtResult.AddHours(iHour)
                        dtResult = dtResult.AddMinutes(iMinute)
                        dtResult = dtResult.AddDays(7 * (iDay - 1))
                    ' Same weekday: a time still ahead today keeps today. Otherwise the occurrence
                    ' moves 7 times the week count days ahead, for example one week later when the
                    ' count is 1.
                    Case 0
                        'iWeekDay=Now.DayOfWeek
                        If Now.Hour < iHour Then
                            'on continue
                            dtResult = dtResult.AddHours(iHour)
                            dtResult = dtResult.AddMinutes(iMinute)
                        ElseIf Now.Hour = iHour Then
                            If Now.Minute < iMinute Then
                                'on continue
                                dtResult = dtResult.AddHours(iHour)
                                dtResult = dtResult.AddMinutes(iMinute)
                            Else
                                'on reporte a dans semaine(s)
                                dtResult = dtResult.AddHours(iHour)
                                dtResult = dtResult.AddMinutes(iMinute)
                                dtResult = dtResult.AddDays(7 * iDay)
                            End If
                        Else
                            'on reporte a dans semaine(s)
                            dtResult = dtResult.AddHours(iHour)
                            dtResult = dtResult.AddMinutes(iMinute)
                            dtResult = dtResult.AddDays(7 * iDay)
                        End If
                    ' Target weekday later this week: moves forward by the difference, for example
                    ' 2 days from Wednesday to Friday. The week counter is not applied in this
                    ' case.
                    Case 1
                        'iWeekDay>Now.DayOfWeek
                        dtResult = dtResult.AddDays(iMonth - dtResult.DayOfWeek)
                        dtResult = dtResult.AddHours(iHour)
                        dtResult = dtResult.AddMinutes(iMinute)
                End Select
                ' Seconds after dtBase for the weekly occurrence, passed with mask 64.
                dNeedLengthInSeconds = DateDiff(DateInterval.Second, dtBase, dtResult)
                Me.m_strRAZString = m_UC.BuildResetstringValue(cRotateSelector, iMask, iInput, iMonth, iDay, iHour, iMinute, -1, False, dNeedLengthInSeconds)
                Me.m_RAZType = Globalizer.GetString("Week")
            ElseIf rbEveryDay.Checked Then
                'on compare l'heure entr&e
                Select Case iHour.CompareTo(Now.Hour)
                    ' Daily: the target hour is compared with the current hour. For example, at
                    ' 10:30 a target of 14 gives today at 14:00, plus the minute if it is checked.
                    Case 1
                        'iHour>Now.hour
                        dtResult = Now.Date
                        'on ajoute les heures
                        dtResult = dtResult.AddHours(iHour)
                        If ckbMinutes.Checked Then
                            'on ajoute les minutes
                            dtResult = dtResult.AddMinutes(iMinute)
                        End If
                    ' Same hour: with minutes checked, a later minute keeps today, otherwise
                    ' tomorrow. Without minutes it is always tomorrow at that hour.
                    Case 0
                        'iHour=Now.hour
                        If ckbMinutes.Checked Then
                            Select Case iMinute.CompareTo(Now.Minute)
                                Case 1
                                    'iMinute>Now.minute
                                    dtResult = Now.Date
                                    'on ajoute les heures
                                    dtResult = dtResult.AddHours(iHour)
                                    'on ajoute les minutes
                                    dtResult = dtResult.AddMinutes(iMinute)
                                Case 0, -1
                                    'iMinute<=Now.minute
                                    dtResult = Now.Date
                                    'on ajoute les heures
                                    dtResult = dtResult.AddDays(1)
                                    dtResult = dtResult.AddHours(iHour)
                                    'on ajoute les minutes
                                    dtResult = dtResult.AddMinutes(iMinute)
                            End Select
                        Else
                            'on ajoute les heures

                            dtResult = Now.Date
                            'on ajoute les heures
                            dtResult = dtResult.AddDays(1)
                            dtResult = dtResult.AddHours(iHour)
                        End If
                    ' The hour has passed today, so the occurrence is tomorrow at the target hour,
                    ' plus the minute if it is checked.
                    Case -1
                        'iHour<Now.hour
                        'on ajoute les heures
                        If ckbMinutes.Checked Then
                            'on regarel les minutes
                            dtResult = Now.Date
                            'on ajoute les heures
                            dtResult = dtResult.AddDays(1)
                            dtResult = dtResult.AddHours(iHour)
                            'on ajoute les minutes
                            dtResult = dtResult.AddMinutes(iMinute)
                        Else
                            dtResult = Now.Date
                            'on ajoute les heures
                            dtResult = dtResult.AddDays(1)
                            dtResult = dtResult.AddHours(iHour)
                        End If
                End Select
                ' Seconds after dtBase for the daily occurrence.
                dNeedLengthInSeconds = DateDiff(DateInterval.Second, dtBase, dtResult)
                Me.m_strRAZString = m_UC.BuildResetstringValue(cRotateSelector, iMask, iInput, iMonth, iDay, iHour, iMinute, -1, False, dNeedLengthInSeconds)
                Me.m_RAZType = Globalizer.GetString("Day")
            ElseIf rbEveryHour.Checked Then
                ' Hourly: only the minute is compared. At 10:30, a target of 45 gives 10:45, and a
                ' target of 15 or 30 gives 11:15 or 11:30. At hour 23 the added 24 hours carry the
                ' result into the next day.
                Select Case iMinute.CompareTo(Now.Minute)
                    Case 1
                        'iMinute>Now.minute
                        dtResult = Now.Date
                        'on ajoute les heures
                        dtResult = dtResult.AddHours(Now.Hour)
                        'on ajoute les minutes
                        dtResult = dtResult.AddMinutes(iMinute)
                    Case 0, -1
                        'iMinute<=Now.minute
                        dtResult = Now.Date
                        'on ajoute les heures
                        dtResult = dtResult.AddHours(Now.Hour + 1)
                        'on ajoute les minutes
                        dtResult = dtResult.AddMinutes(iMinute)
                End Select
                dNeedLengthInSeconds = DateDiff(DateInterval.Second, dtBase, dtResult)
                Me.m_strRAZString = m_UC.BuildResetstringValue(cRotateSelector, iMask, iInput, iMonth, iDay, iHour, iMinute, -1, False, dNeedLengthInSeconds)
                Me.m_RAZType = Globalizer.GetString("Hour")
            ElseIf rbInput.Checked Then
                ' Input mode sends mask 32 and the nudInput value. No occurrence is computed, so
                ' the default second count is passed.
                iMask = 32
                Me.m_strRAZString = m_UC.BuildResetstringValue(cRotateSelector, iMask, iInput, iMonth, iDay, iHour, iMinute, -1, False, dNeedLengthInSeconds)
                Me.m_RAZType = Globalizer.GetString("Input")
            ElseIf rbEveryShift.Checked Then
                ' Shift mode sends mask 16 with the default second count.
                iMask = 16
                Me.m_strRAZString = m_UC.BuildResetstringValue(cRotateSelector, iMask, iInput, iMonth, iDay, iHour, iMinute, -1, False, dNeedLengthInSeconds)
                Me.m_RAZType = Globalizer.GetString("Shifts")
            End If
        End If
        ' Setting DialogResult closes a dialog shown modally. The caller then reads RAZString and
        ' RAZMode.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Leaves m_strRAZString and m_RAZType as they were, so RAZString returns the original
        ' string.
        Me.DialogResult = DialogResult.Cancel
    End Sub

#End Region

#Region "Interface"

    ''' <summary>
    ''' Applies the localizer to the whole form. The constructor then overrides several control
    ''' texts with explicit keys.
    ''' </summary>
    Private Sub SetInterfaceLanguage()
        Globalizer.Globalize(Me)
    End Sub

    ''' <summary>
    ''' Restores the controls from m_strRAZString. Field 1 is the component mask and sets the
    ''' checkboxes. The RazSyntax patterns are then tried in a fixed order, and the first match
    ''' selects the radio and loads the numeric values.
    ''' </summary>
    Private Sub RefreshInterface()
        ' Set first so that the radio assignments below do not trigger the handlers, which would
        ' otherwise overwrite the checkbox states restored from the mask.
        FormLoad = True
        Dim mch As Match
        ' The string must hold at least two comma fields, or lst(1) throws. The UC5G branches
        ' read up to lst(6), so they need seven fields. A Nothing string throws at Split.
        Dim lst() As String = Me.m_strRAZString.Split(","c)
        ' Masks 1 to 15 are sums of month 1, day 2, hour 4 and minute 8. Every component coarser
        ' than the coarsest set bit is unchecked and disabled, and finer ones stay enabled. For
        ' example, 10 (day plus minute) disables month, checks day and minute, and leaves hour
        ' enabled but unchecked.
        Select Case lst(1)
            Case "1"
                'month:1, day:0, hour:0, minutes:0
                Me.ckbMonth.Checked = True
                Me.ckbMonth.Enabled = True
                Me.nudMonth.Enabled = True
                Me.ckbDay.Checked = False
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = False
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = False
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "2"
                'month:0, day:1, hour:0, minutes:0
                Me.ckbMonth.Checked = False
                Me.ckbMonth.Enabled = False
                Me.nudMonth.Enabled = False
                Me.ckbDay.Checked = True
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = False
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = False
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "3"
                'month:1, day:1, hour:0, minutes:0
                Me.ckbMonth.Checked = True
                Me.ckbMonth.Enabled = True
                Me.nudMonth.Enabled = True
                Me.ckbDay.Checked = True
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = False
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = False
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "4"
                'month:0, day:0, hour:1, minutes:0
                Me.ckbMonth.Checked = False
                Me.ckbMonth.Enabled = False
                Me.nudMonth.Enabled = False
                Me.ckbDay.Checked = False
                Me.ckbDay.Enabled = False
                Me.nudDay.Enabled = False
                Me.ckbHour.Checked = True
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = False
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "5"
                'month:1, day:0, hour:1, minutes:0
                Me.ckbMonth.Checked = True
                Me.ckbMonth.Enabled = True
                Me.nudMonth.Enabled = True
                Me.ckbDay.Checked = False
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = True
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = False
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "6"
                'month:0, day:1, hour:1, minutes:0
                Me.ckbMonth.Checked = False
                Me.ckbMonth.Enabled = False
                Me.nudMonth.Enabled = False
                Me.ckbDay.Checked = True
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = True
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = False
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "7"
                'month:1, day:1, hour:1, minutes:0
                Me.ckbMonth.Checked = True
                Me.ckbMonth.Enabled = True
                Me.nudMonth.Enabled = True
                Me.ckbDay.Checked = True
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = True
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = False
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "8"
                'month:0, day:0, hour:0, minutes:1
                Me.ckbMonth.Checked = False
                Me.ckbMonth.Enabled = False
                Me.nudMonth.Enabled = False
                Me.ckbDay.Checked = False
                Me.ckbDay.Enabled = False
                Me.nudDay.Enabled = False
                Me.ckbHour.Checked = False
                Me.ckbHour.Enabled = False
                Me.nudHour.Enabled = False
                Me.ckbMinutes.Checked = True
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "9"
                'month:1, day:0, hour:0, minutes:1
                Me.ckbMonth.Checked = True
                Me.ckbMonth.Enabled = True
                Me.nudMonth.Enabled = True
                Me.ckbDay.Checked = False
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = False
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = True
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "10"
                'month:0, day:1, hour:0, minutes:1
                Me.ckbMonth.Checked = False
                Me.ckbMonth.Enabled = False
                Me.nudMonth.Enabled = False
                Me.ckbDay.Checked = True
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = False
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = True
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "11"
                'month:1, day:1, hour:0, minutes:1
                Me.ckbMonth.Checked = True
                Me.ckbMonth.Enabled = True
                Me.nudMonth.Enabled = True
                Me.ckbDay.Checked = True
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = False
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = True
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "12"
                'month:0, day:0, hour:1, minutes:1
                Me.ckbMonth.Checked = False
                Me.ckbMonth.Enabled = False
                Me.nudMonth.Enabled = False
                Me.ckbDay.Checked = False
                Me.ckbDay.Enabled = False
                Me.nudDay.Enabled = False
                Me.ckbHour.Checked = True
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = True
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "13"
                'month:1, day:0, hour:1, minutes:1
                Me.ckbMonth.Checked = True
                Me.ckbMonth.Enabled = True
                Me.nudMonth.Enabled = True
                Me.ckbDay.Checked = False
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = True
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = True
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "14"
                'month:0, day:1, hour:1, minutes:1
                Me.ckbMonth.Checked = False
                Me.ckbMonth.Enabled = False
                Me.nudMonth.Enabled = False
                Me.ckbDay.Checked = True
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = True
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = True
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True
            Case "15"
                'month:1, day:1, hour:1, minutes:1 
                Me.ckbMonth.Checked = True
                Me.ckbMonth.Enabled = True
                Me.nudMonth.Enabled = True
                Me.ckbDay.Checked = True
                Me.ckbDay.Enabled = True
                Me.nudDay.Enabled = True
                Me.ckbHour.Checked = True
                Me.ckbHour.Enabled = True
                Me.nudHour.Enabled = True
                Me.ckbMinutes.Checked = True
                Me.ckbMinutes.Enabled = True
                Me.nudMinute.Enabled = True

            ' Shift has no component or input to restore.
            Case "16" 'shift

            Case "32" 'rbinput

                ' Enables nudInput through its binding to lblInput.
                Me.lblInput.Enabled = True
            ' Weekly: forces hour and minute as the weekly handler does, and enables cmbDays and
            ' nudWeek through their label bindings.
            Case "64" 'week 
                Me.lblWeek.Enabled = True
                Me.lblWeekDay.Enabled = True
                Me.ckbHour.Checked = True
                Me.ckbHour.Enabled = False
                Me.nudHour.Enabled = True

                Me.ckbMinutes.Checked = True
                Me.ckbMinutes.Enabled = False
                Me.nudMinute.Enabled = True

            ' Any other mask, including 0 for Never, clears FormLoad and returns before pattern
            ' matching, so no radio is set here.
            Case Else
                FormLoad = False
                Exit Sub
        End Select
        ' The patterns are tried in the order year, month, week, day, hour, shift change, input.
        ' Each match clears FormLoad and exits, so an earlier pattern wins if two would match.
        mch = Regex.Match(Me.m_strRAZString, m_UC.RazSyntax.EachYear)
        If mch.Success Then
            Me.rbEveryYear.Checked = True
            ' On UC5G the fields are read by position, and other generations read the regex
            ' groups. Assigning a field string to Value relies on implicit conversion, so a
            ' non-numeric field throws.
            Select Case m_UC.m_Machine.CUGeneration
                Case CUGeneration.UC5G
                    ' On UC5G the fields are read by position: 2 input, 3 month, 4 day, 5 hour,
                    ' 6 minute. This is the same order as the arguments passed to
                    ' BuildResetstringValue. Assigning a value outside a control's Minimum to
                    ' Maximum range throws ArgumentOutOfRangeException, for example day 0 into
                    ' nudDay.
                    Me.nudMonth.Value = lst(3)
                    Me.nudDay.Value = lst(4)
                    Me.nudHour.Value = lst(5)
                    Me.nudMinute.Value = lst(6)
                Case Else
                    ' The year pattern's groups are read as month, day, hour and minute, in that
                    ' order.
                    Me.nudMonth.Value = Convert.ToDecimal(mch.Groups(1).Value)
                    Me.nudDay.Value = Convert.ToDecimal(mch.Groups(2).Value)
                    Me.nudHour.Value = Convert.ToInt32(mch.Groups(3).Value)
                    Me.nudMinute.Value = Convert.ToInt32(mch.Groups(4).Value)
            End Select
            FormLoad = False
            Exit Sub
        End If
        ' The month pattern's groups are read as day, hour and minute. On UC5G the same values
        ' come from fields 4 to 6.
        mch = Regex.Match(Me.m_strRAZString, m_UC.RazSyntax.EachMonth)
        If mch.Success Then
            Me.rbEveryMonth.Checked = True
            Select Case m_UC.m_Machine.CUGeneration
                Case CUGeneration.UC5G
                    Me.nudDay.Value = lst(4)
                    Me.nudHour.Value = lst(5)
                    Me.nudMinute.Value = lst(6)
                Case Else
                    Me.nudDay.Value = Convert.ToDecimal(mch.Groups(1).Value)
                    Me.nudHour.Value = Convert.ToInt32(mch.Groups(2).Value)
                    Me.nudMinute.Value = Convert.ToInt32(mch.Groups(3).Value)
            End Select
            FormLoad = False
            Exit Sub
        End If
        ' Weekly restores the weekday list, the week count, hour and minute.
        mch = Regex.Match(Me.m_strRAZString, m_UC.RazSyntax.EachWeek)
        If mch.Success Then
            Me.rbEveryWeek.Checked = True
            ' Only UC5G restores the weekly values; other generations keep the defaults.
            Select Case m_UC.m_Machine.CUGeneration
                Case CUGeneration.UC5G
                    ' Reverses btnApply's weekday mapping: "0" goes to index 6 and any other value
                    ' n goes to index n minus 1. For example, "3" selects index 2.
                    If lst(3) = "0" Then
                        Me.cmbDays.SelectedIndex = 6
                    Else
                        Me.cmbDays.SelectedIndex = CInt(lst(3)) - 1
                    End If
                    Me.nudWeek.Value = lst(4)
                    Me.nudHour.Value = lst(5)
                    Me.nudMinute.Value = lst(6)
            End Select
            FormLoad = False
            Exit Sub
        End If
        ' Daily restores only hour and minute.
        mch = Regex.Match(Me.m_strRAZString, m_UC.RazSyntax.EachDay)
        If mch.Success Then
            Me.rbEveryDay.Checked = True
            Select Case m_UC.m_Machine.CUGeneration
                Case CUGeneration.UC5G
                    Me.nudHour.Value = lst(5)
                    Me.nudMinute.Value = lst(6)
                Case Else
                    Me.rbEveryDay.Checked = True
                    Me.nudHour.Value = Convert.ToInt32(mch.Groups(1).Value)
                    Me.nudMinute.Value = Convert.ToInt32(mch.Groups(2).Value)
            End Select
            FormLoad = False
            Exit Sub
        End If
        ' Hourly restores only the minute and enables nudMinute explicitly.
        mch = Regex.Match(Me.m_strRAZString, m_UC.RazSyntax.EachHour)
        If mch.Success Then

            Me.rbEveryHour.Checked = True
            Me.nudMinute.Enabled = True
            Select Case m_UC.m_Machine.CUGeneration
                Case CUGeneration.UC5G
                    Me.nudMinute.Value = lst(6)
                Case Else
                    Me.nudMinute.Value = Convert.ToInt32(mch.Groups(1).Value)

            End Select
            FormLoad = False
            Exit Sub
        End If
        ' Shift change selects its radio and has no values to load.
        mch = Regex.Match(Me.m_strRAZString, m_UC.RazSyntax.EachShiftChange)
        If mch.Success Then
            Me.rbEveryShift.Checked = True
            FormLoad = False
            Exit Sub
        End If
        ' Input restores the count from field 2 for every generation and disables nudMinute,
        ' matching the input handler.
        mch = Regex.Match(Me.m_strRAZString, m_UC.RazSyntax.Input)
        If mch.Success Then
            Me.rbInput.Checked = True
            Me.nudInput.Enabled = True
            Me.nudMinute.Enabled = False
            Me.nudInput.Value = CInt(lst(2))
            FormLoad = False
            Exit Sub
        End If
    End Sub

#End Region



End Class
