' Registers machines in a throwaway connections database and checks what CheckConnection builds
' from each row. An active TCP/IP row is pointed at a local ControlUnitServer, so its machine is
' filled from what the unit reports. An inactive row needs no server and is built offline from the
' row alone. Each test writes its own temporary file and deletes it in Finally, whether the
' asserts pass or not.
Imports CommonStructure
Imports Connection
Imports Database
Imports UCTranslation
Imports Xunit

Public Class ConnectionTests

    ''' <summary>
    ''' Registers machines (Id, Name, Active, CommParameters) in a new connections database and
    ''' reads them back as the program does.
    ''' </summary>
    Private Shared Function RegisteredMachines(ByVal strPath As String, ByVal ParamArray rows()() As Object) As CConnection
        Dim db As New CDatabase(strPath)
        db.GetAllConnectedMachines(New DataTable)
        For Each row As Object() In rows
            ' Each row's four values fill the placeholders in order (Id, Name, Active,
            ' CommParameters), with the comm type fixed to TcpIp as an Integer; every other column
            ' takes the same literals for all rows.
            db.ExecuteNonStoredQuery("INSERT INTO TCCU VALUES (?, ?, '3.1', 'S-1', ?, 0, ?, ?, 'mm', 1, 0, 0, 0, 0, 1, 0.1, 0.1, 100, 200, 0, 0, 0, 0, 120, 80, '1,2', '3', '1;2')", row(0), row(1), row(2), CInt(CommType.TcpIp), row(3))
        Next
        Dim connection As New CConnection(New ApplicationParameters)
        connection.DatabasePath = strPath
        ' GetRegisteredCU reads the file into dtRegisteredCU, the table both tests hand to
        ' CheckConnection.
        connection.GetRegisteredCU()
        Return connection
    End Function

    <Fact>
    Public Sub CheckConnection_TcpMachineIsConnectedWithItsRegisteredSettings()
        ' The Guid in "N" form gives each run its own file name, so parallel or leftover runs
        ' can't share a database.
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), "connection_" & Guid.NewGuid().ToString("N") & ".mdb")
        Try
            Using unit As New ControlUnit.ControlUnitServer(0, IO.TextWriter.Null)
                unit.Start()
                ' The comm parameters are written as "address, port", with the port the started
                ' server reports.
                Dim connection As CConnection = RegisteredMachines(strPath, New Object() {100, "Line 1", 1, "127.0.0.1, " & unit.Port})
                Dim UC(0) As Uc

                Assert.True(connection.CheckConnection(connection.dtRegisteredCU, UC))

                Assert.IsType(Of ControlUnitConfigurator)(UC(0))
                Assert.True(UC(0).m_Machine.Connected)
                Assert.Equal("Line 1", UC(0).m_Machine.Name)
                Assert.Equal(100, UC(0).m_Machine.Id)
                Assert.Equal(CommType.TcpIp, CType(UC(0).m_Machine.CommType, CommType))
                Assert.Equal(CUGeneration.UC5G, UC(0).m_Machine.CUGeneration)
                Assert.Equal("CU5G-0001", UC(0).m_Machine.Serie)
                ' The field the unit reports is kept over the row's.
                Assert.Equal(200.0F, UC(0).m_Machine.CourseXmm)
                Assert.Equal(50.0F, UC(0).m_Machine.CourseY)
                Assert.Equal(New String() {"1", "2"}, UC(0).m_Machine.Strokes)
                ' The server must have received "st"; together with Serie and CourseXmm differing
                ' from the row, this shows the machine was filled over the link.
                Assert.Contains("st", unit.Received)
                ' The port is closed while the server is still inside its Using block.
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
            ' Active is 0, so no server is started; port 1 is never dialled.
            Dim connection As CConnection = RegisteredMachines(strPath, New Object() {42, "Old line", 0, "127.0.0.1, 1"})
            Dim UC(0) As Uc

            Assert.True(connection.CheckConnection(connection.dtRegisteredCU, UC))

            ' Ids 0 to 99 are 4G units.
            Assert.IsType(Of UC4G)(UC(0))
            Assert.Equal(CUGeneration.UC4G, UC(0).m_Machine.CUGeneration)
            Assert.False(UC(0).m_Machine.Connected)
            Assert.Equal("Old line", UC(0).m_Machine.Name)
            ' Serie, Fonts and CourseX all match the inserted row's literals.
            Assert.Equal("S-1", UC(0).m_Machine.Serie)
            Assert.Equal(New String() {"1", "2"}, UC(0).m_Machine.Fonts.Number)
            Assert.Equal(120.0F, UC(0).m_Machine.CourseX)
        Finally
            IO.File.Delete(strPath)
        End Try
    End Sub
End Class
