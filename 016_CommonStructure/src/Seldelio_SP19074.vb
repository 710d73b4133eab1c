''' <summary>
''' Holds process-wide shared state: three growable string lists, the current WON, SN and PN
''' strings, a mode, a timeout, an ODBC module name and two folder paths. The write-only properties
''' never replace a list; each assignment appends one item. A caller clears a list by setting its
''' field back to Nothing.
''' </summary>
Public Class Seldelio_SP19074

    Public Shared Headers() As String = Nothing
    Public Shared SNList() As String = Nothing
    Public Shared PNList() As String = Nothing
    Public Shared SNInfos() As String = Nothing
    Public Shared Mode As SeldelioSP19074Modes
    Public Shared WaitingResultFileTimeout As Integer
    Public Shared CurrentWON As String = ""
    Public Shared CurrentSN As String = ""
    Public Shared CurrentPN As String = ""
    Public Shared ODBCModuleName As String = ""
    Public Shared ExchangeFolder As String
    Public Shared HistoFolder As String

    ''' <summary>
    ''' A Nothing list starts as a one-item array. Otherwise ReDim Preserve builds an array one
    ''' longer and copies the old items into it, so each append copies the whole list; AddToPNList
    ''' and AddToSNInfos work the same way.
    ''' </summary>
    Public Shared WriteOnly Property AddToSNList() As String
        Set(ByVal value As String)
            If SNList Is Nothing Then
                ReDim SNList(0)
                SNList(0) = value
            Else
                ReDim Preserve SNList(0 To SNList.GetUpperBound(0) + 1)
                SNList(SNList.GetUpperBound(0)) = value
            End If
        End Set
    End Property
    Public Shared WriteOnly Property AddToPNList() As String
        Set(ByVal value As String)
            If PNList Is Nothing Then
                ReDim PNList(0)
                PNList(0) = value
            Else
                ReDim Preserve PNList(0 To PNList.GetUpperBound(0) + 1)
                PNList(PNList.GetUpperBound(0)) = value
            End If
        End Set
    End Property
    Public Shared WriteOnly Property AddToSNInfos() As String
        Set(ByVal value As String)
            If SNInfos Is Nothing Then
                ReDim SNInfos(0)
                SNInfos(0) = value
            Else
                ReDim Preserve SNInfos(0 To SNInfos.GetUpperBound(0) + 1)
                SNInfos(SNInfos.GetUpperBound(0)) = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Single-field structure; the shared lists above hold plain strings, not SN values.
    ''' </summary>
    Public Structure SN
        Public Infos As String
    End Structure

End Class
