Imports System.IO
Imports System.IO.Ports
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports CommonStructure
Imports Communication
Imports Xunit

''' <summary>
''' Tests the communication classes against local sockets or serial ports that are not there, plus
''' two of the library's forms.
''' </summary>
Public Class CommunicationTests

    ' A controller on 127.0.0.1: sends its greeting, then answers each command line with the next
    ' canned reply and records the commands it received.
    Private Shared Function StartUnit(ByVal listener As TcpListener, ByVal replies() As String, ByVal received As List(Of String)) As Task
        ' The fake unit runs on a pool thread so the test thread can drive the link; received is
        ' filled there and read only after the task has been awaited.
        Return Task.Run(Sub()
                            Using client As TcpClient = listener.AcceptTcpClient()
                                Dim stream As NetworkStream = client.GetStream()
                                Dim send = Sub(text As String)
                                               Dim bytes() As Byte = Encoding.UTF8.GetBytes(text)
                                               stream.Write(bytes, 0, bytes.Length)
                                           End Sub
                                send("READY" & vbCrLf & ">")
                                For Each reply As String In replies
                                    Dim line As New StringBuilder
                                    Do
                                        Dim b As Integer = stream.ReadByte()
                                        ' A closed stream ends the whole task, not just this read
                                        ' loop, so any replies left over are never sent.
                                        If b < 0 Then Exit Sub
                                        ' A command line ends at LF; CR bytes are left out of the
                                        ' recorded text.
                                        If b = 10 Then Exit Do
                                        If b <> 13 Then line.Append(ChrW(b))
                                    Loop
                                    received.Add(line.ToString)
                                    send(reply)
                                Next
                                ' After the last reply the unit blocks until the client sends more
                                ' or closes, so the connection stays up while the test reads its
                                ' answer.
                                stream.ReadByte()
                            End Using
                        End Sub)
    End Function

    ''' <summary>
    ''' Binding port 0 lets the system pick an unused port, which is read back and released, so no
    ''' one listens on it when it is returned.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim iPort As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Return iPort
    End Function

    <Fact>
    Public Sub TCPIP_SendsCommandAndReadsAnswer()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim received As New List(Of String)
        Dim unit As Task = StartUnit(listener, {"ST 1" & vbCrLf & ">"}, received)
        Dim link As New CTCPIP
        Try
            Assert.True(link.open("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port))
            Assert.Equal(CommType.TcpIp, link.CommunicationType)
            link.WriteWithESCAPE_CR("st")
            Assert.Equal("ST 1", link.ThreadReadUntilCR(3000))
        Finally
            link.Close()
            ' Closing the link first lets the unit's final read return, so the wait ends well
            ' before five seconds.
            unit.Wait(5000)
            listener.Stop()
        End Try
        ' The unit recorded exactly one command, the text st with no line ending.
        Assert.Equal({"st"}, received.ToArray)
    End Sub

    <Fact>
    Public Sub TCPIP_ReplyRules()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' Replies in the order the four commands below are sent; each ends with CRLF and the
        ' prompt.
        Dim replies() As String = {"ST 1 2 3" & vbCrLf & ">", _
                                   "L1" & vbCrLf & "L2" & vbCrLf & ">", _
                                   "GO M" & vbCrLf & ">", _
                                   "GO F" & vbCrLf & ">"}
        Dim unit As Task = StartUnit(listener, replies, New List(Of String))
        Dim link As New CTCPIP
        Try
            Assert.True(link.open("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port))
            ' A status reply with more than three fields is dropped.
            link.WriteWithESCAPE_CR("st")
            Assert.Equal("", link.ThreadReadUntilCR(3000))
            ' Lines are split on CR; the prompt is kept in the lines but not in the answer.
            link.WriteWithESCAPE_CR("gi *")
            Assert.Equal("L1" & vbCr & "L2", link.ThreadReadUntilCR(3000))
            Assert.Equal({"L1", "L2", ">"}, link.UC5GAnswer)
            link.WriteWithESCAPE_CR("go")
            ' The GO M reply sets GO_M_AlreadyReceived, and the following GO F reply clears it.
            link.ThreadReadUntilCR(3000)
            Assert.True(link.GO_M_AlreadyReceived)
            ' With the flag set the read no longer waits for data, so the reply is let in first.
            link.WriteWithESCAPE_CR("go")
            Threading.Thread.Sleep(300)
            link.ThreadReadUntilCR(3000)
            Assert.False(link.GO_M_AlreadyReceived)
        Finally
            link.Close()
            unit.Wait(5000)
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub TCPIP_OpenFailsWhenNobodyListens()
        Dim link As New CTCPIP
        ' FreePort gives a port with no listener, so the connection is refused and open returns
        ' False instead of throwing.
        Assert.False(link.open("127.0.0.1", FreePort()))
    End Sub

    <Fact>
    Public Sub TCPIP_ReadOnAClosedLinkThrows()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' With no replies the unit only sends its greeting and then waits, so the link opens
        ' normally before it is closed.
        Dim unit As Task = StartUnit(listener, {}, New List(Of String))
        Dim link As New CTCPIP
        Try
            Assert.True(link.open("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port))
            link.Close()
            ' Assert.Throws matches the exact type, so the read after Close must throw a plain
            ' Exception, not a subclass.
            Assert.Throws(Of Exception)(Function() link.ThreadReadUntilCR(500))
        Finally
            unit.Wait(5000)
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub TCPIPListener_OnAPortInUse_FailsToOpen()
        Dim busy As New TcpListener(IPAddress.Loopback, 0)
        busy.Start()
        Try
            ' Another listener already holds the port, so opening a second one on it reports
            ' False.
            Assert.False(New CTCPIPListener().OpenTCPIPListener("127.0.0.1", CType(busy.LocalEndpoint, IPEndPoint).Port))
        Finally
            busy.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub TCPIPListener_ReturnsEachClientsLine()
        Dim iPort As Integer = FreePort()
        Dim listener As New CTCPIPListener
        Assert.True(listener.OpenTCPIPListener("127.0.0.1", iPort))
        Try
            Dim client As TcpClient = Nothing
            ' One five-second deadline bounds both the connect retries and the polling below.
            Dim deadline As Date = Now.AddSeconds(5)
            Do
                Try
                    ' Connection attempts are retried every 50 ms, and the SocketException is
                    ' rethrown once the deadline has passed.
                    client = New TcpClient("127.0.0.1", iPort)
                Catch ex As SocketException
                    If Now > deadline Then Throw
                    Threading.Thread.Sleep(50)
                End Try
            Loop While client Is Nothing
            ' NEXT has no CR after it, so only SCAN1 is a complete line, and the test expects that
            ' single line back.
            Dim bytes() As Byte = Encoding.ASCII.GetBytes("SCAN1" & vbCr & "NEXT")
            client.GetStream.Write(bytes, 0, bytes.Length)
            Dim lines() As String = Nothing
            Do
                Threading.Thread.Sleep(100)
                lines = listener.ReadClients()
            Loop While (lines Is Nothing OrElse lines(0) Is Nothing) AndAlso Now < deadline
            Assert.Equal({"SCAN1"}, lines)
            client.Close()
        Finally
            listener.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RS232_OpenOnMissingPortFailsWithSettingsApplied()
        Dim link As New CRs232
        Assert.Equal(CommType.RS232, link.CommunicationType)
        ' "port,bauds,parity,data bits,stop bits": parity code 2 is even.
        Assert.False(link.open("99,19200,2,7,2"))
        Assert.False(link.IsOpen)
        Assert.Equal("COM99", link.SerialPort.PortName)
        Assert.Equal(19200, link.SerialPort.BaudRate)
        Assert.Equal(Parity.Even, link.SerialPort.Parity)
        Assert.Equal(7, link.SerialPort.DataBits)
        Assert.Equal(StopBits.Two, link.SerialPort.StopBits)

        ' The stored codes of the connections are cast to the enums: 1 is odd, stop bits 1 is one.
        Assert.False(link.open(98, 9600, 8, CType(1, CRs232.DataParity), CType(1, CRs232.DataStopBit), 100000))
        Assert.Equal("COM98", link.SerialPort.PortName)
        Assert.Equal(Parity.Odd, link.SerialPort.Parity)
        Assert.Equal(StopBits.One, link.SerialPort.StopBits)
        ' Parity code 0 is none, so this open replaces the odd parity set just before.
        Assert.False(link.open("97,9600,0,8,1"))
        Assert.Equal(Parity.None, link.SerialPort.Parity)
        link.Close()

        Dim bluetooth As New CBluetooth
        ' CBluetooth takes the port name as written, with no prefix added.
        Assert.False(bluetooth.open("COM96"))
        Assert.Equal("COM96", bluetooth.SerialPort.PortName)
        Assert.Equal(CommType.Bluetooth, bluetooth.CommunicationType)
    End Sub

    <Fact>
    Public Sub DebugFileForm_RecordsToFolderAndName()
        Dim oDebugFile As New DebugFile
        Using form As New frmDebugFile(oDebugFile)
            form.Show()
            ' The folder is typed before recording starts and the file name after it; OK then
            ' turns spying on.
            form.Controls.Find("txtPath", True)(0).Text = "/tmp"
            CType(form.Controls.Find("btnLaunchRecord", True)(0), Button).PerformClick()
            form.Controls.Find("txtFilename", True)(0).Text = "Trace"
            CType(form.Controls.Find("btnOk", True)(0), Button).PerformClick()
        End Using
        Assert.True(oDebugFile.bSpyActivated)
        ' The expected path joins folder and name with a backslash and adds .txt, even on a system
        ' whose separator is a slash.
        Assert.Equal("/tmp\Trace.txt", oDebugFile.strTotalFilePath)
    End Sub

    <Fact>
    Public Sub BreakOutForm_OpensAlongTheBottomOfTheScreen()
        Using form As New frmBreakOut("UC1")
            form.Show()
            Assert.Equal("UC1", form.Text)
            ' The form spans the primary screen's working width, and its bottom edge lies at the
            ' working area's height.
            Assert.Equal(Screen.PrimaryScreen.WorkingArea.Width, form.Width)
            Assert.Equal(Screen.PrimaryScreen.WorkingArea.Height, form.Top + form.Height)
            form.Close()
        End Using
    End Sub
End Class
