' Checks whether a VIN already appears in month-by-month history text files kept in a VINHISTO
' folder beside the executable, and declares the delegate signatures and data structures shared by
' the UnitController partial class. The lookup creates the folder if needed, then scans one file
' per month, going back from the current month, and stops at the first matching line. Most
' delegates carry no data. The marking-error handler passes the same kinds of error details that
' CUStatus holds, and ReadUntilChar takes a timeout and returns a string.
Option Explicit On
Imports System.IO
Imports CommonStructure

Partial Public MustInherit Class UnitController

    Private Function VINAlreadyMarked(ByVal strVIN As String) As Boolean
        Dim strFile As String = String.Empty
        Dim strLine As String = String.Empty

        ' A missing folder is created rather than treated as an error; with no files in it, every
        ' month is skipped and the result is False.
        If Not Directory.Exists(Application.StartupPath & "\VINHISTO") Then
            Directory.CreateDirectory(Application.StartupPath & "\VINHISTO")
        End If

        ' Checks 37 files: i = 0 is the current month and i = 36 the same month three years
        ' earlier, each named by two-digit month then two-digit year plus .txt.
        For i As Integer = 0 To 36
            strFile = Application.StartupPath & "\VINHISTO\" & Format(DateAdd(DateInterval.Month, -i, Now), "MMyy") & ".txt"
            ' Months without a file are skipped, so gaps in the history do not end the search.
            If File.Exists(strFile) Then
                Dim objStreamReader As New StreamReader(strFile)
                strLine = objStreamReader.ReadLine()
                ' ReadLine returns Nothing only at end of file, so blank lines do not stop
                ' the reading.
                Do While strLine IsNot Nothing
                    ' A line matches only if it equals the VIN exactly, with no trimming, so each
                    ' stored line must hold nothing but the VIN.
                    If strLine = strVIN Then
                        VINAlreadyMarked = True
                        ' The reader is closed before the early exit so the file is not left open.
                        objStreamReader.Close()
                        Exit Function
                    End If
                    strLine = objStreamReader.ReadLine()
                Loop
                objStreamReader.Close()
            End If
        Next
        'No VIN found
        VINAlreadyMarked = False
    End Function

    Public Delegate Sub CUIndependentModeEventHandler()
    Public Delegate Sub CUMarkingEventHandler()
    Public Delegate Sub CUReadyToMarkEventHandler()

    ''' <summary>
    ''' Status snapshot that keeps error location (line and block) and the diagnostic and solution
    ''' arrays next to the last code received.
    ''' </summary>
    Public Structure CUStatus
        Public iStatus As Integer
        Public strStatus As String
        Public bAtOrigins As Boolean
        Public strLastCodeFromCU As String
        Public strCodeMessage As String
        Public strErrorCodeMessage As String
        Public iLineError As Integer
        Public iBlockError As Integer
        Public strAnswer As String
        Public strDiagnostics() As String
        Public strSolutions() As String
    End Structure

    Public Delegate Sub DownloadProgressEventHandler()

    Public Structure FileToTransfer
        Public FilePath As String
        Public Number As String
        Public Comments As String
    End Structure

    Public Delegate Sub HeadNotAtOriginsEventHandler()
    Public Delegate Sub LastRecordReachedEventHandler()

    Protected Structure LastValuesStruct
        Public Compression As String
        Public Italic As String
        Public Height As String
        Public Stroke As String
        Public X As String
        Public Y As String
        Public Font As String
        Public Spacing As String
        Public Angle As String
    End Structure

    Public Delegate Sub MarkedTextReceivedEventHandler()
    Public Delegate Sub MarkingCompleteEventHandler()
    ''' <summary>
    ''' The only event signature here that passes data: error code, answer text, diagnostic and
    ''' solution arrays, and the block number.
    ''' </summary>
    Public Delegate Sub MarkingErrorEventHandler(ByVal strErrorCode As String, ByVal strAnswer As String, ByVal strDiagnostics() As String, ByVal strSolutions() As String, ByVal iBlockNumber As Integer)
    Public Delegate Sub MarkingInterruptionSignalEventHandler()
    Public Delegate Sub MarkingStopAcquitedEventHandler()
    Public Delegate Sub MarkingStoppedEventHandler()
    Public Delegate Sub PauseFromMarkingEventHandler()
    Public Delegate Sub ProgramUploadedEventHandler()

    ''' <summary>
    ''' One string per period choice, from Never through EachTenMinutes, plus Input.
    ''' </summary>
    Public Structure RazStruct
        Public Never As String
        Public EachYear As String
        Public EachMonth As String
        Public EachWeek As String
        Public EachDay As String
        Public EachShiftChange As String
        Public EachHour As String
        Public EachTenMinutes As String
        Public Input As String
    End Structure

    ''' <summary>
    ''' Unlike the other delegates this is a Function, returning a string for a timeout given as a
    ''' Double.
    ''' </summary>
    Public Delegate Function ReadUntilChar(ByVal dbTimeOut As Double) As String
    Public Delegate Sub ResetOpenEventHandler()
    Public Delegate Sub ResumeMarkingSignalEventHandler()

    Protected Structure Syntax
        Public StringFormat As String
        Public StringParametersReplace As String
        Public StringVisualRepresentation As String
        Public FormatCode As String
        Public bParameters As Boolean
        Public BlockType As String
    End Structure

    ''' <summary>
    ''' Pairs a RENRENIAFunctions value with its long and short names, syntax text, replacement text
    ''' and parameter array.
    ''' </summary>
    Protected Structure RENRENIADescription
        Public RENRENIALongFunctionName As String
        Public RENRENIAShortFunctionName As String
        Public RENRENIAFunction As RENRENIAFunctions
        Public RENRENIASyntax As String
        Public RENRENIAParametersReplace As String
        Public RENRENIAParameters() As String
    End Structure

    Public Delegate Sub WaitingForProgrammationEventHandler()
    Public Delegate Sub delGetCUStatus()

    Protected Structure structTextMatches
        Public FormatCode As String
        Public ParametersExist As Boolean
        Public Parameters As String
        Public Start As Integer
        Public Length As Integer
    End Structure

End Class
