' Turns one RENRENIA function and the DataRow describing a block into a single line of text,
' written in the instance's current mode (m_Mode). Human-readable lines get a small indent and the
' long function name; compact lines get the short name. The function's RENRENIA table entry
' supplies an ordered list of parameter column names and a header template, and each parameter's
' column value is normalised or converted and substituted for its placeholder in that template.
' Enumerated values are accepted in either the compact or the human-readable spelling and
' re-emitted in the current mode, so rows stored in one mode translate to the other. Machine
' settings in m_Machine drive inch conversion and an extra PAUSE field, and READVARPC parameters
' are also recorded into the class's shared strVarInPc arrays as a side effect.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.DateTime
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports System.Drawing.Brushes
Imports System.Drawing.Drawing2D
Imports System.Drawing.Font
Imports System.Drawing.FontFamily
Imports System.Drawing.Imaging
Imports System.Environment
Imports System.Runtime.InteropServices
Imports Communication
Imports CommonStructure
Imports Database
Imports ValsaRia
Imports NorteDor
Imports TFLogo


Partial Public MustInherit Class UnitController

#Region "Construct RENRENIA Function"
    ''' <summary>
    ''' Returns the indent plus function name followed by the filled-in template. If a TEXT
    ''' parameter renders to a FunctionNotAvailable marker, it returns an error line instead.
    ''' bInterpretExternalData goes to every DataCollectionToString call. bSave is passed for TEXT
    ''' and for composed coordinate and angle expressions, but is forced to False for the file and
    ''' variable text parameters.
    ''' </summary>
    Public Overridable Function ConstructRENRENIAFunctions(ByVal RENRENIAFunction As RENRENIAFunctions, ByVal dtrBlock As DataRow, Optional ByVal bInterpretExternalData As Boolean = False, Optional ByVal bSave As Boolean = False) As String

        Dim strRENRENIAParameterValue As String
        Dim strRENRENIAParametersReplacedInHeader As String
        ' Starts empty so that functions not matched by the indent cases below get no leading
        ' spaces.
        Dim strRENRENIAText As String = ""
        Dim strReturnedText As String
        Dim j As Integer


        ' Check if the Function has Parameters or Not
        If RENRENIA(RENRENIAFunction).RENRENIAParameters Is Nothing Then

            ' The RENRENIA Function does not have Parameters
            If m_Mode = RENRENIAWritingMode.HumanReadable Then

                ' Indent depth for parameterless functions in human-readable mode: one space for
                ' EndBlock and BeginFooter, two for the listed functions, none for the rest.
                Select Case RENRENIAFunction
                    Case RENRENIAFunctions.EndBlock, RENRENIAFunctions.BeginFooter
                        strRENRENIAText = " "
                    ' The numeric cases are compared against the underlying values of
                    ' RENRENIAFunctions, so renumbering that enum changes which functions are
                    ' indented.
                    Case 10 To 17, 19, 31, 32, RENRENIAFunctions.OriginDmc, RENRENIAFunctions.OriginDmcAfter, RENRENIAFunctions.DmcParam
                        strRENRENIAText = "  "
                End Select
                strRENRENIAText = strRENRENIAText & RENRENIA(RENRENIAFunction).RENRENIALongFunctionName
            Else
                ' Compact mode never indents and uses the short name.
                strRENRENIAText = RENRENIA(RENRENIAFunction).RENRENIAShortFunctionName
            End If

            ' The RENRENIA Function has no Parameters
            strRENRENIAParametersReplacedInHeader = RENRENIA(RENRENIAFunction).RENRENIAParametersReplace

        Else

            ' Template holding one (?<NAME>) placeholder per parameter; the loop below fills them
            ' in one parameter at a time.
            strRENRENIAParametersReplacedInHeader = RENRENIA(RENRENIAFunction).RENRENIAParametersReplace
            If m_Mode = RENRENIAWritingMode.HumanReadable Then
                ' With parameters the default is a two-space indent, and EndMain is the only
                ' function left flush because its case assigns nothing.
                Select Case RENRENIAFunction
                    Case RENRENIAFunctions.EndMain
                    Case RENRENIAFunctions.EndBlock, RENRENIAFunctions.BeginFooter
                        strRENRENIAText = " "
                    Case Else
                        strRENRENIAText = "  "
                End Select
                strRENRENIAText = strRENRENIAText & RENRENIA(RENRENIAFunction).RENRENIALongFunctionName

            Else
                strRENRENIAText = RENRENIA(RENRENIAFunction).RENRENIAShortFunctionName

            End If
            ' Parameters are handled in the order of the table's array, and each name is both the
            ' DataRow column to read and the placeholder to fill.
            For j = 0 To RENRENIA(RENRENIAFunction).RENRENIAParameters.GetUpperBound(0)
                ' Put the parameters of the line
                strRENRENIAParameterValue = ""
                ' A DBNull column yields an empty value. Otherwise the column must already hold a
                ' String, because DirectCast does not convert other types.
                If IsDBNull(dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j))) = False Then
                    strRENRENIAParameterValue = DirectCast(dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j)), String)
                End If
                Select Case RENRENIA(RENRENIAFunction).RENRENIAParameters(j)
                    Case "STRENGTH"
                        strReturnedText = dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j))
                    Case "TEXT"
                        ' TEXT is stored as a serialised data collection; it is parsed and
                        ' rendered, so variable or external-data parts are expanded according to
                        ' the flags.
                        strReturnedText = DataCollectionToString(MethodsProvider.GetDataCollectionFromString(dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j)).ToString, False), bInterpretExternalData, bSave)
                        ' An empty rendering becomes a pair of double quotes, so the slot still
                        ' carries an explicit empty string.
                        If strReturnedText = "" Then
                            strReturnedText = Convert.ToChar(34) & Convert.ToChar(34)
                        End If
                        ' A FunctionNotAvailable marker abandons the whole line. The error string
                        ' keeps everything after the first colon of the rendered text, e.g.
                        ' "FunctionNotAvailable:ABC" gives "!T500WFunctionUnavailable:ABC".
                        Dim intStartIndex As Integer = strReturnedText.IndexOf("FunctionNotAvailable")
                        If intStartIndex <> -1 Then
                            intStartIndex = strReturnedText.IndexOf(":")
                            Return ("!T500WFunctionUnavailable:" & strReturnedText.Substring(intStartIndex + 1))
                        End If
                    Case "FONT"
                        ' For logo figures the FONT slot carries the LOGO column as an integer,
                        ' with "0" whenever that column is not numeric.
                        If dtrBlock("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) AndAlso dtrBlock("FIGURETYPE") = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                            If IsNumeric(dtrBlock("LOGO")) Then
                                strReturnedText = CInt(dtrBlock("LOGO"))
                            Else
                                strReturnedText = "0"

                            End If
                        Else
                            ' For every other block the FONT column is emitted as an integer
                            ' through CInt.
                            strReturnedText = CInt(dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j)))
                        End If
                    Case "BLOCKTYPE"
                        ' Each enumerated parameter is matched in both spellings and re-emitted in
                        ' m_Mode's spelling. For example, a LINEAR value stored compactly comes
                        ' out human-readable when m_Mode is HumanReadable.
                        If strRENRENIAParameterValue = BLOCKTYPE.LINEAR(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = BLOCKTYPE.LINEAR(m_Mode)
                        ElseIf strRENRENIAParameterValue = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = BLOCKTYPE.CIRCULAR(m_Mode)
                        ElseIf strRENRENIAParameterValue = BLOCKTYPE.FIGURE(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then
                            ' For figures the emitted value is the figure type rather than the
                            ' block type, matched against the literal names LOGO, CIRCLE and LINE.
                            Select Case dtrBlock("FIGURETYPE")
                                Case "LOGO" : strReturnedText = FIGURETYPE.LOGO(m_Mode)
                                Case "CIRCLE" : strReturnedText = FIGURETYPE.CIRCLE(m_Mode)
                                Case "LINE" : strReturnedText = FIGURETYPE.LINE(m_Mode)
                            End Select
                        ElseIf strRENRENIAParameterValue = BLOCKTYPE.CODE2D(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                            ' 2D code blocks likewise emit the code type, but CODETYPE is matched
                            ' only in its human-readable spelling.
                            Select Case dtrBlock("CODETYPE")
                                Case CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable) : strReturnedText = CODETYPE.DATAMATRIX(m_Mode)
                                Case CODETYPE.QRCODE(RENRENIAWritingMode.HumanReadable) : strReturnedText = CODETYPE.QRCODE(m_Mode)
                                Case CODETYPE.MQRCODE(RENRENIAWritingMode.HumanReadable) : strReturnedText = CODETYPE.MQRCODE(m_Mode)
                                Case CODETYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable) : strReturnedText = CODETYPE.GRIDMATRIX(m_Mode)
                                Case CODETYPE.IQRCODE(RENRENIAWritingMode.HumanReadable) : strReturnedText = CODETYPE.IQRCODE(m_Mode)
                            End Select
                        ElseIf strRENRENIAParameterValue = BLOCKTYPE.FX(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable) Then
                            ' The FX spelling is written out directly here: F in compact mode,
                            ' FUNCTION otherwise.
                            If m_Mode = RENRENIAWritingMode.Compact Then
                                strReturnedText = "F"
                            Else
                                strReturnedText = "FUNCTION"
                            End If
                        ElseIf strRENRENIAParameterValue = BLOCKTYPE.DMC(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = BLOCKTYPE.DMC(m_Mode)

                        ElseIf strRENRENIAParameterValue = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = BLOCKTYPE.ZAXIS(m_Mode)

                        End If
                    ' JUSTIFICATION and the enumerated parameters after it follow the same rule:
                    ' accept either spelling and emit the m_Mode one.
                    Case "JUSTIFICATION"
                        If strRENRENIAParameterValue = Justification.LEFT(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = Justification.LEFT(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = Justification.LEFT(m_Mode)
                        ElseIf strRENRENIAParameterValue = Justification.CENTER(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = Justification.CENTER(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = Justification.CENTER(m_Mode)
                        ElseIf strRENRENIAParameterValue = Justification.RIGHT(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = Justification.RIGHT(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = Justification.RIGHT(m_Mode)
                        End If
                    Case "EFFECT"
                        If strRENRENIAParameterValue = Effect.INVERTED(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = Effect.INVERTED(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = Effect.INVERTED(m_Mode)
                        ElseIf strRENRENIAParameterValue = Effect.MIRRORED(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = Effect.MIRRORED(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = Effect.MIRRORED(m_Mode)
                        ElseIf strRENRENIAParameterValue = Effect.NORMAL(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = Effect.NORMAL(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = Effect.NORMAL(m_Mode)
                        ElseIf strRENRENIAParameterValue = Effect.REFLECTED(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = Effect.REFLECTED(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = Effect.REFLECTED(m_Mode)
                        End If
                    Case "CONSTANTSTEP"
                        If strRENRENIAParameterValue = ConstantStep.YES(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = ConstantStep.YES(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = ConstantStep.YES(m_Mode)
                        ElseIf strRENRENIAParameterValue = ConstantStep.NO(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = ConstantStep.NO(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = ConstantStep.NO(m_Mode)
                        End If
                    Case "TEXTPOSITIONONCIRCLE"
                        If strRENRENIAParameterValue = TextPositionOnCircle.INSIDE(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = TextPositionOnCircle.INSIDE(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = TextPositionOnCircle.INSIDE(m_Mode)
                        ElseIf strRENRENIAParameterValue = TextPositionOnCircle.OUTSIDE(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = TextPositionOnCircle.OUTSIDE(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = TextPositionOnCircle.OUTSIDE(m_Mode)
                        End If

                    Case "MARKINGSENSE"
                        If strRENRENIAParameterValue = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = Trigo.CLOCKWISE(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = Trigo.CLOCKWISE(m_Mode)
                        ElseIf strRENRENIAParameterValue = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = Trigo.COUNTERCLOCKWISE(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = Trigo.COUNTERCLOCKWISE(m_Mode)
                        End If
                    Case "PAUSE"
                        If strRENRENIAParameterValue = PAUSE.CONTINUE(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = PAUSE.CONTINUE(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = PAUSE.CONTINUE(m_Mode)
                        ElseIf strRENRENIAParameterValue = PAUSE.PAUSE(RENRENIAWritingMode.Compact) OrElse strRENRENIAParameterValue = PAUSE.PAUSE(RENRENIAWritingMode.HumanReadable) Then
                            strReturnedText = PAUSE.PAUSE(m_Mode)
                        End If
                        ' On machines with bUC8 set, the pause value is followed by a comma and
                        ' the row's IMPACTSDOT column, e.g. a pause value plus ",3".
                        If m_Machine.bUC8 Then
                            strReturnedText = strReturnedText & "," & dtrBlock.Item("IMPACTSDOT").ToString()
                        End If
                    Case "X",
                         "Y",
                         "DIAMETER",
                         "DMCDIAMETER",
                         "DMCRADIUS",
                         "HEIGHT",
                         "RADIUS",
                         "Z",
                         "XRADIUS",
                         "YRADIUS",
                         "ZMOVE"

                        ' X, Y and ZMOVE may hold an interpreted expression. When their
                        ' INTERPRETED flag is "YES", the matching COMPOSED column is rendered
                        ' instead of the plain value.
                        If (RENRENIA(RENRENIAFunction).RENRENIAParameters(j) = "X") AndAlso (dtrBlock("XINTERPRETED") = "YES") Then
                            strReturnedText = DataCollectionToString(MethodsProvider.GetDataCollectionFromString(dtrBlock("XCOMPOSED"), False), bInterpretExternalData, bSave)
                        ElseIf (RENRENIA(RENRENIAFunction).RENRENIAParameters(j) = "Y") AndAlso (dtrBlock("YINTERPRETED") = "YES") Then
                            strReturnedText = DataCollectionToString(MethodsProvider.GetDataCollectionFromString(dtrBlock("YCOMPOSED"), False), bInterpretExternalData, bSave)
                        ElseIf (RENRENIA(RENRENIAFunction).RENRENIAParameters(j) = "ZMOVE") AndAlso (dtrBlock("ZMOVEINTERPRETED") = "YES") Then
                            strReturnedText = DataCollectionToString(MethodsProvider.GetDataCollectionFromString(dtrBlock("ZMOVECOMPOSED"), False), bInterpretExternalData, bSave)
                        Else
                            ' In inch mode the value is scaled by 25.4 (inch to millimetre) and
                            ' rounded to three decimals, e.g. 0.12345 gives 3.13563, emitted as
                            ' 3.136. An empty or non-numeric value makes CDbl throw.
                            If m_Machine.Units = "inch" Then
                                strReturnedText = Math.Round(CDbl(strRENRENIAParameterValue) * 25.4, 3)
                            Else
                                strReturnedText = strRENRENIAParameterValue
                            End If
                        End If
                    Case "ANGLE"
                        ' Angles can also be interpreted expressions, but a plain angle is emitted
                        ' unchanged, with no unit conversion.
                        If dtrBlock("ANGLEINTERPRETED") = "YES" Then
                            strReturnedText = DataCollectionToString(MethodsProvider.GetDataCollectionFromString(dtrBlock("ANGLECOMPOSED"), False), bInterpretExternalData, bSave)
                        Else
                            strReturnedText = dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j))
                        End If
                    Case "DMCANGLE"
                        ' DMCANGLE follows the same interpreted-or-raw choice as ANGLE, using its
                        ' own flag and composed column.
                        If dtrBlock("DMCANGLEINTERPRETED") = "YES" Then
                            strReturnedText = DataCollectionToString(MethodsProvider.GetDataCollectionFromString(dtrBlock("DMCANGLECOMPOSED"), False), bInterpretExternalData, bSave)
                        Else
                            strReturnedText = dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j))
                        End If
                    Case "CELLSIZE", "GMCELLSIZE"
                        ' Cell sizes are first rounded to two decimals and then converted, e.g.
                        ' 0.0537 becomes 0.05 and, in inch mode, 1.27.
                        strRENRENIAParameterValue = Math.Round(CDbl(strRENRENIAParameterValue), 2)

                        If m_Machine.Units = "inch" Then
                            strReturnedText = Math.Round(CDbl(strRENRENIAParameterValue) * 25.4, 3)
                        Else
                            strReturnedText = strRENRENIAParameterValue
                        End If
                    Case "LINES"
                        If m_Machine.Units = "inch" Then
                            Dim i As Integer
                            Dim strLines As String()
                            ' LINES is a comma-separated list. In inch mode each entry is scaled
                            ' by 25.4 without rounding, e.g. "1,2" becomes "25.4,50.8".
                            strLines = strRENRENIAParameterValue.Split(",")
                            Dim ubound As Integer = strLines.GetUpperBound(0)
                            strReturnedText = ""
                            For i = 0 To ubound
                                strReturnedText = strReturnedText & CDbl(strLines(i)) * 25.4 & ","
                            Next

                            ' Drops the trailing comma left by the loop.
                            strReturnedText = strReturnedText.Remove(strReturnedText.Length - 1, 1)
                        Else
                            strReturnedText = strRENRENIAParameterValue
                        End If
                    Case "READVARPC"

                        ' The column is expected to hold at least three comma-separated fields:
                        ' variable number, batch and a quoted comment.
                        Dim str As String = dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j))
                        Dim strArrayVarInPc() As String = str.Split(",")

                        ' For the MELLARO spec, a batch of "0" is replaced with one more than the
                        ' external database row count. With 10 rows, for example, the batch
                        ' becomes 11.
                        If m_ApplicationParameters.SpecName = "MELLARO" Then
                            If strArrayVarInPc(1) = "0" Then
                                strArrayVarInPc(1) = iExternalDatabaseNumberOfRows + 1

                            End If
                        End If
                        ' The three parallel arrays always keep a free slot at the end. This entry
                        ' is written into that slot, which requires each array to have at least
                        ' one element before the first call.
                        strVarInPcVariableNumber(strVarInPcVariableNumber.Length - 1) = strArrayVarInPc(0)
                        strVarInPcBatch(strVarInPcBatch.Length - 1) = strArrayVarInPc(1)
                        strVarinPcComments(strVarinPcComments.Length - 1) = strArrayVarInPc(2).Trim(Chr(34))

                        ' The emitted text is the unmodified column value, so the MELLARO batch
                        ' substitution only affects the recorded arrays, not the output line.
                        strReturnedText = dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j))

                        ' ReDim Preserve with the old Length as upper bound grows each array by
                        ' one element, giving the next READVARPC call its free last slot and
                        ' keeping the lengths equal.
                        ReDim Preserve strVarInPcVariableNumber(strVarInPcVariableNumber.Length)
                        ReDim Preserve strVarInPcBatch(strVarInPcBatch.Length)
                        ReDim Preserve strVarinPcComments(strVarinPcComments.Length)

                    Case "WRITELINEFILENAME",
                      "WRITELINETEXT",
                      "IFFUNCTIONTEXT1",
                      "IFFUNCTIONTEXT2",
                      "VARSETVALUE",
                      "DIALOGYESNOQUESTiON",
                      "CSVTABLEFILENAME",
                      "CSVTABLETXTAPPEND",
                      "ADDPARAMETERA",
                      "ADDPARAMETERB",
                      "VARTMLFILENAME",
                      "VARTMLTEXT0",
                      "VARTMLTEXT1",
                      "VARTMLTEXT2",
                      "VARTMLTEXT3",
                      "VARTMLTEXT4",
                      "FTPGETFILEFILENAME",
                      "VARCOUNTERTEXT"
                        ' File and variable text parameters are rendered like TEXT but always with
                        ' bSave False. An empty result again becomes a pair of double quotes.
                        strReturnedText = DataCollectionToString(MethodsProvider.GetDataCollectionFromString(dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j)), False), bInterpretExternalData, False)
                        If strReturnedText = "" Then
                            strReturnedText = Convert.ToChar(34) & Convert.ToChar(34)
                        End If
                    Case "FTPGETFILETYPE"
                        ' The FTP file type, like any unlisted parameter, is emitted as the raw
                        ' column value.
                        strReturnedText = dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j))
                    Case Else
                        strReturnedText = dtrBlock(RENRENIA(RENRENIAFunction).RENRENIAParameters(j))

                End Select

                ' Plain string replacement of every occurrence of this parameter's placeholder.
                ' Later parameters are replaced in text that already contains earlier values.
                strRENRENIAParametersReplacedInHeader = strRENRENIAParametersReplacedInHeader.Replace("(?<" & RENRENIA(RENRENIAFunction).RENRENIAParameters(j) & ">)", strReturnedText)
            Next
        End If
        ' For parameterless functions the template is appended exactly as stored in the table.
        Return strRENRENIAText & strRENRENIAParametersReplacedInHeader

    End Function

#End Region

End Class
