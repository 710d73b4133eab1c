' Supplies command and parameter words, both as string constants and as Shared functions that
' switch between a one-letter compact form and a full word. Every function takes an optional
' writing mode that defaults to HumanReadable, so a call with no argument yields the full word,
' and only the Compact and HumanReadable cases are handled. The constant classes pair full and
' short forms in separate classes instead, such as YESNO with YESNOShort and DMC_TypMark with
' DMC_TypMarkShort. Compact letters repeat across classes, so a letter only has meaning together
' with the field it is read for.
Option Strict On
Option Explicit On

#Region "Commands supported for all marking CU types"

''' <summary>
''' Each function returns the command word for the chosen writing mode: one letter in Compact, the
''' full word in HumanReadable. Any other RENRENIAWritingMode value falls past both cases and yields
''' Nothing.
''' </summary>
Public Class PAUSE

    ''' <summary>
    ''' The compact "C" is also what Justification.CENTER and DMC_TypMarkShort.Combined give, so the
    ''' letter is ambiguous outside its own field.
    ''' </summary>
    Public Shared Function [CONTINUE](Optional iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
        Select Case iWritingMode
            Case RENRENIAWritingMode.Compact
                Return "C"
            Case RENRENIAWritingMode.HumanReadable
                Return "CONTINUE"
        End Select
        Return Nothing
    End Function


    ''' <summary>
    ''' Called as PAUSE.PAUSE(). Its compact "P" is used by no other function or constant here.
    ''' </summary>
    Public Shared Function [PAUSE](Optional iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
        Select Case iWritingMode
            Case RENRENIAWritingMode.Compact
                Return "P"
            Case RENRENIAWritingMode.HumanReadable
                Return "PAUSE"
        End Select
        Return Nothing
    End Function


End Class ' PAUSE

Public Class YESNO
    Public Const YES As String = "YES"
    Public Const NO As String = "NO"
End Class
''' <summary>
''' Short forms of YESNO. The full and short texts live in separate classes, so the caller picks the
''' class that matches the writing mode.
''' </summary>
Public Class YESNOShort
    Public Const [YES] As String = "Y"
    Public Const [NO] As String = "N"
End Class
''' <summary>
''' Three states rather than two, since NOTAVAILABLE is a separate word beside ON and OFF.
''' </summary>
Public Class ONOFF
    Public Const strON As String = "ON"
    Public Const strOFF As String = "OFF"
    Public Const strNOTAVAILABLE As String = "NOTAVAILABLE"
End Class

Public Class DMC_TypMark
    Public Const Indexed As String = "INDEXED"
    Public Const Combined As String = "COMBINED"
End Class 'DMC_TypMark
''' <summary>
''' Single letters for DMC_TypMark. "I" and "C" are also the compact forms of Effect.INVERTED and
''' PAUSE.CONTINUE.
''' </summary>
Public Class DMC_TypMarkShort
    Public Const Indexed As String = "I"
    Public Const Combined As String = "C"
End Class 'DMC_TypMarkShort
Public Class DMC_DAxe
    Public Const X As String = "X"
    Public Const Y As String = "Y"
End Class 'DMC_DAxe
''' <summary>
''' These letters are not the initials of the English member names, so map through the constants
''' rather than deriving a letter from Left or Right.
''' </summary>
Public Class DMC_DPos
    Public Const Left As String = "G"
    Public Const Right As String = "D"
End Class 'DMC_DPos
''' <summary>
''' ClockWise is "N" and CounterClockWise is "I", which are the same letters Effect gives for NORMAL
''' and INVERTED in compact mode.
''' </summary>
Public Class DMC_DSens
    Public Const ClockWise As String = "N"
    Public Const CounterClockWise As String = "I"
End Class 'DMC_DSens

Public Class Effect

    ''' <summary>
    ''' With no argument the full word is returned. NORMAL() gives "NORMAL" and
    ''' NORMAL(RENRENIAWritingMode.Compact) gives "N".
    ''' </summary>
    Public Shared Function NORMAL(Optional iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
        Select Case iWritingMode
            Case RENRENIAWritingMode.Compact
                Return "N"
            Case RENRENIAWritingMode.HumanReadable
                Return "NORMAL"
        End Select
        Return Nothing
    End Function


    ''' <summary>
    ''' The compact "M" is not used by any other compact form in this file.
    ''' </summary>
    Public Shared Function [MIRRORED](Optional iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
        Select Case iWritingMode
            Case RENRENIAWritingMode.Compact
                Return "M"
            Case RENRENIAWritingMode.HumanReadable
                Return "MIRRORED"
        End Select
        Return Nothing
    End Function

    Public Shared Function INVERTED(Optional iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
        Select Case iWritingMode
            Case RENRENIAWritingMode.Compact
                Return "I"
            Case RENRENIAWritingMode.HumanReadable
                Return "INVERTED"
        End Select
        Return Nothing
    End Function


    ''' <summary>
    ''' The compact "R" is the same letter as the compact form of Justification.RIGHT.
    ''' </summary>
    Public Shared Function [REFLECTED](Optional iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
        Select Case iWritingMode
            Case RENRENIAWritingMode.Compact
                Return "R"
            Case RENRENIAWritingMode.HumanReadable
                Return "REFLECTED"
        End Select
        Return Nothing
    End Function
End Class ' Effect

Public Class Justification
    ''' <summary>
    ''' The compact "L" is unique here, while CENTER and RIGHT reuse letters from PAUSE and Effect.
    ''' </summary>
    Public Shared Function [LEFT](Optional iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
        Select Case iWritingMode
            Case RENRENIAWritingMode.Compact
                Return "L"
            Case RENRENIAWritingMode.HumanReadable
                Return "LEFT"
        End Select
        Return Nothing
    End Function


    Public Shared Function [CENTER](Optional iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
        Select Case iWritingMode
            Case RENRENIAWritingMode.Compact
                Return "C"
            Case RENRENIAWritingMode.HumanReadable
                Return "CENTER"
        End Select
        Return Nothing
    End Function


    Public Shared Function [RIGHT](Optional iWritingMode As RENRENIAWritingMode = RENRENIAWritingMode.HumanReadable) As String
        Select Case iWritingMode
            Case RENRENIAWritingMode.Compact
                Return "R"
            Case RENRENIAWritingMode.HumanReadable
                Return "RIGHT"
        End Select
        Return Nothing
    End Function
End Class ' Justification
#End Region
#Region "Command supported for compact mode only"

#End Region
#Region "CUS commands supported for all marking CU types"
''' <summary>
''' Rotation names in 90-degree steps, each the DMC prefix followed by the angle, from DMC0 to
''' DMC270.
''' </summary>
Public Class DMCTextDirection
    Public Const DMC0 As String = "DMC0"
    Public Const DMC90 As String = "DMC90"
    Public Const DMC180 As String = "DMC180"
    Public Const DMC270 As String = "DMC270"
End Class

''' <summary>
''' Holds the same full words as Effect.NORMAL and Effect.MIRRORED, but only as constants and with
''' no compact form.
''' </summary>
Public Class DatamatrixEffect
    Public Const Normal As String = "NORMAL"
    Public Const Mirrored As String = "MIRRORED"
End Class

#End Region
