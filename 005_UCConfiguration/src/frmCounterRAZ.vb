''' <summary>
''' Dialog that edits a mode code plus month, day, hour, minute and input values, all held as
''' strings. The constructor stores the caller's values, and Load translates the form, fills the
''' list with weekdays for mode 64 or months otherwise, and turns the code into radio and check
''' states. While the user edits, the radio and check handlers keep m_Mode current, and the list
''' handler caps the day at the chosen month's length. OK copies the controls back into the fields,
''' so the caller reads the properties once the result is OK.
''' </summary>
Public Class frmCounterRAZ

    ''' <summary>
    ''' Translates the form in Load and supplies the captions for the list and the day label by key.
    ''' </summary>
    Private Globalizer As New NorteDor.CGlobalize

    ''' <summary>
    ''' Used only to build the window title.
    ''' </summary>
    Private m_Kn As String
    ''' <summary>
    ''' Codes: "0", "16", "32" and "64" each pick one radio button, and "1" to "15" mean date mode
    ''' with month=1, day=2, hour=4 and minute=8 added together.
    ''' </summary>
    Private m_Mode As String
    Private m_Month As String
    Private m_Day As String
    Private m_Hour As String
    Private m_Minute As String
    Private m_Input As String
    Public Property Mode() As String
        Get
            Return m_Mode
        End Get
        Set(ByVal value As String)
            m_Mode = value
        End Set
    End Property
    Public Property Month() As String
        Get
            Return m_Month
        End Get
        Set(ByVal value As String)
            m_Month = value
        End Set
    End Property
    Public Property Day() As String
        Get
            Return m_Day
        End Get
        Set(ByVal value As String)
            m_Day = value
        End Set
    End Property
    Public Property Hour() As String
        Get
            Return m_Hour
        End Get
        Set(ByVal value As String)
            m_Hour = value
        End Set
    End Property
    Public Property Minute() As String
        Get
            Return m_Minute
        End Get
        Set(ByVal value As String)
            m_Minute = value
        End Set
    End Property
    Public Property Input() As String
        Get
            Return m_Input
        End Get
        Set(ByVal value As String)
            m_Input = value
        End Set
    End Property
    ''' <summary>
    ''' Every argument is kept as a string, and Load parses each with CInt, so each must be numeric.
    ''' Khour is only read here.
    ''' </summary>
    Public Sub New(ByVal Kn As String, ByVal Kmode As String, ByVal Kmonth As String, ByVal Kday As String, ByRef Khour As String, ByVal Kminute As String, ByVal Kinput As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Kn = Kn
        m_Mode = Kmode
        m_Month = Kmonth
        m_Day = Kday
        m_Hour = Khour
        m_Minute = Kminute
        m_Input = Kinput
    End Sub
    Private Sub frmCounterRAZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globalizer.Globalize(Me)

        ' Runs after Globalize, so the hour box has no caption whatever Globalize gave it.
        chkHour.Text = ""

        ' For example, a Kn of "3" adds " K3" to the title.
        Me.Text = Me.Text & " K" & m_Kn
        ' Compares numerically, so "64" matches. The list must be filled before the Select below,
        ' because the month selection further down indexes into it.
        If m_Mode = 64 Then
            FillDays()
            lblDay.Text = Globalizer.GetString("Week")
        Else
            FillMonths()
            lblDay.Text = Globalizer.GetString("Day")
        End If
        ' Mode
        Select Case m_Mode
            Case "0"
                rdbNever.Checked = True
            Case "16"
                rdbShift.Checked = True
            Case "32"
                rdbInput.Checked = True
            Case "64"
                rdbWeek.Checked = True
            Case "1" ' Month
                ' Checking rdbDate runs its handler, which recomputes m_Mode from the boxes, and
                ' each box checked after it recomputes it again. Case "5" thus ends with 1 + 4 =
                ' 5, the value it started with.
                rdbDate.Checked = True
                chkMonth.Checked = True
            Case "2" ' Day
                rdbDate.Checked = True
                chkDay.Checked = True
            Case "3" 'Month + Day
                rdbDate.Checked = True
                chkMonth.Checked = True
                chkDay.Checked = True
            Case "4" ' Hour
                rdbDate.Checked = True
                chkHour.Checked = True
            Case "5" ' Month + Hour
                rdbDate.Checked = True
                chkMonth.Checked = True
                chkHour.Checked = True
            Case "6" 'Day + Hour
                rdbDate.Checked = True
                chkDay.Checked = True
                chkHour.Checked = True
            Case "7" 'Month + Day + Hour
                rdbDate.Checked = True
                chkMonth.Checked = True
                chkDay.Checked = True
                chkHour.Checked = True
            Case "8"
                rdbDate.Checked = True
                chkMinute.Checked = True
            Case "9"
                rdbDate.Checked = True
                chkMonth.Checked = True
                chkMinute.Checked = True
            Case "10"
                rdbDate.Checked = True
                chkDay.Checked = True
                chkMinute.Checked = True
            Case "11"
                rdbDate.Checked = True
                chkMonth.Checked = True
                chkDay.Checked = True
                chkMinute.Checked = True
            Case "12"
                rdbDate.Checked = True
                chkHour.Checked = True
                chkMinute.Checked = True
            Case "13"
                rdbDate.Checked = True
                chkMonth.Checked = True
                chkHour.Checked = True
                chkMinute.Checked = True
            Case "14"
                rdbDate.Checked = True
                chkDay.Checked = True
                chkHour.Checked = True
                chkMinute.Checked = True
            Case "15"
                rdbDate.Checked = True
                chkMonth.Checked = True
                chkDay.Checked = True
                chkHour.Checked = True
                chkMinute.Checked = True
        End Select
        'Month
        cmbMonth.SelectedIndex = IIf(CInt(m_Month) > 0, IIf(m_Mode = 64, CInt(m_Month), CInt(m_Month) - 1), 0)

        'Day
        nudDay.Value = IIf(CInt(m_Day) > 0, CInt(m_Day), 1)
        'Hour
        nudHour.Value = CInt(m_Hour)
        'Minute
        nudMinute.Value = CInt(m_Minute)
        'Input
        nudInput.Value = CInt(m_Input)
    End Sub

    ''' <summary>
    ''' The order of the entries fixes the stored value: index 0 is Sunday.
    ''' </summary>
    Private Sub FillDays()
        cmbMonth.Items.Clear()
        cmbMonth.Items.Add(Globalizer.GetString("lblSunday"))
        cmbMonth.Items.Add(Globalizer.GetString("lblMonday"))
        cmbMonth.Items.Add(Globalizer.GetString("lblTuesday"))
        cmbMonth.Items.Add(Globalizer.GetString("lblWednesday"))
        cmbMonth.Items.Add(Globalizer.GetString("lblThursday"))
        cmbMonth.Items.Add(Globalizer.GetString("lblFriday"))
        cmbMonth.Items.Add(Globalizer.GetString("lblSaturday"))
    End Sub

    ''' <summary>
    ''' Index plus one gives the month number that OK stores and the list handler reads.
    ''' </summary>
    Private Sub FillMonths()
        cmbMonth.Items.Clear()
        cmbMonth.Items.Add(Globalizer.GetString("lblJanuary"))
        cmbMonth.Items.Add(Globalizer.GetString("lblFebruary"))
        cmbMonth.Items.Add(Globalizer.GetString("lblMarch"))
        cmbMonth.Items.Add(Globalizer.GetString("lblApril"))
        cmbMonth.Items.Add(Globalizer.GetString("lblMay"))
        cmbMonth.Items.Add(Globalizer.GetString("lblJune"))
        cmbMonth.Items.Add(Globalizer.GetString("lblJuly"))
        cmbMonth.Items.Add(Globalizer.GetString("lblAugust"))
        cmbMonth.Items.Add(Globalizer.GetString("lblSeptember"))
        cmbMonth.Items.Add(Globalizer.GetString("lblOctober"))
        cmbMonth.Items.Add(Globalizer.GetString("lblNovember"))
        cmbMonth.Items.Add(Globalizer.GetString("lblDecember"))
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Date mode stores the month as 1 to 12, and weekday mode stores the index with 0 for
        ' Sunday, which Load reads back unchanged. The other modes lock the list and keep the
        ' month they were given. Mode is not set here, since the handlers keep it current.
        m_Month = IIf(rdbDate.Checked, cmbMonth.SelectedIndex + 1, IIf(rdbWeek.Checked, cmbMonth.SelectedIndex, m_Month))
        ' NumericUpDown values are Decimal and turn into strings here, so a day of 15 is stored as
        ' "15".
        m_Day = nudDay.Value
        m_Hour = nudHour.Value
        m_Minute = nudMinute.Value
        m_Input = nudInput.Value
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Handlers have already written m_Mode, and nothing here restores it, so the caller should
        ' check the dialog result before reading Mode.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub rdbNever_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNever.CheckedChanged
        If rdbNever.Checked Then
            gbDate.Enabled = False
            gbInput.Enabled = False
            m_Mode = "0"
        End If
    End Sub

    Private Sub rdbDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDate.CheckedChanged
        If rdbDate.Checked Then
            lblDay.Text = Globalizer.GetString("Day")
            nudDay.Maximum = 31
            ' Seven entries means the weekday list is loaded. It is swapped for months, and
            ' January is selected.
            If cmbMonth.Items.Count = 7 Then
                FillMonths()
                cmbMonth.SelectedIndex = 0
            End If
            gbDate.Enabled = True
            chkMonth.Enabled = True
            chkDay.Enabled = True
            chkHour.Enabled = True
            chkMinute.Enabled = True
            gbInput.Enabled = False

            ' Unlike the other modes, the code comes from the boxes, so it is 0 when none is
            ' ticked. Load reads 0 back as rdbNever.
            EvaluateDateMode()

        End If
    End Sub

    Private Sub rdbWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbWeek.CheckedChanged
        If rdbWeek.Checked Then
            lblDay.Text = Globalizer.GetString("Week")
            ' Here the day box holds a week number, capped at 10.
            nudDay.Maximum = 10
            If cmbMonth.Items.Count = 12 Then
                ' The list handler is detached while the list is cleared, refilled and selected,
                ' so it runs at none of those index changes.
                RemoveHandler cmbMonth.SelectedIndexChanged, AddressOf cmbMonth_SelectedIndexChanged
                FillDays()
                cmbMonth.SelectedIndex = 0
                AddHandler cmbMonth.SelectedIndexChanged, AddressOf cmbMonth_SelectedIndexChanged
            End If
            gbDate.Enabled = True
            ' In weekday mode only the list and the day box stay usable, and the code is fixed at
            ' 64 whatever the boxes show.
            chkMonth.Enabled = False
            chkDay.Enabled = False
            chkHour.Enabled = False
            chkMinute.Enabled = False
            gbInput.Enabled = False

            m_Mode = "64"
        End If
    End Sub

    Private Sub rdbShift_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbShift.CheckedChanged
        If rdbShift.Checked Then
            gbDate.Enabled = False
            gbInput.Enabled = False
            m_Mode = "16"
        End If
    End Sub

    Private Sub rdbInput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbInput.CheckedChanged
        If rdbInput.Checked Then
            gbDate.Enabled = False
            gbInput.Enabled = True
            m_Mode = "32"
        End If
    End Sub

    Private Sub EvaluateDateMode()
        Dim sum As Integer = 0
        If chkMonth.Checked Then sum += 1
        If chkDay.Checked Then sum += 2
        If chkHour.Checked Then sum += 4
        If chkMinute.Checked Then sum += 8
        ' For example, Day and Minute give 2 + 8 = 10, matching Load's case "10". The integer is
        ' stored as its string.
        m_Mode = sum
    End Sub

    Private Sub chkDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDay.CheckedChanged
        ' Ticks made in any other mode leave m_Mode unchanged.
        If rdbDate.Checked Then
            EvaluateDateMode()
        End If
    End Sub

    Private Sub chkHour_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHour.CheckedChanged
        If rdbDate.Checked Then
            EvaluateDateMode()
        End If
    End Sub

    Private Sub chkMinute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMinute.CheckedChanged
        If rdbDate.Checked Then
            EvaluateDateMode()
        End If
    End Sub

    Private Sub chkMonth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMonth.CheckedChanged
        If rdbDate.Checked Then
            EvaluateDateMode()
        End If
    End Sub

    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
        ' The weekday list has no month lengths, so the weekday cap of 10 stays.
        If rdbWeek.Checked Then Exit Sub
        ' Index -1, as after a Clear, gives 0, which matches no case and leaves the limit as it
        ' was.
        Select Case cmbMonth.SelectedIndex + 1
            Case 1, 3, 5, 7, 8, 10, 12
                nudDay.Maximum = 31
            Case 4, 6, 9, 11
                nudDay.Maximum = 30
            Case 2
                ' A limit of 29 lets a leap day be chosen for February in any year.
                nudDay.Maximum = 29
        End Select
    End Sub
End Class
