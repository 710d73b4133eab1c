Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports CommonStructure
Imports Connection
Imports Database
Imports UCTranslation
Imports Xunit

Public Class ConnectionTests

    ''' <summary>
    ''' A 5G unit on 127.0.0.1: it greets with its prompt, answers "st" with a waiting status, "gi *" with its serial,
    ''' version and head, and any other line with the bare prompt.
    ''' </summary>
    Private Class LoopbackUnit
        Implements IDisposable
        Private ReadOnly m_Listener As New TcpListener(IPAddress.Loopback, 0)
        Private m_Client As TcpClient
        Public ReadOnly Received As New List(Of String)

        Public Sub New()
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

        Private Sub Serve()
            Try
                m_Client = m_Listener.AcceptTcpClient()
                Dim stream As NetworkStream = m_Client.GetStream()
                stream.Write(New Byte() {AscW(">"c)}, 0, 1)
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
                            Dim reply As String = ">"
                            If command = "st" Then reply = "ST 0 0" & vbCrLf & ">"
                            If command = "gi *" Then reply = "sn: 4711" & vbCr & "vsoftware: V3.10" & vbCr & "head: M1" & vbCr & ">"
                            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(reply)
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

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                If m_Client IsNot Nothing Then m_Client.Close()
            Catch
            End Try
            m_Listener.Stop()
        End Sub
    End Class

    ''' <summary>
    ''' Registers machines (Id, Name, Active, CommParameters) in a new connections database and
    ''' reads them back as the program does.
    ''' </summary>
    Private Shared Function RegisteredMachines(ByVal strPath As String, ByVal ParamArray rows()() As Object) As CConnection
        Dim db As New CDatabase(strPath)
        db.GetAllConnectedMachines(New DataTable)
        For Each row As Object() In rows
            db.ExecuteNonStoredQuery("INSERT INTO TCCU VALUES (?, ?, '3.1', 'S-1', ?, 0, ?, ?, 'mm', 1, 0, 0, 0, 0, 1, 0.1, 0.1, 100, 200, 0, 0, 0, 0, 120, 80, '1,2', '3', '1;2')", row(0), row(1), row(2), CInt(CommType.TcpIp), row(3))
        Next
        Dim connection As New CConnection(New ApplicationParameters)
        connection.DatabasePath = strPath
        connection.GetRegisteredCU()
        Return connection
    End Function

    <Fact>
    Public Sub CheckConnection_TcpMachineIsConnectedWithItsRegisteredSettings()
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "connection_" & Guid.NewGuid().ToString("N") & ".mdb")
        Try
            Using unit As New LoopbackUnit()
                Dim connection As CConnection = RegisteredMachines(strPath, New Object() {100, "Line 1", 1, "127.0.0.1, " & unit.Port})
                Dim UC(0) As Uc

                Assert.True(connection.CheckConnection(connection.dtRegisteredCU, UC))

                Assert.IsType(Of ControlUnitConfigurator)(UC(0))
                Assert.True(UC(0).m_Machine.Connected)
                Assert.Equal("Line 1", UC(0).m_Machine.Name)
                Assert.Equal(100, UC(0).m_Machine.Id)
                Assert.Equal(CommType.TcpIp, CType(UC(0).m_Machine.CommType, CommType))
                Assert.Equal(CUGeneration.UC5G, UC(0).m_Machine.CUGeneration)
                Assert.Equal("4711", UC(0).m_Machine.Serie)
                Assert.Equal(120.0F, UC(0).m_Machine.CourseXmm)
                Assert.Equal(80.0F, UC(0).m_Machine.CourseY)
                Assert.Equal(New String() {"1", "2"}, UC(0).m_Machine.Strokes)
                Assert.Contains("st", unit.Received)
                UC(0).m_CommunicationPort.Close()
            End Using
        Finally
            IO.File.Delete(strPath)
        End Try
    End Sub

    <Fact>
    Public Sub CheckConnection_InactiveMachineIsBuiltOfflineFromItsRow()
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "connection_" & Guid.NewGuid().ToString("N") & ".mdb")
        Try
            Dim connection As CConnection = RegisteredMachines(strPath, New Object() {42, "Old line", 0, "127.0.0.1, 1"})
            Dim UC(0) As Uc

            Assert.True(connection.CheckConnection(connection.dtRegisteredCU, UC))

            ' Ids 0 to 99 are 4G units.
            Assert.IsType(Of UC4G)(UC(0))
            Assert.Equal(CUGeneration.UC4G, UC(0).m_Machine.CUGeneration)
            Assert.False(UC(0).m_Machine.Connected)
            Assert.Equal("Old line", UC(0).m_Machine.Name)
            Assert.Equal("S-1", UC(0).m_Machine.Serie)
            Assert.Equal(New String() {"1", "2"}, UC(0).m_Machine.Fonts.Number)
            Assert.Equal(120.0F, UC(0).m_Machine.CourseX)
        Finally
            IO.File.Delete(strPath)
        End Try
    End Sub
End Class
