' Extracts parts of controller variable values and handles short exchanges with the connected
' control unit over m_CommunicationPort: deleting a file by name, reading inputs and outputs,
' setting outputs, listing installed options and checking master mode. Each exchange writes a
' command with WriteWithESCAPE_CR and then reads the reply with ThreadReadUntilCR under a fixed
' timeout, so each method relies on the next reply being the answer to the command it just wrote.
' Results go back to the caller or into m_Machine, whose iVersion, Connected and machine flags
' also decide how replies are parsed and which queries are sent.
Imports CommonStructure
Partial Public Class ControlUnitConfigurator
    Inherits Uc


    ''' <summary>
    ''' Returns a slice of a variable's value described by two specs, SubstringParams(0) for the
    ''' start and SubstringParams(1) for the end. A digit-led spec is a 1-based position and a spec
    ''' led by another character is an operator followed by a character code; a trailing "!" moves
    ''' the bound one place inward so the boundary character is excluded. If the end lies before the
    ''' start, the slice comes out reversed. Example on "ABCDEF": "2","4" gives "BCD", "2!","5!"
    ''' gives "CD", and "4","2" gives "DCB".
    ''' </summary>
    Public Function GetVariableSubstring(ByVal SubstringParams() As String, ByVal strDataParameters() As String, Optional ByVal strFileVariableValue As String = Nothing) As String

        ' With no value supplied, the variable numbered strDataParameters(1) is read from the
        ' unit, waiting up to 1000 ms for the reply.
        If strFileVariableValue Is Nothing Then
            m_CommunicationPort.WriteWithESCAPE_CR(instrGetVar(CInt(strDataParameters(1))), , False)
            strFileVariableValue = m_CommunicationPort.ThreadReadUntilCR(1000)
        End If

        ' Only connected units at version 2.4 or later have everything up to and including the
        ' first "=" removed, e.g. "X=ABC" becomes "ABC"; this also applies to a value passed in by
        ' the caller.
        If m_Machine.Connected AndAlso m_Machine.iVersion >= 2.4F Then
            If strFileVariableValue.IndexOf("=") > -1 Then
                strFileVariableValue = strFileVariableValue.Substring(strFileVariableValue.IndexOf("=") + 1)
            End If
        End If

        ' An empty value returns at once, before either spec is parsed.
        If strFileVariableValue = String.Empty Then
            Return String.Empty
        End If

        ' intStart and intEnd are 0-based indexes into the value; a search that finds nothing
        ' leaves them at these starting values.
        Dim strSubstring As String = Nothing
        Dim intStart = 1
        Dim intEnd = 0
        Dim intCount As Integer = 0
        Dim intCharToRemove As Integer

        ' Operator starts: "&" uses the first occurrence of the character, "#" the last
        ' occurrence, "%" the first character that differs from it (skipping leading padding) and
        ' "*" the last character that differs (skipping trailing padding).
        If Not IsNumeric(SubstringParams(0).Substring(0, 1)) Then
            If SubstringParams(0).EndsWith("!") Then
                ' The "!" forms land one place after the found position, e.g. "%48!" on "00123"
                ' finds "1" at index 2 and starts at index 3, giving "23" where "%48" would give
                ' "123".
                intCharToRemove = CInt(SubstringParams(0).Substring(1).Trim(CChar("!")))
                Select Case SubstringParams(0).Substring(0, 1)
                    Case "&"
                        ' If the character is missing, IndexOf gives -1, so the start falls back
                        ' to index 0.
                        intStart = strFileVariableValue.IndexOf(ChrW(intCharToRemove)) + 1
                    Case "#"
                        For intCount = strFileVariableValue.Length - 1 To 0 Step -1
                            If strFileVariableValue.Substring(intCount, 1) = ChrW(intCharToRemove) Then
                                intStart = intCount
                                Exit For
                            End If
                        Next
                        intStart += 1
                    Case "%"
                        For intCount = 0 To strFileVariableValue.Length - 1
                            If strFileVariableValue.Substring(intCount, 1) <> ChrW(intCharToRemove) Then
                                intStart = intCount + 1
                                Exit For
                            Else
                                intStart += 1
                            End If
                        Next
                    Case "*"
                        For intCount = 0 To strFileVariableValue.Length - 1
                            If strFileVariableValue.Substring(intCount, 1) <> ChrW(intCharToRemove) Then
                                intStart = intCount
                            End If
                        Next
                        intStart += 1
                End Select
            Else
                intCharToRemove = CInt(SubstringParams(0).Substring(1))
                Select Case SubstringParams(0).Substring(0, 1)
                    ' "$" does not build a range: the value is split on the character whose code
                    ' is SubstringParams(1) and the field at the given 0-based index is returned,
                    ' e.g. "$2" with "44" on "A,B,C" returns "C". A missing delimiter or an index
                    ' past the last field returns "".
                    Case "$"
                        If strFileVariableValue.IndexOf(Chr(CInt(SubstringParams(1)))) > -1 Then
                            Dim strTemp() As String = strFileVariableValue.Split(Chr(CInt(SubstringParams(1))))
                            If intCharToRemove > strTemp.Length - 1 Then
                                Return ""
                            Else
                                Return strTemp(intCharToRemove)
                            End If
                        Else
                            Return ""
                        End If
                    Case "&"
                        intStart = strFileVariableValue.IndexOf(ChrW(intCharToRemove))
                    Case "#"
                        For intCount = strFileVariableValue.Length - 1 To 0 Step -1
                            If strFileVariableValue.Substring(intCount, 1) = ChrW(intCharToRemove) Then
                                intStart = intCount
                                Exit For
                            End If
                        Next
                    Case "%"
                        For intCount = 0 To strFileVariableValue.Length - 1
                            If strFileVariableValue.Substring(intCount, 1) <> ChrW(intCharToRemove) Then
                                intStart = intCount
                                Exit For
                            End If
                        Next
                    Case "*"
                        For intCount = 0 To strFileVariableValue.Length - 1
                            If strFileVariableValue.Substring(intCount, 1) <> ChrW(intCharToRemove) Then
                                intStart = intCount
                            End If
                        Next
                End Select
            End If
        Else
            ' Numeric start with "!": position n becomes index n, so the character at position n
            ' itself is skipped; 0 means the last index, and n at or beyond the length returns "".
            If SubstringParams(0).EndsWith("!") Then
                intCharToRemove = CInt(SubstringParams(0).Trim(CChar("!")))
                If intCharToRemove = 0 Then
                    intStart = strFileVariableValue.Length - 1
                Else
                    If intCharToRemove >= strFileVariableValue.Length Then
                        strSubstring = ""
                        Return strSubstring
                    End If
                    intStart = intCharToRemove
                End If
            Else
                ' Numeric start without "!": position n becomes index n-1; 0 means the length
                ' (just past the end), and n beyond the length returns "".
                intCharToRemove = CInt(SubstringParams(0))
                If intCharToRemove = 0 Then
                    intStart = strFileVariableValue.Length
                Else
                    If intCharToRemove > strFileVariableValue.Length Then
                        strSubstring = ""
                        Return strSubstring
                    End If
                    intStart = intCharToRemove - 1
                End If
            End If
        End If

        ' End operators mirror the start ones, but here the "!" forms stop before the found
        ' character and the plain forms include it, e.g. "&44" ends just after the first comma
        ' while "&44!" ends just before it.
        If Not IsNumeric(SubstringParams(1).Substring(0, 1)) Then
            If SubstringParams(1).EndsWith("!") Then
                intCharToRemove = CInt(SubstringParams(1).Substring(1).Trim(CChar("!")))
                Select Case SubstringParams(1).Substring(0, 1)
                    Case "&"
                        intEnd = strFileVariableValue.IndexOf(ChrW(intCharToRemove))
                    Case "#"
                        For intCount = strFileVariableValue.Length - 1 To 0 Step -1
                            If strFileVariableValue.Substring(intCount, 1) = ChrW(intCharToRemove) Then
                                intEnd = intCount
                                Exit For
                            End If
                        Next
                    Case "%"
                        For intCount = 0 To strFileVariableValue.Length - 1
                            If strFileVariableValue.Substring(intCount, 1) <> ChrW(intCharToRemove) Then
                                intEnd = intCount
                                Exit For
                            End If
                        Next
                    Case "*"
                        For intCount = 0 To strFileVariableValue.Length - 1
                            If strFileVariableValue.Substring(intCount, 1) <> ChrW(intCharToRemove) Then
                                intEnd = intCount
                            End If
                        Next
                End Select
            Else
                intCharToRemove = CInt(SubstringParams(1).Substring(1))
                Select Case SubstringParams(1).Substring(0, 1)
                    Case "&"
                        intEnd = strFileVariableValue.IndexOf(ChrW(intCharToRemove)) + 1
                    Case "#"
                        For intCount = strFileVariableValue.Length - 1 To 0 Step -1
                            If strFileVariableValue.Substring(intCount, 1) = ChrW(intCharToRemove) Then
                                intEnd = intCount
                                Exit For
                            End If
                        Next
                        intEnd += 1
                    Case "%"
                        For intCount = 0 To strFileVariableValue.Length - 1
                            If strFileVariableValue.Substring(intCount, 1) <> ChrW(intCharToRemove) Then
                                intEnd = intCount + 1
                                Exit For
                            End If
                        Next
                    Case "*"
                        For intCount = 0 To strFileVariableValue.Length - 1
                            If strFileVariableValue.Substring(intCount, 1) <> ChrW(intCharToRemove) Then
                                intEnd = intCount + 1
                            End If
                        Next
                End Select
            End If
        Else
            ' Numeric end with "!": 0 or a position at or past the length clamps to the last
            ' index; otherwise the end is index n-1, exclusive. When that lies before the start,
            ' both bounds shift so the reversed copy also excludes the two boundary characters,
            ' e.g. "5!","2!" on "ABCDEF" gives "DC".
            If SubstringParams(1).EndsWith("!") Then
                intCharToRemove = CInt(SubstringParams(1).Trim(CChar("!")))
                If intCharToRemove = 0 Then
                    intEnd = strFileVariableValue.Length - 1
                ElseIf intCharToRemove >= strFileVariableValue.Length Then
                    intEnd = strFileVariableValue.Length - 1
                Else
                    intEnd = intCharToRemove - 1
                    If intEnd < intStart Then
                        intEnd += 1
                        intStart -= 1
                    End If
                End If
            Else
                ' Numeric end without "!": 0 or an oversize position clamps to the length. When
                ' the end lies before the start, intEnd drops by one and intStart rises by one so
                ' the reverse loop covers positions n..start inclusive, e.g. "4","2" makes
                ' intStart 4 and intEnd 1.
                intCharToRemove = CInt(SubstringParams(1))
                If intCharToRemove = 0 Then
                    intEnd = strFileVariableValue.Length
                ElseIf intCharToRemove > strFileVariableValue.Length Then
                    intEnd = strFileVariableValue.Length
                Else
                    intEnd = intCharToRemove
                    If intEnd < intStart Then
                        intEnd -= 1
                        intStart += 1
                    End If
                End If
            End If
        End If
        ' Forward slices take intEnd - intStart characters from intStart; when intEnd equals the
        ' length this is simply the rest of the string.
        If intStart <= intEnd Then
            If intEnd = strFileVariableValue.Length Then
                strSubstring = strFileVariableValue.Substring(intStart)
            Else
                strSubstring = strFileVariableValue.Substring(intStart)
                strSubstring = strSubstring.Substring(0, intEnd - intStart)
            End If
        Else
            ' Reversed slices are built one character at a time from index intStart-1 down to
            ' intEnd, so the result reads backwards.
            For int As Integer = intStart - 1 To intEnd Step -1
                strSubstring &= strFileVariableValue.Substring(int, 1)
            Next
        End If
        Return strSubstring
    End Function


