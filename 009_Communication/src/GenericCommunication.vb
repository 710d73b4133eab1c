' Provides the abstract base for a communication channel: subclasses implement opening, closing,
' reinitialising, writing and the timed read routines, and this class keeps the settings they
' share, such as the generation value and the spy flag. Text passed to PCSend or CUSend reaches
' BreakOutUpdate only while SpyActivated is True, and any error there is kept from reaching the
' sender.
Option Strict Off
Option Explicit On

Imports CommonStructure
Imports System.Timers
Imports System
Imports System.Threading
Imports System.Runtime.InteropServices
Imports NorteDor

Public MustInherit Class GenericCommunication

   Private CtsRtsTimer As Timers.Timer
   Public CommunicationType As CommType
   Protected m_TableName As String = "Latin1"
   Protected m_UCType As CUGeneration
   Protected m_bSpyActivated As Boolean = False
   Public UC5GTotalAnswer As String
   Public UC5GAnswer() As String
   Public GO_M_AlreadyReceived As Boolean = False
   Protected bReadingDone As Boolean
   Public StopReadingThread As Boolean
   Public SERIALPORT_COUNT As Integer = 10
   ''' <summary>
   ''' Holds 32 mnemonics ordered so that each index equals its ASCII control code, for example
   ''' index 10 is LF and index 13 is CR.
   ''' </summary>
   Dim CodesArray() As String = {"NUL", "SOH", "STX", "ETX", "EOT", _
             "ENQ", "ACK", "BEL", "BS", "TAB", _
             "LF", "VT", "FF", "CR", "SO", _
             "SI", "DLE", "DC1", "DC2", "DC3", _
             "DC4", "NAK", "SYN", "ETB", "CAN", _
             "EN", "SUB", "ESC", "FS", "GS", "RS", "US"}
   Public Property UCType() As CUGeneration
      Get
         Return m_UCType
      End Get
      Set(ByVal Value As CUGeneration)
         m_UCType = Value
      End Set
   End Property
   Public Property SpyActivated() As Boolean
      Get
         Return m_bSpyActivated
      End Get
      Set(ByVal Value As Boolean)
         m_bSpyActivated = Value
      End Set
   End Property

   ''' <summary>
   ''' Declares the ANSI entry point of the Windows SendMessage call from user32, with plain
   ''' integers for wParam and lParam.
   ''' </summary>
   Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As IntPtr


   Public MustOverride Function open(ByVal strCommParameters As String) As Boolean
   Public MustOverride Sub Close()
   Public MustOverride Sub ReInit()
   Public MustOverride Sub ReInitTo19200(ByVal i As Integer)
   Public MustOverride Function ConfigureDebugFile() As Boolean
   ''' <summary>
   ''' Has no body here, so a subclass that does not override it gets False, the default value for
   ''' Boolean.
   ''' </summary>
   Public Overridable Function ReadChar(ByVal byteChar As Byte, Optional ByVal Timeout_ms As Double = 1000) As Boolean

   End Function

   Public MustOverride Sub Write(ByVal Buffer As String, Optional ByVal bPurge As Boolean = True, Optional ByVal bAscii As Boolean = True, Optional ByVal strInitialText As String = "")
   Public MustOverride Sub Write(ByVal bBArray As Byte(), ByVal bEndArray As Byte(), ByVal Buffer As String, Optional ByVal bPurge As Boolean = True, Optional ByVal bAscii As Boolean = True, Optional ByVal strInitialText As String = "")
   Public MustOverride Sub WriteWithESCAPE_CR(ByVal Buffer As String, Optional ByVal strInitialText As String = "", Optional ByVal bChecksum As Boolean = False)
   Public MustOverride Function Read(ByVal Bytes2Read As Integer) As Integer
   Public MustOverride Function ReadUntilCR(Optional ByVal Timeout_ms As Double = 1000) As String
   Public MustOverride Function ReadUntilCR(ByRef bStop As Boolean, Optional ByVal Timeout_ms As Double = 1000) As String
   Public MustOverride Function ReadUntilString(ByVal strEnd As String, Optional ByVal TimeOut_ms As Integer = 1000) As String
   Public MustOverride Function ReadUntilString(ByRef bStop As Boolean, ByVal strEnd As String, Optional ByVal TimeOut_ms As Integer = 1000) As String
   Public MustOverride Sub ClearInputBuffer()
   Public MustOverride Sub ClearOutputBuffer()

   ''' <summary>
   ''' Without an override, this function and ThreadReadUntilChar return Nothing, the default value
   ''' for String.
   ''' </summary>
   Public Overridable Function ThreadReadUntilCR(Optional ByVal Timeout_ms As Double = 1000) As String

   End Function
   Public Overridable Function ThreadReadUntilChar(ByVal EndByte As Byte, ByVal db_Tempo As Double) As String

   End Function

   ''' <summary>
   ''' Walks the text one character at a time through Asc; if strText is Nothing, ToCharArray throws
   ''' and the catch shows a message box instead of passing the exception on.
   ''' </summary>
   Public Sub BreakOutUpdate(ByVal strText As String)
      Dim chars() As Char
      Dim x As Integer
      Try
         chars = strText.ToCharArray
         For x = 0 To chars.GetUpperBound(0)
            Call Asc(chars(x))
         Next x
      Catch
         MsgBox("Error in breakout update")
      End Try
   End Sub


   ''' <summary>
   ''' Does nothing unless spying is on, and the empty catch keeps a failure in the spy path from
   ''' interrupting the caller's send.
   ''' </summary>
   Public Sub PCSend(ByVal strPCSend As String)
      If m_bSpyActivated Then
         Try
            BreakOutUpdate(strPCSend)
         Catch
         End Try
      End If
   End Sub

   ''' <summary>
   ''' Applies the same spy gate and swallowed errors as PCSend.
   ''' </summary>
   Public Sub CUSend(ByVal strCUSend As String)
      If m_bSpyActivated Then
         Try
            BreakOutUpdate(strCUSend)
         Catch
         End Try
      End If
   End Sub
End Class
