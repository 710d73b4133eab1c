' Keeps shared serial-number state: a mode-file path under the startup folder, a mode enum, and
' string arrays grown by assigning to write-only Add properties.
Imports System.IO.Ports
Imports System.Data.OleDb

Public Class Seldelio_YT439537
#Region "Members"
    Public Shared strSeldelioModeFilepath As String = Application.StartupPath & "\seldelio_mode.ini"
#End Region

#Region "Enums"
    Public Enum SeldelioMode As Integer
        ''' <summary>
        ''' Later members count up from here: ODBC is 2, StandardT500W is 3.
        ''' </summary>
        Manual = 1
        ODBC
        StandardT500W
    End Enum
#End Region

#Region "Methods"
    Public Structure SN
        Dim Infos As String
    End Structure
#End Region

    Public Shared Headers() As String = Nothing
    Public Shared SNList() As String = Nothing
    Public Shared SNInfos() As String = Nothing
    Public Shared WriteOnly Property AddToSNList() As String
        Set(ByVal Value As String)
            If SNList Is Nothing Then
                ReDim SNList(0)
                SNList(0) = Value
            Else
                ' ReDim Preserve copies into an array one longer, so three entries become four
                ' with Value at index 3.
                ReDim Preserve SNList(SNList.GetUpperBound(0) + 1)
                SNList(SNList.GetUpperBound(0)) = Value
            End If
        End Set
    End Property
    Public Shared WriteOnly Property AddToSNInfos() As String
        Set(ByVal Value As String)
            If SNInfos Is Nothing Then
                ReDim SNInfos(0)
                SNInfos(0) = Value
            Else
                ' Same growth as SNList; nothing keeps the two arrays the same length.
                ReDim Preserve SNInfos(SNInfos.GetUpperBound(0) + 1)
                SNInfos(SNInfos.GetUpperBound(0)) = Value
            End If
        End Set
    End Property
End Class
