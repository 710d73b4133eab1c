Imports System.Globalization
Imports System.Threading
Imports CommonStructure
Imports UCConfiguration
Imports UCTranslation
Imports Xunit

Public Class UCConfigurationTests

    ''' <summary>
    ''' The stand-in 5G unit (stubs/ControlUnit) on a free port of 127.0.0.1.
    ''' </summary>
    Private Shared Function StartUnit() As ControlUnit.ControlUnitServer
        ' Passing 0 lets the server take a port the system has free, so tests never clash over a
        ' fixed number; Connect reads the chosen one back through unit.Port.
        Dim unit As New ControlUnit.ControlUnitServer(0, IO.TextWriter.Null)
        unit.Start()
        Return unit
    End Function

    ' The commands the unit received that begin with strStart.
    Private Shared Function Sent(ByVal unit As ControlUnit.ControlUnitServer, ByVal strStart As String) As List(Of String)
        ' The lock is on the list itself. ToList builds the filtered copy inside the lock, so the
        ' caller can enumerate it after the lock is released.
        SyncLock unit.Received
            Return unit.Received.Where(Function(c) c.StartsWith(strStart)).ToList()
        End SyncLock
    End Function

    ''' <summary>
    ''' Connects to the unit and identifies it as the program does, giving the 5G controller.
    ''' </summary>
    Private Shared Function Connect(ByVal unit As ControlUnit.ControlUnitServer, ByRef params As ApplicationParameters) As Uc
        Dim port As New Communication.CTCPIP
        ' The assertion fails the test at once if the loopback connection cannot be opened, rather
        ' than letting GenericUC run against a closed port.
        Assert.True(port.open("127.0.0.1", unit.Port, False))
        Dim uc As Uc = Nothing
        ' params is ByRef so the caller gets the same ApplicationParameters the controller was
        ' built with, and passes it on to every page it hosts.
        params = New ApplicationParameters
        params.Units = "mm"
        params.MainColor = Color.White
        params.SecondaryColor = Color.Black
        ' GenericUC hands the controller back through its uc argument. The assertion below
        ' requires that controller to be a ControlUnitConfigurator, and every page test relies on
        ' that.
        Dim generic As New GenericUC(port, uc, params, "mm", "Line 1")
        Assert.IsType(Of ControlUnitConfigurator)(uc)
        Return uc
    End Function

    ''' <summary>
    ''' A file of the unit, its lines ended with CR LF.
    ''' </summary>
    Private Shared Function Lines(ByVal ParamArray strLines() As String) As Byte()
        ' Every line, the last one included, ends with CR LF, so Lines("A", "B") gives the bytes
        ' of "A" CR LF "B" CR LF. ASCII turns any non-ASCII character into "?", which is why the
        ' accented-code test encodes its file with UTF8 itself.
        Return Text.Encoding.ASCII.GetBytes(String.Join(vbCrLf, strLines) & vbCrLf)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        ' The search covers all descendants and takes the first match. A missing name throws
        ' IndexOutOfRangeException and a wrong type throws InvalidCastException, and either one
        ' fails the test.
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Host(ByVal page As UserControl) As Form
        ' The fixed client size gives the page room to lay out its controls the same way in every
        ' test.
        Dim f As New Form
        f.ClientSize = New Size(900, 600)
        f.Controls.Add(page)
        ' Showing the form creates the page's handle and raises its load-time events, which is
        ' where the page reads the unit.
        f.Show()
        ' DoEvents runs the queued messages so the page has finished filling itself before the
        ' caller looks at its controls.
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub Variables_PageSendsOnlyTheEditedVariable_AndShowsItOnReopening()
        Using unit As ControlUnit.ControlUnitServer = StartUnit()
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            ' The text boxes are looked up again on each call, so the same lambda works for each
            ' newly hosted page. The test relies on their order: box 2 stands for variable 2.
            Dim Boxes = Function(f As Form) Find(Of Control)(f, "tlpVariableValue").Controls.OfType(Of TextBox)().ToList()
            Using f As Form = Host(New UCVariablesConfiguration(uc, params))
                Assert.Equal(10, Boxes(f).Count)
                Dim apply As Button = Find(Of Button)(f, "btnApply")
                ' Apply starts disabled. An edit enables it, and sending disables it again, as
                ' checked after the click.
                Assert.False(apply.Enabled)
                Boxes(f)(2).Text = "XY"
                Assert.True(apply.Enabled)
                apply.PerformClick()

                ' Only the edited variable is sent. Box 2 set to XY gives exactly one VS command,
                ' with the value in quotes, and the nine untouched boxes send nothing.
                Assert.Equal(New String() {"VS 2 ""XY"""}, Sent(unit, "VS").ToArray())
                Assert.False(apply.Enabled)
                f.Close()
            End Using
            ' A second page built on the same uc must show the sent value in box 2, while box 1,
            ' never edited, stays empty.
            Using f As Form = Host(New UCVariablesConfiguration(uc, params))
                Assert.Equal("XY", Boxes(f)(2).Text)
                Assert.Equal("", Boxes(f)(1).Text)
                f.Close()
            End Using
            ' The connection is closed while the unit is still running; the Using block disposes
            ' the unit afterwards.
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Shifts_PageReadsTheShiftFileAndWritesItBackWithTheEdits_ShownOnReopening()
        Using unit As ControlUnit.ControlUnitServer = StartUnit()
            ' T0D0 and T1D0 are the first two Sunday rows. The X0 line is of another kind and must
            ' survive the rewrite unchanged.
            unit.Files("variables.conf") = Lines("!TEAMS", "T0D0(A,6,14.30,1)", "T1D0(B,14.31,22,1)", "X0(keep)")
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            ' The thread's culture is saved so that the Finally block can restore it whatever the
            ' assertions do, and later tests still run under the default culture.
            Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
            ' The page writes its times as day/month text, as on the units' French systems.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("fr-FR")
            Try
                Using f As Form = Host(New UCShiftsCodesConfiguration(uc, params))
                    Dim sunday As TableLayoutPanel = Find(Of TableLayoutPanel)(f, "tlpSunday")
                    ' The Sunday grid holds one row per team: column 0 is the on/off box, 1 the
                    ' begin time, 2 the end time and 3 the code.
                    Dim row0 As CheckBox = CType(sunday.GetControlFromPosition(0, 0), CheckBox)
                    Dim begin0 As DateTimePicker = CType(sunday.GetControlFromPosition(1, 0), DateTimePicker)
                    Dim end1 As DateTimePicker = CType(sunday.GetControlFromPosition(2, 1), DateTimePicker)
                    Dim code0 As TextBox = CType(sunday.GetControlFromPosition(3, 0), TextBox)
                    ' T0D0(A,6,14.30,1) gives this row: the last field 1 ticks the box, 6 becomes
                    ' a begin of 06:00 and A becomes the code.
                    Assert.True(row0.Checked)
                    Assert.Equal(New TimeSpan(6, 0, 0), begin0.Value.TimeOfDay)
                    ' T1D0(B,14.31,22,1) has an end of 22, read as 22:00 on row 1.
                    Assert.Equal(New TimeSpan(22, 0, 0), end1.Value.TimeOfDay)
                    Assert.Equal("A", code0.Text)

                    ' Only the code of row 0 is changed, so every other field written back must
                    ' match what was read.
                    code0.Text = "Z"
                    Find(Of Button)(f, "btnApply").PerformClick()

                    ' The whole file goes back in a single PF transfer, and its header carries the
                    ' bytes EFBBBF.
                    Assert.Single(Sent(unit, "PF ""variables.conf"" H EFBBBF"))
                    ' The unit keeps the file as sent, its byte order mark first.
                    Dim text As String = System.Text.Encoding.UTF8.GetString(unit.Files("variables.conf")).TrimStart(ChrW(&HFEFF))
                    ' RemoveEmptyEntries drops the empty piece after the final CR LF, so the
                    ' indexes below count only real lines.
                    Dim lines() As String = text.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                    Assert.Equal("!TEAMS", lines(0))
                    ' The edited row keeps its times exactly as they were read, including 14.30,
                    ' and only its code changes.
                    Assert.Equal("T0D0(Z,6,14.30,1)", lines(1))
                    Assert.Equal("T1D0(B,14.31,22,1)", lines(2))
                    ' Rows that were absent from the file are written as empty entries. The
                    ' indexes fit five teams T0 to T4 for each day D0 to D6, day by day: index = 1
                    ' + 5 × day + team, so T2D0 is at 1 + 0 + 2 = 3.
                    Assert.Equal("T2D0(,0,0,0)", lines(3))
                    ' The last team row is T4D6, at 1 + 5 × 6 + 4 = 35, so the X0 line that
                    ' follows lands at 36.
                    Assert.Equal("T4D6(,0,0,0)", lines(35))
                    Assert.Equal("X0(keep)", lines(36))
                    f.Close()
                End Using
                Using f As Form = Host(New UCShiftsCodesConfiguration(uc, params))
                    ' The reopened page reads the file the unit now holds, so the edited code Z
                    ' shows.
                    Assert.Equal("Z", CType(Find(Of TableLayoutPanel)(f, "tlpSunday").GetControlFromPosition(3, 0), TextBox).Text)
                    f.Close()
                End Using
            Finally
                Thread.CurrentThread.CurrentCulture = culture
            End Try
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DateHourAndOutputs_PagesSetTheUnit_AndShowItOnReopening()
        Using unit As ControlUnit.ControlUnitServer = StartUnit()
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            ' Day 6 and month 5 differ, so the order of the sent date is visible: 06/05/2030 is
            ' day, month, year.
            Dim set1 As New Date(2030, 5, 6, 7, 8, 9)
            Using f As Form = Host(New UCDateHourConfiguration(uc, params))
                ' The unit's clock is shown as it reads it.
                Assert.InRange(Find(Of DateTimePicker)(f, "dtpCCU").Value, Now.AddMinutes(-1), Now.AddMinutes(1))
                ' Manual mode is selected before the date and hour pickers are set.
                Find(Of Button)(f, "btnManual").PerformClick()
                Find(Of DateTimePicker)(f, "dtpManualDate").Value = set1
                Find(Of DateTimePicker)(f, "dtpManualHour").Value = set1
                ' OK sends the date and the time as two separate SI commands, checked below in the
                ' order they were sent.
                Find(Of Button)(f, "btnOK").PerformClick()
                f.Close()
            End Using
            Assert.Equal({"SI date:06/05/2030", "SI time:07:08:09"}, Sent(unit, "SI").ToArray())
            Using f As Form = Host(New UCDateHourConfiguration(uc, params))
                ' The reopened page reads the clock that was just set. The range allows up to a
                ' minute for the time that passes between the set and the read.
                Assert.InRange(Find(Of DateTimePicker)(f, "dtpCCU").Value, set1, set1.AddMinutes(1))
                f.Close()
            End Using

            ' Outputs: the lamps O3 to O0 from the left; O3 switched on.
            Dim Lamps = Function(f As Form) Find(Of GroupBox)(f, "gbOutputs").Controls.OfType(Of Button)().ToList()
            Using f As Form = Host(New UCIOConfiguration(uc, params))
                ' Each lamp keeps its state in Tag, and a new unit starts with all of them at 0.
                Assert.True(Lamps(f).All(Function(b) CInt(b.Tag) = 0))
                ' Lamp 0, the leftmost button, is O3.
                Lamps(f)(0).PerformClick()
                f.Close()
            End Using
            ' A single click produces exactly one SO command.
            Assert.Equal({"SO 15 8 0"}, Sent(unit, "SO").ToArray())
            Using f As Form = Host(New UCIOConfiguration(uc, params))
                ' The reopened page reads the outputs back, so only O3, the first lamp, shows 1.
                Assert.Equal({1, 0, 0, 0}, Lamps(f).Select(Function(b) CInt(b.Tag)).ToArray())
                f.Close()
            End Using
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DateHour_SetUnderACultureWrittenWithDots_SendsSlashesAndColons()
        Using unit As ControlUnit.ControlUnitServer = StartUnit()
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
            ' Under fi-FI, .NET formats dates and times with dots. The commands must still carry
            ' slashes and colons, the same text as under the default culture in the test above.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("fi-FI")
            Try
                Using f As Form = Host(New UCDateHourConfiguration(uc, params))
                    Find(Of Button)(f, "btnManual").PerformClick()
                    Find(Of DateTimePicker)(f, "dtpManualDate").Value = New Date(2030, 5, 6, 7, 8, 9)
                    Find(Of DateTimePicker)(f, "dtpManualHour").Value = New Date(2030, 5, 6, 7, 8, 9)
                    Find(Of Button)(f, "btnOK").PerformClick()
                    f.Close()
                End Using
            Finally
                Thread.CurrentThread.CurrentCulture = culture
            End Try
            ' The commands are checked after the culture has been restored, because they were
            ' already sent while the dialog was open.
            Assert.Equal({"SI date:06/05/2030", "SI time:07:08:09"}, Sent(unit, "SI").ToArray())
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Counters_PageListsTheUnitsCounters()
        Dim fields As New List(Of String)
        ' The counter lines get 19 fields, "1" to "19", so each field's position can be read from
        ' its value.
        For i As Integer = 0 To 18
            fields.Add(CStr(i + 1))
        Next
        Using unit As ControlUnit.ControlUnitServer = StartUnit()
            ' K0 and K1 are the two counters. C1(N) sets the type of counter 1 and is not a
            ' counter itself.
            unit.Files("variables.conf") = Lines("!COUNTERS", "K0(" & String.Join(",", fields) & ")", "K1(" & String.Join(",", fields) & ")", "C1(N)")
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            Using f As Form = Host(New UCCountersConfiguration(uc, params))
                Dim grid As DataGridView = Find(Of DataGridView)(f, "dgvCounters")
                ' Only K lines become rows, so two rows are expected, and the C1 line shows up
                ' only as row 1's type.
                Assert.Equal(2, grid.Rows.Count)
                Assert.Equal("K0", grid.Rows(0).Cells("KNUMBER").Value)
                Assert.Equal("N", grid.Rows(1).Cells("KTYPE").Value)
                ' The fields are taken by position: KCURRENT shows the first field, "1", and KEND
                ' the third, "3".
                Assert.Equal("1", grid.Rows(0).Cells("KCURRENT").Value)
                Assert.Equal("3", grid.Rows(0).Cells("KEND").Value)
                ' The column header is checked as well as the cell values.
                Assert.Equal("Current", grid.Columns("KCURRENT").HeaderText)
                f.Close()
            End Using
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DateCodes_PageShowsEachKindOfCodeOnItsTab()
        Using unit As ControlUnit.ControlUnitServer = StartUnit()
            ' Each letter D, J, M, Y and H is a kind of code, and D and M have two entries each to
            ' test ordering within a tab.
            unit.Files("variables.conf") = Lines("!CODES", "D0(LU)", "D1(MA)", "J1(01)", "M1(JA)", "M2(FE)", "Y1(X)", "H1(H0)")
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            Using f As Form = Host(New UCDateCodesConfiguration(uc, params))
                Dim tabs As TabControl = Find(Of TabControl)(f, "tcCodes")
                ' There is one tab per kind, in the order D, J, M, Y, H, as the Codes indexes
                ' below show.
                Assert.Equal(5, tabs.TabPages.Count)
                ' Codes reads column 1 of each row in the DataTable behind a tab's grid.
                Dim Codes = Function(i As Integer) CType(CType(tabs.TabPages(i).Controls(0), DataGridView).DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(1))).ToArray()
                ' D0 and D1 both land on tab 0 in file order.
                Assert.Equal(New String() {"LU", "MA"}, Codes(0))
                Assert.Equal(New String() {"01"}, Codes(1))
                Assert.Equal(New String() {"JA", "FE"}, Codes(2))
                Assert.Equal(New String() {"X"}, Codes(3))
                Assert.Equal(New String() {"H0"}, Codes(4))
                ' The caption of the months tab is checked too.
                Assert.Equal("Months codes", tabs.TabPages(2).Text)
                f.Close()
            End Using
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub About_ShowsTheMachineWithoutAskingTheUnit()
        ' No unit is started, so the page can only show what uc.m_Machine holds.
        Dim machine As New Machine
        machine.Name = "Line 2"
        machine.Serie = "4711"
        machine.Version = "V3.10"
        machine.Units = "mm"
        ' This UC5G is made directly and has no connected port, so any attempt by the page to ask
        ' a unit could not succeed.
        Dim uc As New UC5G
        uc.m_Machine = machine
        Dim params As New ApplicationParameters
        Using f As Form = Host(New UCAbout(uc, params))
            Dim about As UCAbout = CType(f.Controls(0), UCAbout)
            ' The labels are read from the page's first child container.
            Dim texts As List(Of String) = about.Controls(0).Controls.OfType(Of Label)().Select(Function(l) l.Text).ToList()
            Assert.Contains("Line 2", texts)
            Assert.Contains("4711", texts)
            ' "Version" is a fixed caption label; the version value itself is not asserted.
            Assert.Contains("Version", texts)

            uc.m_Machine.Name = "Line 3"
            ' FillInterface reads m_Machine again, so a name changed after the page opened shows
            ' once it is called.
            about.FillInterface()
            Assert.Contains("Line 3", about.Controls(0).Controls.OfType(Of Label)().Select(Function(l) l.Text))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FileTransfer_PageListsTheUnitsFilesByKind()
        Using unit As ControlUnit.ControlUnitServer = StartUnit()
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            ' The three file kinds are told apart by extension. .renrenia goes to the marking list
            ' and .po3 to the font list, and .lo3 appears in neither of them.
            For Each strName As String In {"prog.renrenia", "101.lo3", "102.po3"}
                unit.Files(strName) = Lines(strName)
            Next
            ' AdminMode is set before the page is built, so the page is created in admin mode.
            params.AdminMode = True
            Using f As Form = Host(New UCFileTransfer(uc, params))
                Assert.Equal(New Object() {"prog.renrenia"}, Find(Of CheckedListBox)(f, "chklbCCUMarkingFile").Items.Cast(Of Object)().ToArray())
                Assert.Equal(New Object() {"102.po3"}, Find(Of CheckedListBox)(f, "chklbCCUFont").Items.Cast(Of Object)().ToArray())
                f.Close()
            End Using
            uc.m_CommunicationPort.Close()
        End Using
    End Sub
    <Fact>
    Public Sub CounterReset_5GStringOpensOnItsModeWithTheValuesByPosition()
        Dim uc As New UC5G
        ' The generation is set so that the dialog reads the string in its 5G layout.
        uc.m_Machine.CUGeneration = CUGeneration.UC5G
        ' Reset each day at 08:30: activated, mode 4 (hour), input 0, month 1, day 1, 8, 30.
        Using dlg As New frmSetRazDatetime(uc, "1,4,0,1,1,8,30,0")
            dlg.Show()
            Application.DoEvents()
            ' Mode 4 selects rbEveryDay. The hour and minute come from positions 5 and 6 of the
            ' string, here 8 and 30.
            Assert.True(Find(Of RadioButton)(dlg, "rbEveryDay").Checked)
            Assert.Equal(8D, Find(Of NumericUpDown)(dlg, "nudHour").Value)
            Assert.Equal(30D, Find(Of NumericUpDown)(dlg, "nudMinute").Value)
            dlg.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CounterReset_5GMonthlyResetOnThe20th_OpensOnEveryMonthWithItsDay()
        Dim uc As New UC5G
        uc.m_Machine.CUGeneration = CUGeneration.UC5G
        ' The positions are 0-based, so the day is at position 4 and is 20 here; mode 14 selects
        ' rbEveryMonth.
        Using dlg As New frmSetRazDatetime(uc, "1,14,0,1,20,8,30,0")
            dlg.Show()
            Application.DoEvents()
            Assert.True(Find(Of RadioButton)(dlg, "rbEveryMonth").Checked)
            Assert.Equal(20D, Find(Of NumericUpDown)(dlg, "nudDay").Value)
            dlg.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Counter_SavedThenPutBack_AsASimulatedMarkingDoes_KeepsTheSavedValue()
        Using unit As ControlUnit.ControlUnitServer = StartUnit()
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            ' Counter 1 reads "0" before anything has been set.
            Assert.Equal("0", uc.GetCounter(1))
            ' Of the argument list, only the third carries the value, 42; the sixth is 1 and the
            ' others are left empty.
            uc.SetCounter(1, "", "42", "", "", 1, "", "")
            Assert.Equal("42", uc.GetCounter(1))
            ' Counter 2 still reads "0", so the set touched counter 1 only.
            Assert.Equal("0", uc.GetCounter(2))
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CounterReset_EachYearAndEachDay_GiveTheNextResetTime_InAMonthFirstCulture()
        Dim uc As New UC5G
        uc.m_Machine.CUGeneration = CUGeneration.UC5G
        ' The target hour is two hours ahead and wraps past midnight. At 23:10 it gives 1, so
        ' today at 01:00 is already past and the expected reset moves on.
        Dim iHour As Integer = (Now.Hour + 2) Mod 24
        ' The seconds from 1 Jan 1970 that Apply writes last, for today's month and day at iHour.
        Dim Seconds = Function(strRaz As String) As Long
                          Using dlg As New frmSetRazDatetime(uc, strRaz)
                              dlg.Show()
                              Find(Of NumericUpDown)(dlg, "nudMonth").Value = Now.Month
                              Find(Of NumericUpDown)(dlg, "nudDay").Value = Now.Day
                              Find(Of NumericUpDown)(dlg, "nudHour").Value = iHour
                              Find(Of Button)(dlg, "btnApply").PerformClick()
                              ' Field 7 of RAZString is the count of seconds that Apply computed.
                              Return CLng(dlg.RAZString.Split(","c)(7))
                          End Using
                      End Function
        Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' en-US writes the month before the day, which is the culture this case checks.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Try
            Dim dtNext As Date = Now.Date.AddHours(iHour)
            ' Each year on month, day and hour (mask 7), then each day at the hour (mask 4).
            Assert.Equal(DateDiff(DateInterval.Second, #1/1/1970#, If(dtNext > Now, dtNext, dtNext.AddYears(1))), Seconds("1,7,0,1,1,0,0,0"))
            Assert.Equal(DateDiff(DateInterval.Second, #1/1/1970#, If(dtNext > Now, dtNext, dtNext.AddDays(1))), Seconds("1,4,0,1,1,0,0,0"))
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub Shifts_PageShowsAndWritesBackAnAccentedCode()
        ' The code has three characters, two of them accented, so it only survives an encoding
        ' that keeps them.
        Dim strLine As String = "T0D0(" & ChrW(&HC9) & "t" & ChrW(&HE9) & ",6,14,1)"
        Using unit As ControlUnit.ControlUnitServer = StartUnit()
            ' The file is written as UTF-8 without a byte order mark, since Lines uses ASCII and
            ' would turn both accented letters into "?".
            unit.Files("variables.conf") = Text.Encoding.UTF8.GetBytes("!TEAMS" & vbCrLf & strLine & vbCrLf)
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            Using f As Form = Host(New UCShiftsCodesConfiguration(uc, params))
                ' The page must decode the UTF-8 bytes, so the text box shows the accented
                ' characters unchanged.
                Assert.Equal(ChrW(&HC9) & "t" & ChrW(&HE9), CType(Find(Of TableLayoutPanel)(f, "tlpSunday").GetControlFromPosition(3, 0), TextBox).Text)
                Find(Of Button)(f, "btnApply").PerformClick()
                f.Close()
            End Using
            ' Contains is used rather than Equal because the file written back also holds a byte
            ' order mark and the empty team rows, as the earlier shifts test shows.
            Assert.Contains(strLine, Text.Encoding.UTF8.GetString(unit.Files("variables.conf")))
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FileTransfer_LogoUploadAnsweredWithAnError_LeavesNoFileAndThePageUsable()
        ' A new, empty folder with a random name is used, so the final check sees only what the
        ' upload might have left there.
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(strFolder)
        Using unit As ControlUnit.ControlUnitServer = StartUnit()
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            ' The logo exists while the page opens, so the logo list has an item 0 to check.
            unit.Files("101.lo3") = Lines("101.lo3")
            params.AdminMode = True
            params.LogosFolder = strFolder
            Using f As Form = Host(New UCFileTransfer(uc, params)), answer As New System.Windows.Forms.Timer With {.Interval = 50}
                ' The unit no longer has the logo and answers "ER 1 5" instead of its bytes.
                unit.Files.Remove("101.lo3")
                ' The logos tab is selected before item 0 is checked and the upload is started.
                Find(Of TabControl)(f, "tcFile").SelectedTab = Find(Of TabPage)(f, "tabLogos")
                Find(Of CheckedListBox)(f, "chklbCCULogo").SetItemChecked(0, True)
                ' The name asked for the copy, then any message, are answered with OK.
                AddHandler answer.Tick, Sub()
                                            ' ToList takes a snapshot of the modal forms, because
                                            ' pressing OK closes a form and changes OpenForms
                                            ' during the loop.
                                            For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                                                box.Controls.OfType(Of TextBox).ToList().ForEach(Sub(t) t.Text = "copy")
                                                box.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                            Next
                                        End Sub
                ' The timer starts before the click. PerformClick does not return until the upload
                ' ends, and the timer can only fire inside the message loops of the modal boxes
                ' the upload shows.
                answer.Start()
                Find(Of Button)(f, "btnUploadLogo").PerformClick()
                ' After the error, the page's container is still enabled.
                Assert.True(f.Controls(0).Enabled)
                ' The folder is still empty, so no partial file was left behind.
                Assert.Empty(IO.Directory.GetFiles(strFolder))
                f.Close()
            End Using
            uc.m_CommunicationPort.Close()
        End Using
        ' The folder is deleted with its contents once the unit has been disposed.
        IO.Directory.Delete(strFolder, True)
    End Sub

    ''' <summary>
    ''' A unit that gives the replies set here, and no reply to any other command.
    ''' </summary>
    Private Class RepliesPort
        Inherits Communication.CTCPIP
        ''' <summary>
        ''' Replies are looked up by the exact text of the last command written.
        ''' </summary>
        Public ReadOnly Replies As New Dictionary(Of String, String)
        Private m_strLast As String
        ''' <summary>
        ''' Nothing goes over a wire. The written command is only recorded, so that the next read
        ''' can answer it.
        ''' </summary>
        Public Overrides Sub WriteWithESCAPE_CR(ByVal Buffer As String, Optional ByVal strInitialText As String = "", Optional ByVal bChecksum As Boolean = False)
            m_strLast = Buffer
        End Sub
        Public Overrides Function ThreadReadUntilCR(Optional ByVal Timeout_ms As Double = 1000) As String
            ' A command with no reply set reads as "". A second read without a new write returns
            ' the same reply again.
            Return If(Replies.ContainsKey(m_strLast), Replies(m_strLast), "")
        End Function
    End Class

    <Fact>
    Public Sub DateHour_UnitGivingNoOrAShortClockReply_PageStillOpens()
        ' No date, an error for the date, a date but no hour.
        For Each strDate As String In {Nothing, "ER 1 7", vbLf & "date: 06/05/2030"}
            Dim port As New RepliesPort
            ' Every case gives "ST 0 32" to the st command; only the GI Date reply changes between
            ' cases.
            port.Replies("st") = "ST 0 32"
            ' With Nothing, the GI Date command has no entry and reads "".
            If strDate IsNot Nothing Then port.Replies("GI Date") = strDate
            Dim uc As New UC5G
            ' Assigning the port directly means no socket is opened.
            uc.m_CommunicationPort = port
            Dim params As New ApplicationParameters
            params.MainColor = Color.White
            params.SecondaryColor = Color.Black
            Using f As Form = Host(New UCDateHourConfiguration(uc, params))
                ' In every case the page opens and its synchronize button is enabled.
                Assert.True(Find(Of Button)(f, "btnSynchronizeDateTime").Enabled)
                f.Close()
            End Using
        Next
    End Sub
End Class
