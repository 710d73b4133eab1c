' Accepts TCP clients on one address and port and reads CR-terminated text from them.
' OpenTCPIPListener starts the listener and a thread that keeps calling AddClientSocket. That
' method accepts pending connections into three parallel arrays of sockets, streams and readers,
' guarded by mLock. ReadClients returns one string per client, in arrival order. Close stops the
' listener and drops the arrays.
Imports System.Net.Sockets
Public Class CTCPIPListener
    Private mConnectionListener As TcpListener 'remote connection
    Private mIPAddressListener As String
    Private mPortListener As Integer
    Private mSocketforClient() As Socket
    Private miLastSocket As Integer
    Private FluxReseau() As NetworkStream
    Private sr() As IO.StreamReader
    ''' <summary>
    ''' True while AddClientSocket is accepting; ReadClients waits for it to clear before taking the
    ''' lock.
    ''' </summary>
    Private bAddingSocket As Boolean
    Private mLock As New Object
    Public ReadOnly Property IPAddress() As Object
        Get
            Return mIPAddressListener
        End Get
    End Property
    Public ReadOnly Property Port() As Object
        Get
            Return mPortListener
        End Get
    End Property
    Public Function OpenTCPIPListener(ByVal strAddress As String, ByVal iPort As Integer) As Boolean
        Try
            ' IPAddress.Parse needs a literal address. Bad text or a port already in use leads to
            ' False, with the address and port reset.
            mConnectionListener = New TcpListener(System.Net.IPAddress.Parse(strAddress), iPort)
            mIPAddressListener = strAddress
            mPortListener = iPort
            ' The port is bound here, so a failure to bind it is reflected in the return value.
            mConnectionListener.Start()
            Dim threadListen As New Threading.Thread(AddressOf Me.Listen)
            threadListen.Start()
            Return True
        Catch ex As Exception
            mIPAddressListener = ""
            mPortListener = -1
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Loops without pausing and ends only when an exception leaves the loop; after Close stops the
    ''' listener, Pending throws and the thread finishes.
    ''' </summary>
    Private Sub Listen()
        Try
            Do
                System.Windows.Forms.Application.DoEvents()
                Me.AddClientSocket()
            Loop
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The three arrays grow together, indexed by the order in which clients arrived. Clients are
    ''' removed only by Close.
    ''' </summary>
    Public Sub AddClientSocket()
        Do While mConnectionListener.Pending
            bAddingSocket = True
            SyncLock mLock
            If mSocketforClient Is Nothing Then
                miLastSocket = 0
                ReDim mSocketforClient(miLastSocket)
                ReDim FluxReseau(miLastSocket)
                ReDim sr(miLastSocket)
            Else
                miLastSocket += 1
                ReDim Preserve mSocketforClient(miLastSocket)
                ReDim Preserve FluxReseau(miLastSocket)
                ReDim Preserve sr(miLastSocket)
            End If
            ' Pending was True, so AcceptSocket returns without waiting.
            mSocketforClient(miLastSocket) = mConnectionListener.AcceptSocket
            FluxReseau(miLastSocket) = New NetworkStream(mSocketforClient(miLastSocket))
            sr(miLastSocket) = New IO.StreamReader(FluxReseau(miLastSocket))
            End SyncLock
        Loop
        bAddingSocket = False
    End Sub
    ''' <summary>
    ''' Returns Nothing before any client has connected. Otherwise it holds one entry per client,
    ''' which is Nothing for clients that sent nothing or are disconnected. Bytes are read only
    ''' while already available and stop at CR, which is consumed but not kept, so a line can arrive
    ''' split over several calls. If client 0 sent "A" CR and client 1 sent nothing, the result is
    ''' {"A", Nothing}.
    ''' </summary>
    Public Function ReadClients() As String()
        Do
            System.Windows.Forms.Application.DoEvents()
        Loop While bAddingSocket
        Dim astrClients() As String
        SyncLock mLock
        If Not mSocketforClient Is Nothing Then
            Dim iUBound As Integer = mSocketforClient.GetUpperBound(0)
            ReDim astrClients(iUBound)
            Dim iSocket As Integer
            For iSocket = 0 To iUBound
                If mSocketforClient(iSocket).Connected Then
                    Do While FluxReseau(iSocket).DataAvailable
                        Dim iRead As Integer = FluxReseau(iSocket).ReadByte
                        If iRead = 13 Then Exit Do
                        astrClients(iSocket) &= Chr(iRead)
                    Loop
                End If
            Next
        End If
        End SyncLock
        Return astrClients
    End Function
    ''' <summary>
    ''' Readers, streams and sockets are closed under the lock so that ReadClients never sees
    ''' half-released arrays.
    ''' </summary>
    Public Sub Close()
        Try
            mConnectionListener.Stop()
        Catch
        End Try
        SyncLock mLock
            If Not mSocketforClient Is Nothing Then
                For iSocket As Integer = 0 To mSocketforClient.GetUpperBound(0)
                    If Not sr(iSocket) Is Nothing Then sr(iSocket).Close()
                    If Not FluxReseau(iSocket) Is Nothing Then FluxReseau(iSocket).Close()
                    If Not mSocketforClient(iSocket) Is Nothing Then mSocketforClient(iSocket).Close()
                Next
                mSocketforClient = Nothing
                FluxReseau = Nothing
                sr = Nothing
            End If
        End SyncLock
        mIPAddressListener = ""
        mPortListener = -1
    End Sub

End Class
