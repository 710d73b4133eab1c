' Builds the marking program text for one file from a file row, a block table, counters and file
' variables. Each generated line is appended into a fixed buffer through GetLinesOfTextFileFormat,
' while the shared iLinesCount field tracks the last filled slot. The text follows a fixed order:
' a header with origins and parameters, file variables and counters, the end of the header, then a
' main section with one begin/end group per block, then a footer of after-origins. The lines for
' each block are chosen from its BLOCKTYPE and subtype columns, and ConstructRENRENIAFunctions
' renders every section. With a target path the text is written to disk and only the lines
' carrying the unavailable-function marker are returned; without one the whole buffer comes back.
Imports System.Text
Imports TorroZa
Imports CommonStructure
Imports NorteDor

Partial Public Class ControlUnitConfigurator
    Inherits Uc

#Region "Data"

#Region "Class Methods"
    ''' <summary>
    ''' Overrides the base Uc conversion. dtrFile supplies the file-level columns such as Image and
    ''' DatabaseProfile, and tbBlock supplies one row per block. bSave and bInterpretExternalData
    ''' reach only the MarkString section. iBlockNumber is a zero-based block index that matters
    ''' only in the block simulation modes.
    ''' </summary>
    Public Overrides Function ConvertToTextFileFormat(ByVal dtrFile As DataRow, ByVal tbBlock As DataTable, ByVal tbFileCounters As DataTable, _
                                                   ByVal tbFileVariables As DataTable, ByVal strFilePath As String, ByVal bSave As Boolean, Optional ByVal bInterpretExternalData As Boolean = False, _
                                                   Optional ByVal iBlockNumber As Integer = -1) As String()

        Dim iBlockCount As Integer
        ' The buffer has 5001 slots (indices 0 to 5000), but only the slots up to iLinesCount are
        ' filled, so a caller of the in-memory result needs iLinesCount to know where the text
        ' ends.
        Dim strTextFile(5000) As String
        Dim strLine As String
        Dim strBlockType As String
        Dim strWriteLine As String
        Dim strCodeType As String
        Dim strFigureType As String
        Dim strFunctionType As String
        Dim bInsertBlock As Boolean
        Dim bAddColumnNumber As Boolean
        Dim bTypeCompatible As Boolean
        Dim bUsesContourAndOrSpiral As Boolean

        ' Resets the shared line counter before any line is added. The write loop at the end runs
        ' from 0 to iLinesCount, so a count left over from an earlier conversion would otherwise
        ' make it write old slots.
        iLinesCount = -1

        ' Clears the state that block sections collect, so values gathered during a previous
        ' conversion do not carry into this one; each array restarts with a single empty slot.
        strVarInPcVariableNumber = New String(0) {}
        strVarInPcBatch = New String(0) {}
        strVarinPcComments = New String(0) {}
        bFusionModeUsedInMarkingFile = False
        ' The first entry uses the overload that takes a number and the file row rather than a
        ' finished line.
        GetLinesOfTextFileFormat(strTextFile, 1, dtrFile)

        ' The image line joins the image reference, position, size and opacity columns with Chr(1)
        ' separators, in this fixed order. It is written only when the Image column is not empty.
        If dtrFile("Image") <> "" Then
            GetLinesOfTextFileFormat(strTextFile, "!T500WImage:" & dtrFile("Image") & Chr(1) & dtrFile("imgX") & Chr(1) & dtrFile("imgY") & Chr(1) & dtrFile("imgWidth") & Chr(1) & dtrFile("imgHeight") & Chr(1) & dtrFile("imgOpacity"), 0)
        End If

        ' Emitted only when the DatabaseProfile column is not empty.
        If dtrFile("DatabaseProfile") <> "" Then
            GetLinesOfTextFileFormat(strTextFile, "!T500WDatabaseProfile:" & dtrFile("DatabaseProfile"), 0)
        End If

        ' The header order is fixed: begin marker, file speed, head, Z and DMC origins, then DMC
        ' and Z parameters. Every file-level line passes 0 as the block number.
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.BeginHeader, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.Speed, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.OriginHead, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.OriginZ, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.OriginDmc, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.DmcParam, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.ZParam, dtrFile, False, False), 0)

        ' Writes one line per file variable whose value column (1) is not empty; rows with an
        ' empty value are skipped entirely. The slot digit is the third character of column 0, so
        ' column 0 needs at least three characters. For example, a name whose third character is 4
        ' with value ABC gives FV(4,"ABC"), or the indented FILEVAR form in human-readable mode.
        If tbFileVariables.Rows.Count > 0 Then
            For iBlockCount = 0 To tbFileVariables.Rows.Count - 1
                If CStr(tbFileVariables.Rows(iBlockCount)(1)) <> "" Then
                    If m_Mode = RENRENIAWritingMode.HumanReadable Then
                        ' The doubled quotes inside the literal place the value between double
                        ' quotes in the output.
                        strWriteLine = "  FILEVAR(" + CStr(tbFileVariables.Rows(iBlockCount)(0)).Substring(2, 1) + ",""" + CStr(tbFileVariables.Rows(iBlockCount)(1)) + """)"
                    Else
                        strWriteLine = "FV(" + CStr(tbFileVariables.Rows(iBlockCount)(0)).Substring(2, 1) + ",""" + CStr(tbFileVariables.Rows(iBlockCount)(1)) + """)"
                    End If
                    GetLinesOfTextFileFormat(strTextFile, strWriteLine, 0)
                End If
            Next
        End If

        ' Counters are optional: a Nothing table or an empty one writes no counter lines.
        If Not tbFileCounters Is Nothing Then
            If tbFileCounters.Rows.Count > 0 Then
                strWriteLine = ""
                ' Each counter becomes a single line of thirteen comma-separated fields in this
                ' order: recall, start, end, increment, mode letter, step size, max marked, max
                ' counter, direction letter, back width, old team, old weekday, and the name last.
                ' Fields are identified only by position, so keep this order when changing the
                ' line.
                For iBlockCount = 0 To tbFileCounters.Rows.Count - 1
                    If m_Mode = RENRENIAWritingMode.HumanReadable Then
                        strWriteLine = "  FILEKOUNTER("
                    Else
                        strWriteLine = "FK("
                    End If
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(2)) & "," 'Recall
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(3)) & "," 'Start
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(4)) & "," 'End
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(5)) & "," 'Increment
                    ' Column 7 equal to "0" gives A; any other value, including an empty one,
                    ' gives I.
                    If tbFileCounters.Rows(iBlockCount)(7) = "0" Then 'Incremented/Automatic
                        strWriteLine += "A,"
                    Else
                        strWriteLine += "I,"
                    End If
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(8)) & "," 'Stepsize
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(COUNTER_NTIMESMARKED_COLUMN)) & "," 'MaxMarked
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(15)) & "," 'MaxCounter
                    ' Only "1" in column 6 gives F; every other value falls back to B. For
                    ' example, column 6 = "1" and column 7 = "0" put A in the fifth field and F in
                    ' the ninth.
                    If tbFileCounters.Rows(iBlockCount)(6) = "1" Then 'Forward/Backward
                        strWriteLine += "F,"
                    Else
                        strWriteLine += "B,"
                    End If
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(9)) & "," 'Backwidth
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(COUNTER_OLDTEAM_COLUMN)) & "," 'Oldteam
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(COUNTER_OLDWEEKDAY_COLUMN)) & "," 'Oldweekday
                    strWriteLine &= CStr(tbFileCounters.Rows(iBlockCount)(1)) & ")" 'Name
                    GetLinesOfTextFileFormat(strTextFile, strWriteLine, 0)
                Next
            End If
        End If

        ' The header is closed before the main section opens, and the block loop below sits
        ' between BeginMain and EndMain.
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.EndHeader, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.BeginMain, dtrFile, False, False), 0)

        ' Blocks are emitted in table row order. Every block line passes iBlockCount + 1 as a
        ' one-based block number, so the third row passes 3.
        For iBlockCount = 0 To tbBlock.Rows.Count - 1
            '----------------------------------------------
            'SAVE A MODIFIED BLOCK
            '----------------------------------------------
            bInsertBlock = True
            ' In the three block simulation modes, only the row whose zero-based index equals
            ' iBlockNumber is emitted. With the default of -1 no row matches, so the main section
            ' stays empty. Outside these modes every row is emitted.
            If eSimulationMode = SimulationEnum.BLOCK _
            OrElse eSimulationMode = SimulationEnum.BlockWithDelay _
            OrElse eSimulationMode = SimulationEnum.BlockSimplified Then
                If iBlockNumber <> iBlockCount Then bInsertBlock = False
            End If         'end test mode block
            If bInsertBlock Then
                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.BeginBlock, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                ' A block gets its own speed line only when USEFILESPEEDS is "NO" and its type is
                ' linear, circular, figure or 2D code.
                If tbBlock.Rows(iBlockCount)("USEFILESPEEDS") = "NO" Then
                    strBlockType = tbBlock.Rows(iBlockCount)("BLOCKTYPE")
                    Select Case strBlockType
                        ' Block type columns are compared against the human-readable type names
                        ' whatever m_Mode is.
                        Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable), _
                             BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                            GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.Speed, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                    End Select
                End If

                ' The move line is written for linear, circular, 2D code and DMC blocks, and for
                ' figure blocks only when the figure type is LOGO.
                bAddColumnNumber = False
                strBlockType = tbBlock.Rows(iBlockCount)("BLOCKTYPE")
                Select Case strBlockType
                    Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                        bAddColumnNumber = True
                    Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                        If CStr(tbBlock.Rows(iBlockCount)("FIGURETYPE")) = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                            bAddColumnNumber = True
                        End If
                    Case BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                        bAddColumnNumber = True
                    Case BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
                        bAddColumnNumber = True
                End Select
                If bAddColumnNumber Then
                    GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.Move, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                End If

                ' The font line uses nearly the same set of types as the move line, but leaves out
                ' 2D code blocks.
                bTypeCompatible = False
                Select Case strBlockType
                    Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable), BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                        bTypeCompatible = True
                    Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                        If CStr(tbBlock.Rows(iBlockCount)("FIGURETYPE")) = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                            bTypeCompatible = True
                        End If
                    Case BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
                        bTypeCompatible = True
                End Select
                If bTypeCompatible Then
                    GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.Font, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                End If

                ' Tracks whether a quality line follows the marking parameters. It becomes true
                ' for linear, circular, every figure subtype, 2D code and DMC, and stays false for
                ' function and Z-axis blocks.
                bUsesContourAndOrSpiral = False

                Select Case strBlockType
                    Case BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
                        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamLinear, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                        bUsesContourAndOrSpiral = True
                    Case BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                        strFigureType = tbBlock.Rows(iBlockCount)("FIGURETYPE")
                        ' Figure subtypes are matched on literal names here. A subtype other than
                        ' LOGO, CIRCLE or LINE writes no parameter line but still gets the quality
                        ' line.
                        Select Case strFigureType
                            Case "LOGO"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamLinear, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "CIRCLE"
                                ' m_Machine.bUC8 selects the ShapeCircleV2 section instead of
                                ' ShapeCircle.
                                If m_Machine.bUC8 Then
                                    GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.ShapeCircleV2, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                                Else
                                    GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.ShapeCircle, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                                End If
                            Case "LINE"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.ShapeLine, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                        End Select
                        bUsesContourAndOrSpiral = True
                    Case BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable)
                        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamCircular, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                        bUsesContourAndOrSpiral = True
                    Case BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable)
                        strCodeType = tbBlock.Rows(iBlockCount)("CODETYPE")
                        ' QRCODE and MQRCODE share one section. An unmatched code type writes
                        ' nothing here, but the block still receives the quality and mark-string
                        ' lines.
                        Select Case strCodeType
                            Case CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable)
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamDatamatrix, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case CODETYPE.QRCODE(RENRENIAWritingMode.HumanReadable), CODETYPE.MQRCODE(RENRENIAWritingMode.HumanReadable)
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamQRCode, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case CODETYPE.IQRCODE(RENRENIAWritingMode.HumanReadable)
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamiQRCode, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case CODETYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable)
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamGMCode, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                        End Select
                        bUsesContourAndOrSpiral = True
                    ' Function blocks map each FUNCTIONTYPE name to one section. A name not listed
                    ' here produces no line, leaving only the begin and end markers for that
                    ' block.
                    Case BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                        strFunctionType = tbBlock.Rows(iBlockCount)("FUNCTIONTYPE")
                        Select Case strFunctionType
                            Case "ADD"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.Add, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "BRANCH"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.IOBranch, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "CSVLIST"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.CsvList, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "CSVTABLE"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.CsvTable, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "DEFAULTBLOCK"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.DefaultBlock, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "DELAY"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.Delay, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "DIALOGYESNO"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.DialogYesNo, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "PNCHUCK"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.DMCChuck, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "FTPGETFILE"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.FTPGetFile, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "GOTOBLOCK"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.GoToBlock, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "IFFUNCTION"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.IfFunction, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "OFFSET"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.Offset, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "SETOUTPUT"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.IOOut, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "VARBRANCH"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.VarBranch, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "VARCOUNTER"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.VarCounter, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "VARIN"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.ReadVar, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "VARINPC"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.ReadVarPc, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "VAROUT"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.VarOut, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "VARSET"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.VarSet, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "VARTML"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.VarRENRENIA, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "VARXY"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.VarXY, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "WAITINPUT"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.IOWait, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                            Case "WRITELINE"
                                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.WriteLine, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                        End Select

                    Case BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable)
                        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamDMC, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                        bUsesContourAndOrSpiral = True

                    Case BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
                        ' The Z parameter section depends on
                        ' m_ApplicationParameters.OldT500WVersion: 2.02 selects plain Z
                        ' parameters, 2.03 the sensor-value form, and any other value the
                        ' stylus-out-intensity form.
                        If m_ApplicationParameters.OldT500WVersion = 2.02 Then
                            GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamZ, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                        ElseIf m_ApplicationParameters.OldT500WVersion = 2.03 Then
                            GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamZWithSensorValue, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                        Else
                            GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkParamZWithStylusOutIntensity, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)
                        End If

                End Select

                ' Written after the marking parameters so the quality line follows them inside the
                ' block.
                If bUsesContourAndOrSpiral Then GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.Quality, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)

                ' The mark string is written for linear, circular, 2D code and DMC blocks only. It
                ' is the only section that receives bInterpretExternalData and bSave instead of
                ' False, False.
                strBlockType = tbBlock.Rows(iBlockCount)("BLOCKTYPE")
                If strBlockType = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) OrElse _
                strBlockType = BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) OrElse _
                strBlockType = BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) OrElse _
                strBlockType = BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable) Then
                    GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.MarkString, tbBlock.Rows(iBlockCount), bInterpretExternalData, bSave), iBlockCount + 1)
                End If

                ' Every emitted block is closed, including function and Z-axis blocks that carry
                ' no mark string.
                GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.EndBlock, tbBlock.Rows(iBlockCount), False, False), iBlockCount + 1)

            End If '----------end test mode block

        Next

        ' The footer order is end of main, begin footer, then head, Z and DMC after-origins, then
        ' end footer, all with block number 0.
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.EndMain, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.BeginFooter, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.OriginHeadAfter, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.OriginZAfter, dtrFile, False, False), 0)
        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.OriginDmcAfter, dtrFile, False, False), 0)

        GetLinesOfTextFileFormat(strTextFile, ConstructRENRENIAFunctions(RENRENIAFunctions.EndFooter, dtrFile, False, False), 0)

        ' With a path, the buffer is written to disk and the return value changes meaning: it
        ' holds only the lines containing the unavailable-function marker, not the program text.
        If strFilePath <> String.Empty Then
            Dim iCntLines As Integer = -1
            Dim strFunctionUnvailable() As String
            ' Append is False, so an existing file is overwritten. Encoding.UTF8 makes the writer
            ' emit a byte order mark at the start.
            Dim objWriter As New System.IO.StreamWriter(strFilePath, False, Encoding.UTF8)
            Dim strLineError As String = "!T500WFunctionUnavailable:"
            For iBlockCount = 0 To iLinesCount
                objWriter.WriteLine(strTextFile(iBlockCount))
                If strTextFile(iBlockCount).IndexOf((strLineError)) <> -1 Then
                    iCntLines += 1
                    If iCntLines = 0 Then
                        ' The first match allocates a one-slot array; later matches enlarge it
                        ' with Preserve so earlier entries are kept.
                        ReDim strFunctionUnvailable(0)
                    Else
                        ReDim Preserve strFunctionUnvailable(iCntLines)
                    End If
                    strFunctionUnvailable(iCntLines) = strTextFile(iBlockCount)
                End If
            Next

            objWriter.Close()
            Return strFunctionUnvailable
        Else
            ' Without a path nothing is written, and the full 5001-slot buffer is returned,
            ' including the unused slots beyond iLinesCount.
            Return strTextFile
        End If
    End Function

#End Region

#End Region
End Class
