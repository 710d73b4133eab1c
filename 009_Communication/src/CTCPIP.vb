' Wraps a TcpClient as a GenericCommunication channel for a device that answers text commands.
' open connects with a two-second wait, and Write and WriteWithESCAPE_CR send UTF-8 text on the
' client's stream. Replies come back through several polling readers. ThreadReadUntilCR runs
' ThreadReadUntilCharUC5G on a delegate worker thread while pumping Windows messages on the
' caller. That worker fills the inherited UC5GTotalAnswer and UC5GAnswer fields, reads
' StopReadingThread and sets or clears GO_M_AlreadyReceived. ReadByte, Read and ReadUntilString
' read byte by byte and time out on gaps between bytes. Any read or write needs a successful open
' first, since they use mConnection directly.
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

Imports CommonStructure

Public Class CTCPIP
    Inherits Communication.GenericCommunication
    Implements IDisposable
    ''' <summary>
    ''' Receive buffer that Read and ReadByte re-create on every call; ReadByte leaves its single
    ''' byte in element 0, where ReadPrompt picks it up.
    ''' </summary>
    Private mabtRxBuf() As Byte
    ''' <summary>
    ''' Handle of the most recent ThreadReadUntilCR worker; a nested call started from DoEvents
    ''' overwrites it, which is how the outer call learns that its reply was taken.
    ''' </summary>
    Private IArResultReadUntilCr As IAsyncResult
    Private mConnection As TcpClient 'remote connection
    Private mIPAddress As String
    Private mPort As Integer
    ''' <summary>
    ''' Spy settings edited by ConfigureDebugFile; while bSpyActivated is True, sent commands and
    ''' received lines are appended to strTotalFilePath.
    ''' </summary>
    Private m_DebugFile As New DebugFile
    ''' <summary>
    ''' Set by open; ThreadReadUntilCharUC5G_Old reads it to decide whether a second Read for the
    ''' prompt follows a reply that does not end in '&gt;'.
    ''' </summary>
    Private m_bPrompt As Boolean = True

    ''' <summary>
    ''' Closes the TcpClient if there is one and drops the reference to it. The address and port
    ''' are left as they were.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        If mConnection IsNot Nothing Then mConnection.Close()
        mConnection = Nothing

        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Hold the values stored by the last successful open; Close and the Catch branch of open reset
    ''' them to "" and -1.
    ''' </summary>
    Public ReadOnly Property IPAddress() As Object
        Get
            Return mIPAddress
        End Get
    End Property
    Public ReadOnly Property Port() As Object
        Get
            Return mPort
        End Get
    End Property
    Public ReadOnly Property TcpClient() As TcpClient
        Get
            Return Me.mConnection
        End Get
    End Property

    ''' <summary>
    ''' Closes any previous client and builds a new one, so repeated calls never stack connections.
    ''' When bPrompt is True, whatever the device sends first is read through ThreadReadUntilCR with
    ''' a 250 ms limit and discarded before True is returned. Exceptions are shown in a message box
    ''' and give False.
    ''' </summary>
    Public Overloads Function open(ByVal strAddress As String, ByVal iPort As Integer, Optional ByVal bPrompt As Boolean = True) As Boolean
        m_bPrompt = bPrompt
        Try
            If mConnection IsNot Nothing Then mConnection.Close()
            mConnection = New TcpClient
            Dim bOpen As Boolean
            ' WaitOne returns True only if the connect completed within 2 s, and Connected is
            ' checked as well, so a connect that finished with a refusal still fails.
            bOpen = (mConnection.BeginConnect(strAddress, iPort, Nothing, Nothing).AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(2)))
            If mConnection.Connected = True Then
                If bOpen = True Then
                    If bPrompt = True Then
                        ThreadReadUntilCR(250)
                    End If
                    Me.mIPAddress = strAddress
                    Me.mPort = iPort
                    Return True
                End If
            End If
            ' Reached on timeout or refusal; unlike the Catch branch, mIPAddress and mPort keep
            ' their earlier values here.
            mConnection.Close()
            Return False
        Catch ex As Exception
            If mConnection IsNot Nothing Then mConnection.Close()
            MsgBox(ex.Message)
            mIPAddress = ""
            mPort = -1
            Return False
        End Try
    End Function
    Public Overrides Function open(ByVal strCommParameters As String) As Boolean
        Dim strAddress As String = strCommParameters.Substring(0, strCommParameters.IndexOf(","))
        strCommParameters = strCommParameters.Remove(0, strCommParameters.IndexOf(",") + 1)
        Dim iPort As Integer = CType(strCommParameters.Substring(0, strCommParameters.IndexOf(",")), Integer)
        Return open(strAddress, iPort)
    End Function
    ''' <summary>
    ''' Errors from closing, such as having no client at all, are swallowed; the TcpClient reference
    ''' is kept, unlike in Dispose.
    ''' </summary>
    Public Overrides Sub Close()
        Try
            mConnection.Close()
        Catch
        End Try
        mIPAddress = ""
        mPort = -1
    End Sub
    Public Overrides Sub ReInit()
    End Sub
    'ReInit function needs to be overriden to be in GenericCommunication, but it should not do anything in Ethernet (only in serial)

    Public Overrides Sub ReInitTo19200(ByVal i As Integer)

    End Sub

    ''' <summary>
    ''' Only Buffer is used; bPurge, bAscii and strInitialText have no effect. Errors, including a
    ''' missing connection, are rethrown with an "Error in Write" prefix.
    ''' </summary>
    Public Overrides Sub Write(ByVal Buffer As String, Optional ByVal bPurge As Boolean = True, Optional ByVal bAscii As Boolean = True, Optional ByVal strInitialText As String = "")
        Try
            Dim bByteBuffer() As Byte = System.Text.Encoding.UTF8.GetBytes(Buffer)
            Me.mConnection.GetStream.Write(bByteBuffer, 0, bByteBuffer.Length)
        Catch ex As Exception
            Throw New Exception("Error in Write : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Appends CRLF, sends, then logs the command in upper case to the spy file; strInitialText and
    ''' bChecksum are ignored.
    ''' </summary>
    Public Overrides Sub WriteWithESCAPE_CR(ByVal Buffer As String, Optional ByVal strInitialText As String = "", Optional ByVal bChecksum As Boolean = False)
        Write(Buffer + vbCrLf)
        If m_DebugFile.bSpyActivated = True Then
            Dim sw As New IO.StreamWriter(m_DebugFile.strTotalFilePath, True)
            sw.WriteLine(Buffer.ToUpper)
            sw.Close()
        End If
    End Sub

    ''' <summary>
    ''' Polls with DoEvents on the calling thread. It returns "" on timeout, "AnswerAborted" when
    ''' StopReadingThread is set, Nothing when a read started meanwhile took the reply, and throws if
    ''' an exception is caught.
    ''' </summary>
    Public Overrides Function ThreadReadUntilCR(Optional ByVal Timeout_ms As Double = 1000) As String
        Try
            ' Cleared first so that a stop requested for an earlier read does not cancel this one.
            StopReadingThread = False
            ' The delegate's BeginInvoke runs the reader on a thread-pool thread; &HD is passed as
            ' end byte, but ThreadReadUntilCharUC5G does not look at it, and the same Timeout_ms
            ' bounds both the worker's wait and this loop.
            Dim RUC As New ReadUntilChar(AddressOf ThreadReadUntilCharUC5G)
            Dim IArResult As IAsyncResult = RUC.BeginInvoke(&HD, Timeout_ms, Nothing, Nothing)
            ' Kept in the shared field rather than only in the local, so a nested call can replace
            ' it; the check after the loop relies on that.
            IArResultReadUntilCr = IArResult
            Dim tstart As Date = DateTime.Now
            Dim bTimeOut As Boolean = False
            ' DoEvents lets event handlers run, which is how StopReadingThread can be set while
            ' waiting. The loop ends on completion, on abort, or once Timeout_ms of wall time has
            ' passed.
            Do While Not (IArResultReadUntilCr.IsCompleted = True) And (StopReadingThread = False)
                System.Windows.Forms.Application.DoEvents()
                If (DateTime.Now - tstart).TotalMilliseconds > Timeout_ms Then
                    bTimeOut = True
                    Exit Do
                End If
            Loop
            ' A read started by an event handled in the loop above has taken the reply, and Nothing
            ' is returned.
            If IArResultReadUntilCr IsNot IArResult Then Return Nothing
            ' After a timeout or an abort the worker is still waited for, so it cannot take the
            ' reply to a later command.
            If bTimeOut = True Then
                RUC.EndInvoke(IArResult)
                Return ""
            ElseIf StopReadingThread = True Then
                RUC.EndInvoke(IArResult)
                Return "AnswerAborted"
            Else
                ' On normal completion the worker's string is returned: the reply with LF and '>'
                ' removed and one trailing CR trimmed.
                Return RUC.EndInvoke(IArResult)
            End If
        Catch ex As Exception
            ' Worker exceptions surface through EndInvoke and are rethrown here with a prefix.
            Throw New Exception("Error in ThreadReadUntilCR : " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Reads single bytes through ReadByte until a '&gt;' arrives or no byte comes for longer than
    ''' db_Tempo, then stores the text in UC5GTotalAnswer and its CR-separated lines in UC5GAnswer.
    ''' Zero bytes are skipped. It returns "AnswerAborted" when StopReadingThread is set; otherwise
    ''' its result is the default Nothing and the answer stays in the shared fields.
    ''' </summary>
    Private Function ReadPrompt(Optional ByVal db_Tempo As Double = 1000)
        Dim enc As New System.Text.UTF8Encoding
        Dim tstart As Double
        Dim bTimeOut As Boolean
        Dim bEndByte As Boolean
        Dim bInput As Boolean
        Dim maBytes() As Byte
        Dim btValueRead As Byte
        Dim iInputByteCounter As Integer = -1

        'Boucle de lecture
        Do
            System.Windows.Forms.Application.DoEvents()
            tstart = DateAndTime.Timer
            Do
                If StopReadingThread = True Then
                    Return "AnswerAborted"
                Else
                    System.Windows.Forms.Application.DoEvents()
                    bInput = ReadByte()
                    ' Timer counts seconds since midnight, and adding 86400 before Mod keeps the
                    ' difference positive across midnight: a start of 86399.5 and a current
                    ' reading of 0.3 give 0.8 s, that is 800 ms. Each ReadByte call itself waits
                    ' up to 1 s.
                    bTimeOut = Not bInput And ((DateAndTime.Timer - tstart + 86400) Mod 86400) * 1000 > db_Tempo
                End If
            Loop Until bTimeOut = True Or bInput = True

            If bInput = True Then
                btValueRead = mabtRxBuf(0)
                If btValueRead <> 0 Then
                    iInputByteCounter = iInputByteCounter + 1
                    ' The first byte creates the array and each later byte grows it by one.
                    If iInputByteCounter = 0 Then
                        ReDim maBytes(0)
                    Else
                        ReDim Preserve maBytes(iInputByteCounter)
                    End If
                    maBytes(iInputByteCounter) = btValueRead
                End If
                ' The '>' ends the reply but is kept in maBytes, so it appears in UC5GTotalAnswer
                ' and in the last line.
                bEndByte = (btValueRead = &H3E)
            End If
        Loop Until bTimeOut = True Or bEndByte = True
        UC5GTotalAnswer = System.Text.Encoding.UTF8.GetString(maBytes)
        MsgBox(UC5GTotalAnswer)
        UC5GAnswer = System.Text.Encoding.UTF8.GetString(maBytes).Split(CType(vbCr, Char))

    End Function

    ''' <summary>
    ''' Worker run through ThreadReadUntilCR. It waits for data, takes the whole reply with one Read
    ''' after a short pause, and publishes it in UC5GTotalAnswer and UC5GAnswer. It also maintains
    ''' the GO_M_AlreadyReceived latch.
    ''' </summary>
    Private Function ThreadReadUntilCharUC5G(ByVal EndByte As Byte, ByVal db_Tempo As Double) As String
        Do
            Dim buffer(100000) As Byte
            TcpClient.ReceiveBufferSize = Integer.MaxValue
            Dim bread As Integer

            Dim StartDate As Double
            Dim bTimeOut As Boolean

            StartDate = DateAndTime.Timer

            Do
                ' Spins without sleeping. The wait ends at once when GO_M_AlreadyReceived or
                ' StopReadingThread is already set; in that case "" is returned unless data
                ' happens to be waiting.
                bTimeOut = ((DateAndTime.Timer - StartDate + 86400) Mod 86400) * 1000 > db_Tempo
            Loop Until TcpClient.GetStream.DataAvailable = True OrElse (bTimeOut = True OrElse GO_M_AlreadyReceived = True OrElse StopReadingThread = True)

            If bTimeOut = True Then
                Console.WriteLine("TCP timeout (" & db_Tempo & " ms)")
            End If

            UC5GTotalAnswer = ""
            ' The 100 ms pause lets the rest of the reply reach the socket, so one Read of up to
            ' 100001 bytes takes it whole; anything arriving later is left for the next call.
            If TcpClient.GetStream.DataAvailable = True Then
                Threading.Thread.Sleep(100)
                bread = (TcpClient.GetStream.Read(buffer, 0, buffer.Length))
            Else
                Return ""
            End If

            ' LF is removed and CR is kept as the line separator.
            UC5GTotalAnswer = System.Text.Encoding.UTF8.GetString(buffer, 0, bread).Replace(Chr(10), "")
            ' A reply starting with "ST " is dropped, returning "", when it splits into more than
            ' three space-separated parts. "ST 1 2 3" (four parts) is dropped, while "ST 1 2"
            ' (three) is kept.
            If UC5GTotalAnswer.StartsWith("ST ") Then
                If UC5GTotalAnswer.Split(CType(" ", Char)).Length > 3 Then Return ""
            End If

            ' UC5GAnswer is split before '>' and the trailing CR are stripped from
            ' UC5GTotalAnswer. For "OK" CR ">", UC5GAnswer is {"OK", ">"} and the returned text is
            ' "OK".
            UC5GAnswer = UC5GTotalAnswer.Split(CType(vbCr, Char))
            If Me.m_DebugFile.bSpyActivated = True Then
                Dim sw As New IO.StreamWriter(m_DebugFile.strTotalFilePath, True)
                For i As Integer = 0 To UC5GAnswer.GetUpperBound(0)
                    ' Each received line is written tab-indented so it can be told apart from the
                    ' sent commands.
                    sw.WriteLine(vbTab & UC5GAnswer(i).ToString.Trim(vbCr).Trim(vbLf))
                Next
                sw.Close()
            End If

            If UC5GTotalAnswer.IndexOf(">") > -1 Then
                UC5GTotalAnswer = UC5GTotalAnswer.Replace(">", "")
            End If

            If UC5GTotalAnswer.EndsWith(vbCr) Then UC5GTotalAnswer = Left(UC5GTotalAnswer, UC5GTotalAnswer.Length - 1)
            Console.WriteLine(UC5GTotalAnswer)

            ' A reply of fewer than 20 lines that contains "go m" in any case sets the latch, and
            ' "go f" clears it. "go f" is tested second, so a reply holding both leaves the latch
            ' clear. While the latch is set, the next call's wait ends immediately.
            If UC5GAnswer.Length < 20 AndAlso UC5GTotalAnswer.ToLower.IndexOf("go m") > -1 Then
                GO_M_AlreadyReceived = True
            End If
            If UC5GTotalAnswer.ToLower.IndexOf("go f") > -1 Then
                GO_M_AlreadyReceived = False
            End If
        Loop While UC5GTotalAnswer.IndexOf(">") > -1

        If UC5GTotalAnswer Is Nothing Then
            Return ""
        Else
            Return UC5GTotalAnswer
        End If
    End Function

    ''' <summary>
    ''' Same wait and single Read as ThreadReadUntilCharUC5G, without the GO_M and stop exits. When
    ''' the first read does not end in '&gt;' and m_bPrompt is True, a second blocking Read fetches
    ''' more. If that read holds over 3 bytes, CR and LF are removed, outer '&gt;' characters are
    ''' trimmed, and UC5GAnswer is split on '&gt;'.
    ''' </summary>
    Private Function ThreadReadUntilCharUC5G_Old(ByVal EndByte As Byte, ByVal db_Tempo As Double) As String
        Do
            Dim buffer(100000) As Byte
            TcpClient.ReceiveBufferSize = Integer.MaxValue
            Dim bread, bread2 As Integer

            Dim StartDate As Double
            Dim bTimeOut As Boolean

            StartDate = DateAndTime.Timer

            Do
                bTimeOut = ((DateAndTime.Timer - StartDate + 86400) Mod 86400) * 1000 > db_Tempo
            Loop Until TcpClient.GetStream.DataAvailable = True OrElse bTimeOut = True

            If bTimeOut = True Then
                Console.WriteLine("TCP timeout (" & db_Tempo & " ms)")
            End If

            UC5GTotalAnswer = ""
            If TcpClient.GetStream.DataAvailable = True Then
                Threading.Thread.Sleep(100)
                bread = (TcpClient.GetStream.Read(buffer, 0, buffer.Length))
            Else
                Return ""
            End If

            UC5GTotalAnswer = System.Text.Encoding.UTF8.GetString(buffer, 0, bread).Replace(Chr(10), "")

            If UC5GTotalAnswer.StartsWith("ST ") Then
                If UC5GTotalAnswer.Split(CType(" ", Char)).Length > 3 Then Return ""
            End If

            If UC5GTotalAnswer.EndsWith(">") = False Then
                If m_bPrompt = True Then
                    bread2 = TcpClient.GetStream.Read(buffer, 0, buffer.Length)

                    If bread2 > 3 Then
                        UC5GTotalAnswer = System.Text.Encoding.UTF8.GetString(buffer, 0, bread2) _
                        .Replace(vbLf, "").Replace(vbCr, "")

                        UC5GTotalAnswer = UC5GTotalAnswer.TrimStart(Chr(62)).TrimEnd(Chr(62))

                        UC5GAnswer = UC5GTotalAnswer.Split(Chr(62))
                    End If
                Else
                    'si pas de PROMPT
                    UC5GTotalAnswer = UC5GTotalAnswer.Substring(0, UC5GTotalAnswer.Length - 1)
                End If
                Exit Do
            ElseIf UC5GTotalAnswer.Length > 1 Then
                UC5GTotalAnswer = UC5GTotalAnswer.Substring(0, UC5GTotalAnswer.Length - 2)
                Console.WriteLine(UC5GTotalAnswer)
                Exit Do
            End If
        Loop

        'As for the serial one, the string is split if there is a return
        'This way, it is possible to detect a timeout error just by parsing the last string
        UC5GAnswer = UC5GTotalAnswer.Split(CType(vbCr, Char))

        If Me.m_DebugFile.bSpyActivated = True Then
            Dim sw As New IO.StreamWriter(m_DebugFile.strTotalFilePath, True)
            For i As Integer = 0 To UC5GAnswer.GetUpperBound(0)
                sw.WriteLine(vbTab & UC5GAnswer(i).ToString.Trim(vbCr).Trim(vbLf))
            Next
            sw.Close()
        End If

        If UC5GTotalAnswer.EndsWith(vbCr) Then
            UC5GTotalAnswer = Left(UC5GTotalAnswer, UC5GTotalAnswer.Length - 1)
        End If

        If UC5GTotalAnswer Is Nothing Then
            Return ""
        Else
            Return UC5GTotalAnswer
        End If
    End Function

    ''' <summary>
    ''' Reads single bytes, restarting the 1 s limit after each byte, until a 1 s gap or until
    ''' Bytes2Read + 1 bytes are in. After the spare slot is trimmed, the return value is one less
    ''' than the bytes read. With Bytes2Read = 3 it reads 4 bytes and returns 3; if only 2 bytes
    ''' arrive it returns 1, and for 0 or 1 byte it returns 0.
    ''' </summary>
    Public Overrides Function Read(ByVal Bytes2Read As Integer) As Integer
        Try
            Dim bRead As Byte
            Dim bTimeOut As Boolean

            ReDim mabtRxBuf(0)

            Do
                Dim tstart As Double = DateAndTime.Timer 'Compteur
                Do
                    bTimeOut = ((DateAndTime.Timer - tstart + 86400) Mod 86400) * 1000 > 1000
                Loop Until mConnection.GetStream.DataAvailable = True Or bTimeOut = True

                If mConnection.GetStream.DataAvailable = True Then
                    bRead = CByte(mConnection.GetStream.ReadByte)
                    mabtRxBuf(UBound(mabtRxBuf)) = bRead
                    ReDim Preserve mabtRxBuf(UBound(mabtRxBuf) + 1)
                    bTimeOut = False
                End If
            Loop Until bTimeOut = True Or UBound(mabtRxBuf) > Bytes2Read

            If UBound(mabtRxBuf) > 0 Then
                ReDim Preserve mabtRxBuf(UBound(mabtRxBuf) - 1)
                System.Text.Encoding.ASCII.GetString(mabtRxBuf)
                Return UBound(mabtRxBuf)
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw New Exception("Error in Read : " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Waits up to 1 s for one byte. On success it stores the byte in mabtRxBuf(0) and returns
    ''' True; otherwise it returns False.
    ''' </summary>
    Public Function ReadByte() As Boolean
        Try
            Dim bByteRead As Boolean
            Dim bTimeOut As Boolean
            ReDim mabtRxBuf(0)
            Do
                bByteRead = False
                Dim tstart As Double = DateAndTime.Timer 'Compteur
                Do
                    bTimeOut = ((DateAndTime.Timer - tstart + 86400) Mod 86400) * 1000 > 1000
                Loop Until mConnection.GetStream.DataAvailable = True Or bTimeOut = True

                If mConnection.GetStream.DataAvailable = True Then
                    mabtRxBuf(0) = CByte(mConnection.GetStream.ReadByte)
                    bByteRead = True
                End If
            Loop Until bTimeOut = True Or bByteRead = True
            ReadByte = bByteRead
        Catch ex As Exception
            Throw New Exception("Error in Read : " & ex.Message)
        End Try
    End Function

    Public Overrides Function ReadUntilCR(Optional ByVal Timeout_ms As Double = 1000) As String
        ' CInt rounds the timeout to whole milliseconds.
        Return ReadUntilString(vbCr, CInt(Timeout_ms))
    End Function

    ''' <summary>
    ''' Collects bytes until the last strEnd.Length bytes equal strEnd or no byte arrives within
    ''' TimeOut_ms. The limit restarts whenever data shows up, so it bounds gaps, not the total
    ''' time. A match needs more bytes than the terminator, so a lone CR at the start is kept and
    ''' reading continues. Bytes are decoded as ASCII, so values above 127 become '?'.
    ''' </summary>
    Public Overrides Function ReadUntilString(ByVal strEnd As String, Optional ByVal TimeOut_ms As Integer = 1000) As String
        Try
            Dim abtTmpRxBuf(0) As Byte
            Dim bTimeOut As Boolean
            Dim i As Integer
            Dim j As Integer
            Dim bStringFound As Boolean
            i = 0
            Do
                If mConnection.GetStream.DataAvailable Then
                    abtTmpRxBuf(i) = CByte(mConnection.GetStream.ReadByte)
                    i = i + 1
                    ReDim Preserve abtTmpRxBuf(i)
                    If i > strEnd.Length Then
                        bStringFound = True
                        For j = 1 To strEnd.Length
                            ' The array always has one spare slot past the last byte, so the
                            ' terminator sits at indices i-strEnd.Length to i-1.
                            If abtTmpRxBuf(i - j) <> Asc(strEnd.Substring(strEnd.Length - j, 1)) Then
                                bStringFound = False
                            End If
                        Next
                    Else
                        bStringFound = False
                    End If
                    bTimeOut = False
                Else
                    Dim tstart As Double = DateAndTime.Timer 'Compteur
                    Do
                        bTimeOut = ((DateAndTime.Timer - tstart + 86400) Mod 86400) * 1000 > TimeOut_ms
                    Loop Until mConnection.GetStream.DataAvailable = True Or bTimeOut = True
                End If
            Loop Until bTimeOut = True Or bStringFound = True
            If i > 0 Then
                'In case the end string is found, its characters are removed. Otherwise, only the last byte is removed
                If bStringFound = True Then
                    ' Keeps indices 0 to i-strEnd.Length-1: for "OK" CR, i is 3 and "OK" remains.
                    ' On timeout, ReDim to i-1 removes only the spare slot, so every received byte
                    ' is returned.
                    ReDim Preserve abtTmpRxBuf(i - strEnd.Length - 1)
                Else
                    ReDim Preserve abtTmpRxBuf(i - 1)
                End If
                Return System.Text.Encoding.ASCII.GetString(abtTmpRxBuf)
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw New Exception("Error in ReadTCPIP : " & ex.Message)
        End Try

    End Function
    Public Overrides Function ReadUntilCR(ByRef bstop As Boolean, Optional ByVal Timeout_ms As Double = 1000) As String
        Return ReadUntilString(bstop, vbCr, CInt(Timeout_ms))
    End Function

    ''' <summary>
    ''' Same as the other ReadUntilString, but bstop is checked during each wait and after each
    ''' byte; once it is True, "" is returned and whatever was read is discarded.
    ''' </summary>
    Public Overrides Function ReadUntilString(ByRef bstop As Boolean, ByVal strEnd As String, Optional ByVal TimeOut_ms As Integer = 1000) As String
        Try
            Dim abtTmpRxBuf(0) As Byte
            Dim bTimeOut As Boolean
            Dim i As Integer
            Dim j As Integer
            Dim bStringFound As Boolean
            i = 0
            Do
                If mConnection.GetStream.DataAvailable Then
                    abtTmpRxBuf(i) = CByte(mConnection.GetStream.ReadByte)
                    i = i + 1
                    ReDim Preserve abtTmpRxBuf(i)
                    If i > strEnd.Length Then
                        bStringFound = True
                        For j = 1 To strEnd.Length
                            If abtTmpRxBuf(i - j) <> Asc(strEnd.Substring(strEnd.Length - j, 1)) Then
                                bStringFound = False
                            End If
                        Next
                    Else
                        bStringFound = False
                    End If
                    bTimeOut = False
                Else
                    Dim tstart As Double = DateAndTime.Timer 'Compteur
                    Do
                        bTimeOut = ((DateAndTime.Timer - tstart + 86400) Mod 86400) * 1000 > TimeOut_ms
                        If bstop Then Return ""
                    Loop Until mConnection.GetStream.DataAvailable = True Or bTimeOut = True
                End If
                If bstop Then Return ""
            Loop Until bTimeOut = True Or bStringFound = True
            If i > 0 Then
                'In case the end string is found, its characters are removed. Otherwise, only the last byte is removed
                If bStringFound = True Then
                    ReDim Preserve abtTmpRxBuf(i - strEnd.Length - 1)
                Else
                    ReDim Preserve abtTmpRxBuf(i - 1)
                End If
                Return System.Text.Encoding.ASCII.GetString(abtTmpRxBuf)
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw New Exception("Error in ReadTCPIP : " & ex.Message)
        End Try

    End Function

    Public Overrides Sub ClearInputBuffer()
        ' Each Read pass ends only after a 1 s gap, so clearing costs at least a second once data
        ' stops.
        Do While Me.TcpClient.GetStream.DataAvailable
            Read(TcpClient.ReceiveBufferSize)
        Loop
    End Sub
    Public Overrides Sub ClearOutputBuffer()
    End Sub
    ''' <summary>
    ''' The byte-array overload sends nothing on this channel.
    ''' </summary>
    Public Overrides Sub Write(ByVal bBArray() As Byte, ByVal bEndArray() As Byte, ByVal Buffer As String, Optional ByVal bPurge As Boolean = True, Optional ByVal bAscii As Boolean = True, Optional ByVal strInitialText As String = "")
    End Sub
    Public Sub New()
        ' No connection is made here; open must be called before reading or writing.
        CommunicationType = CommType.TcpIp
    End Sub
    ''' <summary>
    ''' Shows the dialog modally so the user can edit m_DebugFile. If spying is on, a timestamp and
    ''' the address and port are appended to the spy file. Returns the spy flag.
    ''' </summary>
    Public Overrides Function ConfigureDebugFile() As Boolean
        Dim form As New frmDebugFile(m_DebugFile)
        form.ShowDialog()
        If Me.m_DebugFile.bSpyActivated = True Then
            Dim sw As New IO.StreamWriter(m_DebugFile.strTotalFilePath, True)
            sw.WriteLine("---------- " & Format(Now, "dd/MM/yyyy hh:mm:ss") & " ----------")
            sw.WriteLine("---------- TCPIP " & IPAddress.ToString & "," & Port.ToString & " ----------")
            sw.Close()
        End If
        Return Me.m_DebugFile.bSpyActivated
    End Function

    ''' <summary>
    ''' Signature matching ThreadReadUntilCharUC5G so that ThreadReadUntilCR can run it with
    ''' BeginInvoke and collect the result with EndInvoke.
    ''' </summary>
    Public Delegate Function ReadUntilChar(ByVal EndByte As Byte, ByVal db_Tempo As Double) As String
End Class
