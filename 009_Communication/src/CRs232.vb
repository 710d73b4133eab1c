Imports System.IO.Ports

Imports CommonStructure

''' <summary>
''' Speaks the controller's text protocol, or a label printer's, over a serial port. The settings
''' are given as "port,bauds,parity,data bits,stop bits" (e.g. "1,9600,0,8,1") or one by one, and
''' are applied to the port when it is opened.
''' </summary>
Public Class CRs232
    Inherits Communication.GenericCommunication

    ''' <summary>
    ''' The stored parity codes: 0 none, 1 odd, 2 even.
    ''' </summary>
    Public Enum DataParity
        ''' <summary>
        ''' The string form of open casts its third field to this enum. OpenPort maps every value
        ''' other than 1 or 2 to no parity.
        ''' </summary>
        ODDEVEN_PARITY_NONE = 0
        ODDEVEN_PARITY_ODD = 1
        ODDEVEN_PARITY_EVEN = 2
    End Enum

    ''' <summary>
    ''' OpenPort gives two stop bits only for Two; any other value gives one.
    ''' </summary>
    Public Enum DataStopBit
        One = 1
        Two = 2
    End Enum

    ''' <summary>
    ''' One SerialPort object is reused for every open. OpenPort closes it before applying settings,
    ''' because the port name can't be changed on an open port.
    ''' </summary>
    Protected m_SerialPort As New System.IO.Ports.SerialPort
    ''' <summary>
    ''' Only the six-argument open sets this value; the string form keeps the last size, 4096 by
    ''' default.
    ''' </summary>
    Private m_iReadBufferSize As Integer = 4096
    Private m_DebugFile As New DebugFile
    ''' <summary>
    ''' Holds the bytes of the last Read and is replaced on each call.
    ''' </summary>
    Private mabtRxBuf() As Byte

    ''' <summary>
    ''' These fields are the settings for the next OpenPort. Changing them doesn't touch a port that
    ''' is already open until open or ReInit runs.
    ''' </summary>
    Public Port As Integer = 1
    Public BaudRate As Integer = 9600
    Public Parity As DataParity = DataParity.ODDEVEN_PARITY_NONE
    Public DataBit As Integer = 8
    Public StopBit As DataStopBit = DataStopBit.One

    Public Sub New()
        CommunicationType = CommType.RS232
    End Sub

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return m_SerialPort.IsOpen
        End Get
    End Property
    Public ReadOnly Property SerialPort() As System.IO.Ports.SerialPort
        Get
            Return m_SerialPort
        End Get
    End Property

    Public Overloads Function open(ByVal iPort As Integer, ByVal iBauds As Integer, ByVal iDataBits As Integer, ByVal eParity As DataParity, ByVal eStopBit As DataStopBit, ByVal iBufferSize As Integer) As Boolean
        Port = iPort
        BaudRate = iBauds
        DataBit = iDataBits
        Parity = eParity
        StopBit = eStopBit
        m_iReadBufferSize = iBufferSize
        Return OpenPort()
    End Function

    ''' <summary>
    ''' The parameters are "port,bauds,parity,data bits,stop bits", e.g. "3,9600,0,8,1".
    ''' </summary>
    Public Overrides Function open(ByVal strCommParameters As String) As Boolean
        ' "3,9600,0,8,1" gives COM3, 9600 bauds, no parity, 8 data bits and one stop bit. There is
        ' no Try here, so a short or non-numeric string raises to the caller before the port is
        ' touched.
        Dim astrParameters() As String = strCommParameters.Split(","c)
        Port = CInt(astrParameters(0))
        BaudRate = CInt(astrParameters(1))
        Parity = CType(CInt(astrParameters(2)), DataParity)
        DataBit = CInt(astrParameters(3))
        StopBit = CType(CInt(astrParameters(4)), DataStopBit)
        Return OpenPort()
    End Function

    ''' <summary>
    ''' Applies the settings and opens the port; a port that can't be opened returns False.
    ''' </summary>
    Private Function OpenPort() As Boolean
        Try
            ' Closing first lets the new settings apply when the port reopens.
            If m_SerialPort.IsOpen Then m_SerialPort.Close()
            m_SerialPort.ReadBufferSize = m_iReadBufferSize
            m_SerialPort.PortName = "COM" & Port.ToString
            m_SerialPort.BaudRate = BaudRate
            m_SerialPort.DataBits = DataBit
            Select Case Parity
                Case DataParity.ODDEVEN_PARITY_ODD
                    m_SerialPort.Parity = IO.Ports.Parity.Odd
                Case DataParity.ODDEVEN_PARITY_EVEN
                    m_SerialPort.Parity = IO.Ports.Parity.Even
                Case Else
                    m_SerialPort.Parity = IO.Ports.Parity.None
            End Select
            ' IIf returns an Object, hence the CType back to StopBits.
            m_SerialPort.StopBits = CType(IIf(StopBit = DataStopBit.Two, StopBits.Two, StopBits.One), StopBits)
            m_SerialPort.Open()
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Exceptions on closing are swallowed, so Close can be called whatever state the port is in.
    ''' </summary>
    Public Overrides Sub Close()
        Try
            If m_SerialPort.IsOpen Then m_SerialPort.Close()
        Catch
        End Try
    End Sub

    Public Overrides Sub ReInit()
        Close()
        ' Reopens with the stored fields. The result of OpenPort is dropped, so callers learn the
        ' outcome through IsOpen.
        OpenPort()
    End Sub

    Public Overrides Sub ReInitTo19200(ByVal i As Integer)
        ' Only the baud rate changes; the port, parity, data bits and stop bits are kept for the
        ' reopen.
        BaudRate = 19200
        ReInit()
    End Sub

    ''' <summary>
    ''' bPurge drops what is waiting in the input buffer before the text is sent.
    ''' </summary>
    Public Overrides Sub Write(ByVal Buffer As String, Optional ByVal bPurge As Boolean = True, Optional ByVal bAscii As Boolean = True, Optional ByVal strInitialText As String = "")
        Try
            ' Dropping pending input first means bytes left from an earlier exchange aren't read
            ' as the answer to this one.
            If bPurge Then m_SerialPort.DiscardInBuffer()
            ' The text is encoded with the code page named by m_TableName, the same one
            ' ReadUntilString decodes with.
            Dim bByteBuffer() As Byte = System.Text.Encoding.GetEncoding(m_TableName).GetBytes(Buffer)
            m_SerialPort.Write(bByteBuffer, 0, bByteBuffer.Length)
        Catch ex As Exception
            Throw New Exception("Error in Write : " & ex.Message)
        End Try
    End Sub

    Public Overrides Sub Write(ByVal bBArray() As Byte, ByVal bEndArray() As Byte, ByVal Buffer As String, Optional ByVal bPurge As Boolean = True, Optional ByVal bAscii As Boolean = True, Optional ByVal strInitialText As String = "")
        ' Sends the start bytes, then the text, then the end bytes. With bPurge the inner Write
        ' discards input after the start bytes have gone out.
        m_SerialPort.Write(bBArray, 0, bBArray.Length)
        Write(Buffer, bPurge, bAscii, strInitialText)
        m_SerialPort.Write(bEndArray, 0, bEndArray.Length)
    End Sub

    ''' <summary>
    ''' Sends ESC, the command and CR.
    ''' </summary>
    Public Overrides Sub WriteWithESCAPE_CR(ByVal Buffer As String, Optional ByVal strInitialText As String = "", Optional ByVal bChecksum As Boolean = False)
        ' "st" goes out as four bytes: ESC, s, t, CR.
        Write(Chr(27) & Buffer & vbCr)
        If m_DebugFile.bSpyActivated = True Then
            ' The spy file is opened in append mode and closed on each write, so every command is
            ' kept even if the program stops.
            Dim sw As New IO.StreamWriter(m_DebugFile.strTotalFilePath, True)
            sw.WriteLine(Buffer.ToUpper)
            sw.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads one line. It returns "" on timeout and "AnswerAborted" when StopReadingThread is set,
    ''' and leaves the line in UC5GTotalAnswer and UC5GAnswer.
    ''' </summary>
    Public Overrides Function ThreadReadUntilCR(Optional ByVal Timeout_ms As Double = 1000) As String
        ' Reset before each read. Because the flag is passed ByRef, another thread setting it to
        ' True ends the wait. On that abort UC5GTotalAnswer and UC5GAnswer keep their previous
        ' values.
        StopReadingThread = False
        Dim strAnswer As String = ReadUntilString(StopReadingThread, vbCr, CInt(Timeout_ms))
        If StopReadingThread = True Then Return "AnswerAborted"
        UC5GTotalAnswer = strAnswer
        ' Reading stops at the first CR and removes it, so the split normally yields a one-element
        ' array. A timeout with nothing received gives {""}.
        UC5GAnswer = strAnswer.Split(CType(vbCr, Char))
        If m_DebugFile.bSpyActivated = True Then
            Dim sw As New IO.StreamWriter(m_DebugFile.strTotalFilePath, True)
            sw.WriteLine(vbTab & strAnswer)
            sw.Close()
        End If
        Return strAnswer
    End Function

    ''' <summary>
    ''' Stops after Bytes2Read bytes or after 1 s with no byte, and returns the count read.
    ''' </summary>
    Public Overrides Function Read(ByVal Bytes2Read As Integer) As Integer
        Try
            Dim lstRead As New List(Of Byte)
            Dim tstart As Date = DateTime.Now
            ' The one-second limit counts from the last byte received, so a slow but steady stream
            ' keeps being read. A Bytes2Read of 0 or less returns 0 at once.
            Do While lstRead.Count < Bytes2Read
                If m_SerialPort.BytesToRead > 0 Then
                    lstRead.Add(CByte(m_SerialPort.ReadByte))
                    tstart = DateTime.Now
                ElseIf (DateTime.Now - tstart).TotalMilliseconds > 1000 Then
                    Exit Do
                Else
                    Threading.Thread.Sleep(1)
                End If
            Loop
            mabtRxBuf = lstRead.ToArray
            Return mabtRxBuf.Length
        Catch ex As Exception
            Throw New Exception("Error in Read : " & ex.Message)
        End Try
    End Function

    Public Overrides Function ReadUntilCR(Optional ByVal Timeout_ms As Double = 1000) As String
        Return ReadUntilString(vbCr, CInt(Timeout_ms))
    End Function

    Public Overrides Function ReadUntilCR(ByRef bStop As Boolean, Optional ByVal Timeout_ms As Double = 1000) As String
        Return ReadUntilString(bStop, vbCr, CInt(Timeout_ms))
    End Function

    Public Overrides Function ReadUntilString(ByVal strEnd As String, Optional ByVal TimeOut_ms As Integer = 1000) As String
        ' This local flag is never set, so only the end string or the timeout ends the read.
        Dim bStop As Boolean = False
        Return ReadUntilString(bStop, strEnd, TimeOut_ms)
    End Function

    ''' <summary>
    ''' Reads until strEnd, which is removed, or until no byte came for TimeOut_ms. Stopping through
    ''' bStop returns "".
    ''' </summary>
    Public Overrides Function ReadUntilString(ByRef bStop As Boolean, ByVal strEnd As String, Optional ByVal TimeOut_ms As Integer = 1000) As String
        Try
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(m_TableName)
            Dim lstRead As New List(Of Byte)
            ' The terminator is encoded with the same code page as the answer, so the tail
            ' comparison is done byte for byte.
            Dim abtEnd() As Byte = enc.GetBytes(strEnd)
            Dim tstart As Date = DateTime.Now
            Do
                ' Checked before every byte and on every idle pass, so a stop request is seen
                ' within about a millisecond.
                If bStop Then Return ""
                If m_SerialPort.BytesToRead > 0 Then
                    lstRead.Add(CByte(m_SerialPort.ReadByte))
                    tstart = DateTime.Now
                    ' After each byte, the tail is compared with the terminator. For the bytes O,
                    ' K, CR with strEnd vbCr, the tail matches, CR is removed and "OK" is
                    ' returned.
                    If lstRead.Count >= abtEnd.Length AndAlso lstRead.GetRange(lstRead.Count - abtEnd.Length, abtEnd.Length).SequenceEqual(abtEnd) Then
                        lstRead.RemoveRange(lstRead.Count - abtEnd.Length, abtEnd.Length)
                        Exit Do
                    End If
                ElseIf (DateTime.Now - tstart).TotalMilliseconds > TimeOut_ms Then
                    Exit Do
                Else
                    ' The one-millisecond sleep keeps the wait from spinning the processor.
                    Threading.Thread.Sleep(1)
                End If
            Loop
            Return enc.GetString(lstRead.ToArray)
        Catch ex As Exception
            Throw New Exception("Error in ReadRS232 : " & ex.Message)
        End Try
    End Function

    Public Overrides Sub ClearInputBuffer()
        m_SerialPort.DiscardInBuffer()
    End Sub

    Public Overrides Sub ClearOutputBuffer()
        m_SerialPort.DiscardOutBuffer()
    End Sub

    Public Overrides Function ConfigureDebugFile() As Boolean
        ' The dialog edits m_DebugFile directly. When the spy ends up active, a header with the
        ' time and the port settings is appended before the commands it will log.
        Dim form As New frmDebugFile(m_DebugFile)
        form.ShowDialog()
        If Me.m_DebugFile.bSpyActivated = True Then
            Dim sw As New IO.StreamWriter(m_DebugFile.strTotalFilePath, True)
            sw.WriteLine("---------- " & Format(Now, "dd/MM/yyyy hh:mm:ss") & " ----------")
            sw.WriteLine("---------- RS232 COM" & Port.ToString & "," & BaudRate.ToString & " ----------")
            sw.Close()
        End If
        Return Me.m_DebugFile.bSpyActivated
    End Function
End Class
