Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports CommonStructure
Imports UCConfiguration
Imports UCTranslation
Imports Xunit

Public Class UCConfigurationTests

    ''' <summary>
    ''' A 5G unit on 127.0.0.1: answers each command line with what Answer returns for it (or the
    ''' bare prompt when that is Nothing), and keeps the lines received.
    ''' </summary>
    Private Class LoopbackUnit
        Implements IDisposable
        Private ReadOnly m_Listener As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly m_Answer As Func(Of String, String)
        Private m_Client As TcpClient
        Public ReadOnly Received As New List(Of String)

        Public Sub New(ByVal Answer As Func(Of String, String))
            m_Answer = Answer
            m_Listener.Start()
            Dim t As New Thread(AddressOf Serve)
            t.IsBackground = True
            t.Start()
        End Sub

        Public ReadOnly Property Port As Integer
            Get
                Return CType(m_Listener.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        Private Function Reply(ByVal command As String) As String
            Select Case command
                Case "st" : Return "ST 0 0" & vbCr & ">"
                Case "gi *" : Return "sn: 4711" & vbCr & "vsoftware: V3.10" & vbCr & "head: M1" & vbCr & ">"
            End Select
            Dim answer As String = m_Answer(command)
            If answer Is Nothing Then Return ">"
            Return answer
        End Function

        Private Sub Serve()
            Try
                m_Client = m_Listener.AcceptTcpClient()
                Dim stream As NetworkStream = m_Client.GetStream()
                Dim line As New Text.StringBuilder
                Dim b As Integer = stream.ReadByte()
                While b >= 0
                    If b = 13 OrElse b = 10 Then
                        If line.Length > 0 Then
                            Dim command As String = line.ToString()
                            line.Clear()
                            SyncLock Received
                                Received.Add(command)
                            End SyncLock
                            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(Reply(command))
                            stream.Write(bytes, 0, bytes.Length)
                        End If
                    Else
                        line.Append(ChrW(b))
                    End If
                    b = stream.ReadByte()
                End While
            Catch
            End Try
        End Sub

        Public Function ReceivedStartingWith(ByVal prefix As String) As List(Of String)
            SyncLock Received
                Return Received.Where(Function(c) c.StartsWith(prefix)).ToList()
            End SyncLock
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                If m_Client IsNot Nothing Then m_Client.Close()
            Catch
            End Try
            m_Listener.Stop()
        End Sub
    End Class

    ''' <summary>
    ''' Connects to the unit and identifies it as the program does, giving the 5G controller.
    ''' </summary>
    Private Shared Function Connect(ByVal unit As LoopbackUnit, ByRef params As ApplicationParameters) As Uc
        Dim port As New Communication.CTCPIP
        Assert.True(port.open("127.0.0.1", unit.Port, False))
        Dim uc As Uc = Nothing
        params = New ApplicationParameters
        params.Units = "mm"
        params.MainColor = Color.White
        params.SecondaryColor = Color.Black
        Dim generic As New GenericUC(port, uc, params, "mm", "Line 1")
        Assert.IsType(Of ControlUnitConfigurator)(uc)
        Return uc
    End Function

    ''' <summary>
    ''' The unit's file as its "GF ... H" answer: every character as two hex digits.
    ''' </summary>
    Private Shared Function Hex(ByVal ParamArray lines() As String) As String
        Dim sb As New Text.StringBuilder
        For Each b As Byte In Text.Encoding.ASCII.GetBytes(String.Join(vbCrLf, lines) & vbCrLf)
            sb.AppendFormat("{0:X2}", b)
        Next
        Return sb.ToString()
    End Function

    Private Shared Function Unhex(ByVal hexText As String) As String
        Dim sb As New Text.StringBuilder
        For i As Integer = 0 To hexText.Length - 2 Step 2
            sb.Append(ChrW(Convert.ToInt32(hexText.Substring(i, 2), 16)))
        Next
        Return sb.ToString()
    End Function

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Host(ByVal page As UserControl) As Form
        Dim f As New Form
        f.ClientSize = New Size(900, 600)
        f.Controls.Add(page)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub Variables_PageShowsTheUnitsVariablesAndSendsBackOnlyTheEditedOne()
        Dim answer As String = "VG"
        For i As Integer = 0 To 9
            answer &= vbCr & i & "=A" & i
        Next
        Using unit As New LoopbackUnit(Function(c) If(c = "VG *", answer & vbCr & ">", Nothing))
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            Using f As Form = Host(New UCVariablesConfiguration(uc, params))
                Dim values As Control = Find(Of Control)(f, "tlpVariableValue")
                Dim boxes As List(Of TextBox) = values.Controls.OfType(Of TextBox)().ToList()
                Assert.Equal(10, boxes.Count)
                Assert.Equal("A0", boxes(0).Text)
                Assert.Equal("A9", boxes(9).Text)

                Dim apply As Button = Find(Of Button)(f, "btnApply")
                Assert.False(apply.Enabled)
                boxes(2).Text = "XY"
                Assert.True(apply.Enabled)
                apply.PerformClick()

                Assert.Equal(New String() {"VS 2 ""XY"""}, unit.ReceivedStartingWith("VS").ToArray())
                Assert.False(apply.Enabled)
                f.Close()
            End Using
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Shifts_PageReadsTheShiftFileAndWritesItBackWithTheEdits()
        Dim file As String = Hex("!TEAMS", "T0D0(A,6,14.30,1)", "T1D0(B,14.31,22,1)", "X0(keep)")
        Using unit As New LoopbackUnit(Function(c) If(c = "GF ""variables.conf"" H", file & vbCr & ">", Nothing))
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
            ' The page writes its times as day/month text, as on the units' French systems.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("fr-FR")
            Try
                Using f As Form = Host(New UCShiftsCodesConfiguration(uc, params))
                    Dim sunday As TableLayoutPanel = Find(Of TableLayoutPanel)(f, "tlpSunday")
                    Dim row0 As CheckBox = CType(sunday.GetControlFromPosition(0, 0), CheckBox)
                    Dim begin0 As DateTimePicker = CType(sunday.GetControlFromPosition(1, 0), DateTimePicker)
                    Dim end1 As DateTimePicker = CType(sunday.GetControlFromPosition(2, 1), DateTimePicker)
                    Dim code0 As TextBox = CType(sunday.GetControlFromPosition(3, 0), TextBox)
                    Assert.True(row0.Checked)
                    Assert.Equal(New TimeSpan(6, 0, 0), begin0.Value.TimeOfDay)
                    Assert.Equal(New TimeSpan(22, 0, 0), end1.Value.TimeOfDay)
                    Assert.Equal("A", code0.Text)

                    code0.Text = "Z"
                    Find(Of Button)(f, "btnApply").PerformClick()

                    Dim sent As List(Of String) = unit.ReceivedStartingWith("PF ""variables.conf"" H EFBBBF")
                    Assert.Single(sent)
                    Dim text As String = Unhex(sent(0).Substring("PF ""variables.conf"" H EFBBBF".Length))
                    Dim lines() As String = text.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                    Assert.Equal("!TEAMS", lines(0))
                    Assert.Equal("T0D0(Z,6,14.30,1)", lines(1))
                    Assert.Equal("T1D0(B,14.31,22,1)", lines(2))
                    Assert.Equal("T2D0(,0,0,0)", lines(3))
                    Assert.Equal("T4D6(,0,0,0)", lines(35))
                    Assert.Equal("X0(keep)", lines(36))
                    f.Close()
                End Using
            Finally
                Thread.CurrentThread.CurrentCulture = culture
            End Try
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Counters_PageListsTheUnitsCounters()
        Dim fields As New List(Of String)
        For i As Integer = 0 To 18
            fields.Add(CStr(i + 1))
        Next
        Dim file As String = Hex("!COUNTERS", "K0(" & String.Join(",", fields) & ")", "K1(" & String.Join(",", fields) & ")", "C1(N)")
        Using unit As New LoopbackUnit(Function(c) If(c.ToUpper = "GF ""VARIABLES.CONF"" H", file & vbCr & ">", Nothing))
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            Using f As Form = Host(New UCCountersConfiguration(uc, params))
                Dim grid As DataGridView = Find(Of DataGridView)(f, "dgvCounters")
                Assert.Equal(2, grid.Rows.Count)
                Assert.Equal("K0", grid.Rows(0).Cells("KNUMBER").Value)
                Assert.Equal("N", grid.Rows(1).Cells("KTYPE").Value)
                Assert.Equal("1", grid.Rows(0).Cells("KCURRENT").Value)
                Assert.Equal("3", grid.Rows(0).Cells("KEND").Value)
                Assert.Equal("Current", grid.Columns("KCURRENT").HeaderText)
                f.Close()
            End Using
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DateCodes_PageShowsEachKindOfCodeOnItsTab()
        Dim file As String = Hex("!CODES", "D0(LU)", "D1(MA)", "J1(01)", "M1(JA)", "M2(FE)", "Y1(X)", "H1(H0)")
        Using unit As New LoopbackUnit(Function(c) If(c = "GF ""variables.conf"" H", file & vbCr & ">", Nothing))
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
            Using f As Form = Host(New UCDateCodesConfiguration(uc, params))
                Dim tabs As TabControl = Find(Of TabControl)(f, "tcCodes")
                Assert.Equal(5, tabs.TabPages.Count)
                Dim Codes = Function(i As Integer) CType(CType(tabs.TabPages(i).Controls(0), DataGridView).DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(1))).ToArray()
                Assert.Equal(New String() {"LU", "MA"}, Codes(0))
                Assert.Equal(New String() {"01"}, Codes(1))
                Assert.Equal(New String() {"JA", "FE"}, Codes(2))
                Assert.Equal(New String() {"X"}, Codes(3))
                Assert.Equal(New String() {"H0"}, Codes(4))
                Assert.Equal("Months codes", tabs.TabPages(2).Text)
                f.Close()
            End Using
            uc.m_CommunicationPort.Close()
        End Using
    End Sub

    <Fact>
    Public Sub About_ShowsTheMachineWithoutAskingTheUnit()
        Dim machine As New Machine
        machine.Name = "Line 2"
        machine.Serie = "4711"
        machine.Version = "V3.10"
        machine.Units = "mm"
        Dim uc As New UC5G
        uc.m_Machine = machine
        Dim params As New ApplicationParameters
        Using f As Form = Host(New UCAbout(uc, params))
            Dim about As UCAbout = CType(f.Controls(0), UCAbout)
            Dim texts As List(Of String) = about.Controls(0).Controls.OfType(Of Label)().Select(Function(l) l.Text).ToList()
            Assert.Contains("Line 2", texts)
            Assert.Contains("4711", texts)
            Assert.Contains("Version", texts)

            uc.m_Machine.Name = "Line 3"
            about.FillInterface()
            Assert.Contains("Line 3", about.Controls(0).Controls.OfType(Of Label)().Select(Function(l) l.Text))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FileTransfer_PageListsTheUnitsFilesByKind()
        Using unit As New LoopbackUnit(Function(c) If(c = "LS", vbCr & "prog.renrenia" & vbCr & "101.lo3" & vbCr & "102.po3" & vbCr & ">", Nothing))
            Dim params As ApplicationParameters = Nothing
            Dim uc As Uc = Connect(unit, params)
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
        uc.m_Machine.CUGeneration = CUGeneration.UC5G
        ' Reset each day at 08:30: activated, mode 4 (hour), input 0, month 1, day 1, 8, 30.
        Using dlg As New frmSetRazDatetime(uc, "1,4,0,1,1,8,30,0")
            dlg.Show()
            Application.DoEvents()
            Assert.True(Find(Of RadioButton)(dlg, "rbEveryDay").Checked)
            Assert.Equal(8D, Find(Of NumericUpDown)(dlg, "nudHour").Value)
            Assert.Equal(30D, Find(Of NumericUpDown)(dlg, "nudMinute").Value)
            dlg.Close()
        End Using
    End Sub
End Class