#Region "Delete"
    Public Overrides Sub Delete(ByVal strNumber As String, ByVal byteType As Byte)
        ' The command is sent without reading any reply.
        m_CommunicationPort.WriteWithESCAPE_CR(instrDel(strNumber, byteType), , False)
    End Sub
    Public Overrides Function instrDel(strNumber As String, ByRef byteType As Byte) As String
        ' The name is wrapped in double quotes, e.g. "12" becomes RM "12".
        Return "RM " & Chr(34) & strNumber & Chr(34)
    End Function
#End Region

#Region "Inputs/Outputs"

    Public Overrides Sub GetInputsValues(ByRef strInputsValues() As String)
        m_CommunicationPort.WriteWithESCAPE_CR("gi i", , False)
        ' The reply has "I" characters trimmed from both ends and is split on commas.
        Dim strI() As String = m_CommunicationPort.ThreadReadUntilCR(3000).Trim(CChar("I")).Split(CChar(","))
        ' The loop stops one short of the upper bound, so the last comma-separated field is never
        ' copied; a reply with no comma leaves the caller's array unchanged.
        For intCount As Integer = 0 To strI.GetUpperBound(0) - 1
            ' ReDim Preserve grows the caller's array by one slot per field, keeping the values
            ' already stored.
            ReDim Preserve strInputsValues(intCount)
            ' Each field keeps only the text after its first "."; a field without a dot is kept
            ' whole, since IndexOf gives -1 and the substring starts at 0.
            strInputsValues(intCount) = strI(intCount).Substring(strI(intCount).IndexOf(".") + 1)
        Next
    End Sub


    Public Overrides Sub GetOutputsValues(ByRef strOutputsValues() As String)
        m_CommunicationPort.WriteWithESCAPE_CR("gi o", , False)
        ' Same parsing as GetInputsValues, with "O" characters trimmed instead of "I".
        Dim strO() As String = m_CommunicationPort.ThreadReadUntilCR(3000).Trim(CChar("O")).Split(CChar(","))
        For intCount As Integer = 0 To strO.GetUpperBound(0) - 1
            ReDim Preserve strOutputsValues(intCount)
            strOutputsValues(intCount) = strO(intCount).Substring(strO(intCount).IndexOf(".") + 1)
        Next
    End Sub

    Public Overrides Sub SetOutputs(ByVal strOutputs As String)
        m_CommunicationPort.WriteWithESCAPE_CR(instrSetOutputs() & " " & strOutputs, , False)
        ' The reply is read and discarded, so it is not left waiting for the next read on the
        ' port.
        m_CommunicationPort.ThreadReadUntilCR(3000)
    End Sub
    Public Overrides Function instrSetOutputs() As String
        Return "so"
    End Function
#End Region

#Region "Options"
    Public Overrides Sub GetAvailableCUOptions()
        ' Every flag is cleared first, so units whose version is not queried below end up with no
        ' options enabled.
        m_Machine.AvailableOptions.Add = False
        m_Machine.AvailableOptions.CommandInstruction = False
        m_Machine.AvailableOptions.CsvFile = False
        m_Machine.AvailableOptions.Datamatrix = False
        m_Machine.AvailableOptions.EncryptedInstruction = False
        m_Machine.AvailableOptions.Ethernet = False
        m_Machine.AvailableOptions.FTP = False
        m_Machine.AvailableOptions.GridMatrix = False
        m_Machine.AvailableOptions.IfFunction = False
        m_Machine.AvailableOptions.IO = False
        m_Machine.AvailableOptions.QRCode = False
        m_Machine.AvailableOptions.SpiralDMX = False
        m_Machine.AvailableOptions.UID = False
        m_Machine.AvailableOptions.VarOut = False
        m_Machine.AvailableOptions.VarBranch = False
        m_Machine.AvailableOptions.VarCounter = False
        m_Machine.AvailableOptions.VarRENRENIA = False
        m_Machine.AvailableOptions.WriteLine = False
        m_Machine.AvailableOptions.ZAxisOverride = False
        ' Only versions from 0.91 up to but not including 1, or 3.07 and later, are asked for
        ' their option list.
        If (m_Machine.iVersion >= 0.91F AndAlso m_Machine.iVersion < 1) OrElse m_Machine.iVersion >= 3.07F Then
            m_CommunicationPort.WriteWithESCAPE_CR(instrCUOptions(), , False)
            ' USB connections wait an extra 100 ms before the reply is read.
            If m_CommunicationPort.CommunicationType = CommType.USB Then
                Threading.Thread.Sleep(100)
            End If
            m_CommunicationPort.ThreadReadUntilCR(3000)
            ' The option names are taken from UC5GAnswer after the read, not from the string
            ' ThreadReadUntilCR returns.
            Dim strArray() As String = m_CommunicationPort.UC5GAnswer
            Try
                For intCount As Integer = 0 To strArray.GetUpperBound(0)
                    ' Line feed, carriage return and ">" are trimmed in that order before an
                    ' exact, case-sensitive match; names not listed below are ignored.
                    Dim strOption As String = strArray(intCount).Trim(Chr(10)).Trim(Chr(13)).Trim(CChar(">"))
                    Select Case strOption
                        Case "COMMAND INSTRUCTION"
                            m_Machine.AvailableOptions.CommandInstruction = True
                        Case "CSV FILE"
                            m_Machine.AvailableOptions.CsvFile = True
                        Case "DATAMATRIX"
                            m_Machine.AvailableOptions.Datamatrix = True
                        Case "ENCRYPTED INSTRUCTION"
                            m_Machine.AvailableOptions.EncryptedInstruction = True
                        Case "ETHERNET"
                            m_Machine.AvailableOptions.Ethernet = True
                        Case "FTP"
                            m_Machine.AvailableOptions.FTP = True
                        Case "GRID MATRIX"
                            m_Machine.AvailableOptions.GridMatrix = True
                        Case "IF"
                            m_Machine.AvailableOptions.IfFunction = True
                        Case "IO"
                            m_Machine.AvailableOptions.IO = True
                        Case "QR CODE"
                            m_Machine.AvailableOptions.QRCode = True
                        Case "U_ID"
                            m_Machine.AvailableOptions.UID = True
                        Case "VAR BRANCH"
                            m_Machine.AvailableOptions.VarBranch = True
                        Case "VAR OUT"
                            m_Machine.AvailableOptions.VarOut = True
                        Case "VAR RENRENIA"
                            m_Machine.AvailableOptions.VarRENRENIA = True
                        Case "WRITE LINE"
                            m_Machine.AvailableOptions.WriteLine = True
                        Case "ADD"
                            m_Machine.AvailableOptions.Add = True
                        Case "VAR COUNTER"
                            m_Machine.AvailableOptions.VarCounter = True
                        Case "SPIRAL"
                            m_Machine.AvailableOptions.SpiralDMX = True
                        Case "Z AXIS OVERRIDE"
                            m_Machine.AvailableOptions.ZAxisOverride = True
                    End Select
                Next
            Catch ex As Exception
                ' Flags set before an exception stay set; the error is only shown to the user.
                MsgBox("Error while getting UC's available options : " & ex.ToString)
            End Try
        End If
    End Sub
    Public Overrides Function instrCUOptions() As String
        Return "op"
    End Function
#End Region


    Public Overrides Function ConnectionIsMaster() As Boolean
        m_CommunicationPort.WriteWithESCAPE_CR("GP MASTER", , False)
        ' Waits up to 500 ms for the reply.
        Dim strAnswer As String = m_CommunicationPort.ThreadReadUntilCR(500)
        If strAnswer.ToUpper.StartsWith("GP") Then
            ' True only when the text after the first ":" is exactly "1" in double quotes, e.g. a
            ' reply of GP MASTER:"1".
            Return strAnswer.Substring(strAnswer.IndexOf(":") + 1) = Chr(34) & "1" & Chr(34)
        Else
            ' A reply not starting with "GP" (any case) returns False; only bUC8 or bUC500Legacy
            ' machines also show a warning titled with the machine's Serie.
            If m_Machine.bUC8 OrElse m_Machine.bUC500Legacy Then
                MsgBox("Machine is not in independent mode", MsgBoxStyle.Exclamation, m_Machine.Serie)
            End If
            Return False
        End If
    End Function
End Class
