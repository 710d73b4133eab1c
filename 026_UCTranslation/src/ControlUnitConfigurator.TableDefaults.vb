' Assigns DataColumn default values for the block, counter and variable tables, so rows created
' from those tables start with preset field values. Most block defaults are fixed, but a few
' depend on the machine settings in m_Machine (EM, bUC8, stylus, head, units, current CU speeds
' and generation) and on one application parameter. The block defaults are written in a fixed
' sequence in which later assignments can overwrite earlier ones. The counter and variable methods
' instead loop over the columns each table actually has and match them by name, so unlisted
' columns keep their existing defaults. None of the three methods adds, removes or fills rows;
' they only change column settings.
Imports CommonStructure

Partial Public Class ControlUnitConfigurator

    Inherits Uc

#Region " Variables "
#End Region

#Region " Default Values "

    ''' <summary>
    ''' Every column named here must already exist, because DataColumnCollection's string indexer
    ''' returns Nothing for an unknown name and the assignment then throws a NullReferenceException.
    ''' Each value must also be convertible to that column's DataType, or the DefaultValue setter
    ''' throws. Order matters: TEMPO copies the STRENGTH default, so STRENGTH must be settled first.
    ''' TPU, TPD, CUGENERATION and STATE are each assigned twice, and only the last assignment
    ''' survives.
    ''' </summary>
    Public Overrides Sub tbBlocksDefaultValues(ByRef tbBlocks As DataTable)
        tbBlocks.Columns("BLOCKPOSITION").DefaultValue = "0"
        tbBlocks.Columns("STATE").DefaultValue = "ON"
        tbBlocks.Columns("X").DefaultValue = "0"
        tbBlocks.Columns("XINTERPRETED").DefaultValue = "NO"
        tbBlocks.Columns("XCOMPOSED").DefaultValue = ""
        tbBlocks.Columns("XVARIABLENUMBER").DefaultValue = "0"
        tbBlocks.Columns("Y").DefaultValue = "0"
        tbBlocks.Columns("YINTERPRETED").DefaultValue = "NO"
        tbBlocks.Columns("YCOMPOSED").DefaultValue = ""
        tbBlocks.Columns("YVARIABLENUMBER").DefaultValue = "0"
        tbBlocks.Columns("COMPRESSION").DefaultValue = "100"
        tbBlocks.Columns("ITALIC").DefaultValue = "0"
        tbBlocks.Columns("SPACING").DefaultValue = "100"
        ' FONT defaults to "1" when the machine is EM or its stylus is exactly "3DS"; every other
        ' machine gets "0".
        If m_Machine.EM OrElse m_Machine.Stylus = "3DS" Then
            tbBlocks.Columns("FONT").DefaultValue = "1"
        Else
            tbBlocks.Columns("FONT").DefaultValue = "0"
        End If
        tbBlocks.Columns("CONSTANTSTEP").DefaultValue = "NO"
        tbBlocks.Columns("TEXT").DefaultValue = ""
        If m_Machine.EM Then
            ' On EM machines STRENGTH is "10" for a bUC8 machine and "15" otherwise. IIf evaluates
            ' both value arguments and returns Object, which is harmless here because both are
            ' constants.
            tbBlocks.Columns("STRENGTH").DefaultValue = IIf(m_Machine.bUC8, "10", "15")
        Else
            ' For non-EM machines, a StylusType of "Sr" or a Tete equal to exactly "Impact p"
            ' gives "100". This head test is a whole-string match, unlike the lower-cased
            ' substring test used for the speed maxima further down.
            If (m_Machine.StylusType = "Sr") OrElse (m_Machine.Tete = "Impact p") Then
                tbBlocks.Columns("STRENGTH").DefaultValue = "100"
            Else
                tbBlocks.Columns("STRENGTH").DefaultValue = "50"
            End If
        End If
        ' Enumerated defaults are stored as the text returned when the value is called with a
        ' RENRENIAWritingMode. Some columns use HumanReadable and others Compact, and the mode
        ' chosen for a column decides which text form new rows receive.
        tbBlocks.Columns("BLOCKTYPE").DefaultValue = BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable)
        tbBlocks.Columns("ANGLE").DefaultValue = "0"
        tbBlocks.Columns("ANGLEINTERPRETED").DefaultValue = "NO"
        tbBlocks.Columns("ANGLECOMPOSED").DefaultValue = ""
        tbBlocks.Columns("ANGLEVARIABLENUMBER").DefaultValue = "0"
        tbBlocks.Columns("Z").DefaultValue = "0"
        tbBlocks.Columns("FILEPATH").DefaultValue = ""
        tbBlocks.Columns("EFFECT").DefaultValue = Effect.NORMAL(RENRENIAWritingMode.HumanReadable)
        tbBlocks.Columns("JUSTIFICATION").DefaultValue = Justification.LEFT(RENRENIAWritingMode.HumanReadable)
        tbBlocks.Columns("DIAMETER").DefaultValue = "40"
        tbBlocks.Columns("TRIGO").DefaultValue = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)
        tbBlocks.Columns("PAUSE").DefaultValue = PAUSE.CONTINUE(RENRENIAWritingMode.HumanReadable)
        tbBlocks.Columns("LCONTINUOUS").DefaultValue = "LDISCONTINUOUS"
        ' The values written here for TPU and TPD are replaced further down by
        ' m_Machine.CurrentCUSpeeds, so to change what new rows get, edit those later assignments
        ' instead.
        tbBlocks.Columns("TPU").DefaultValue = "100"
        tbBlocks.Columns("TPD").DefaultValue = "100"
        tbBlocks.Columns("VDM").DefaultValue = "20"
        tbBlocks.Columns("MARKINGPRIORITY").DefaultValue = "1"
        tbBlocks.Columns("TEXTINTERPRETED").DefaultValue = "YES"
        tbBlocks.Columns("DELAY").DefaultValue = "1000"
        tbBlocks.Columns("DMCANGLE").DefaultValue = "0"
        tbBlocks.Columns("DMCANGLEINTERPRETED").DefaultValue = "NO"
        tbBlocks.Columns("DMCANGLECOMPOSED").DefaultValue = ""
        tbBlocks.Columns("DMCANGLEVARIABLENUMBER").DefaultValue = "0"
        tbBlocks.Columns("DMCDIAMETER").DefaultValue = "40"
        tbBlocks.Columns("DMCROTATION").DefaultValue = Trigo.CLOCKWISE_DMC(RENRENIAWritingMode.Compact)
        tbBlocks.Columns("FILENAME").DefaultValue = ""
        tbBlocks.Columns("L2R").DefaultValue = "L2R"
        tbBlocks.Columns("TSTAB").DefaultValue = "100"
        tbBlocks.Columns("DOTMM").DefaultValue = "2"
        tbBlocks.Columns("SPEEDMOVESTART").DefaultValue = "100"
        ' Both speed maxima are 12 when the machine is bUC8 and its Tete, lower-cased, contains
        ' "impact" (for example "Impact p" becomes "impact p" and matches); otherwise they are 20.
        ' These defaults are Integers, not strings.
        tbBlocks.Columns("SPEEDMOVEMAX").DefaultValue = IIf((m_Machine.bUC8 AndAlso m_Machine.Tete.ToLower().IndexOf("impact") > -1), 12, 20)
        tbBlocks.Columns("SPEEDMOVESTOP").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMARKSTART").DefaultValue = "100"
        tbBlocks.Columns("SPEEDMARKMAX").DefaultValue = IIf((m_Machine.bUC8 AndAlso m_Machine.Tete.ToLower().IndexOf("impact") > -1), 12, 20)
        tbBlocks.Columns("SPEEDMARKSTOP").DefaultValue = "100"
        ' On a bUC8 EM machine TEMPO copies the STRENGTH default, which is then always "10"
        ' because bUC8 EM takes the first STRENGTH branch; otherwise TEMPO is "100". Moving this
        ' line above the STRENGTH block would copy whatever default STRENGTH had before.
        tbBlocks.Columns("TEMPO").DefaultValue = IIf(m_Machine.bUC8 AndAlso m_Machine.EM, tbBlocks.Columns("STRENGTH").DefaultValue, "100")
        tbBlocks.Columns("USEFILESPEEDS").DefaultValue = "YES"
        tbBlocks.Columns("QUALITY").DefaultValue = "50"
        tbBlocks.Columns("LABEL").DefaultValue = ""
        tbBlocks.Columns("DATAMATRIXANGLE").DefaultValue = "0"
        tbBlocks.Columns("DATAMATRIXDIMENSIONS").DefaultValue = "1"
        tbBlocks.Columns("STATE").DefaultValue = "ON"
        tbBlocks.Columns("YCOEFF").DefaultValue = "100"
        tbBlocks.Columns("TEXTPOSITIONONCIRCLE").DefaultValue = TextPositionOnCircle.OUTSIDE(RENRENIAWritingMode.Compact)
        tbBlocks.Columns("MARKINGSENSE").DefaultValue = Trigo.CLOCKWISE(RENRENIAWritingMode.Compact)
        ' CUGENERATION is set again from m_Machine.CUGeneration after the speed lines, and that
        ' later value is what new rows get.
        tbBlocks.Columns("CUGENERATION").DefaultValue = CUGeneration.CU_RS422
        tbBlocks.Columns("REDIRECTION").DefaultValue = "NONE"
        tbBlocks.Columns("CHECKSUM").DefaultValue = "NO"

        ' Added because the minimum value changes with the speed
        tbBlocks.Columns("TPU").DefaultValue = m_Machine.CurrentCUSpeeds.Tup
        tbBlocks.Columns("TPD").DefaultValue = m_Machine.CurrentCUSpeeds.Tdw
        tbBlocks.Columns("CUGENERATION").DefaultValue = m_Machine.CUGeneration

        tbBlocks.Columns("FUNCTIONAVAILABLE").DefaultValue = "TRUE"

        tbBlocks.Columns("FIGURETYPE").DefaultValue = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable)
        ' EM machines default LOGO to "6", all others to "0".
        If m_Machine.EM Then
            tbBlocks.Columns("LOGO").DefaultValue = "6"
        Else
            tbBlocks.Columns("LOGO").DefaultValue = "0"
        End If
        tbBlocks.Columns("TEXTOPENABLED").DefaultValue = "NO"
        tbBlocks.Columns("XOPENABLED").DefaultValue = "NO"
        tbBlocks.Columns("YOPENABLED").DefaultValue = "NO"
        tbBlocks.Columns("HEIGHTOPENABLED").DefaultValue = "NO"
        tbBlocks.Columns("ANGLEOPENABLED").DefaultValue = "NO"
        tbBlocks.Columns("COMPRESSIONOPENABLED").DefaultValue = "NO"
        tbBlocks.Columns("SPACINGOPENABLED").DefaultValue = "NO"
        tbBlocks.Columns("ITALICOPENABLED").DefaultValue = "NO"
        tbBlocks.Columns("RADIUSOPENABLED").DefaultValue = "NO"
        tbBlocks.Columns("LOGONAMEOPENABLED").DefaultValue = "NO"
        ' Length defaults are written in the machine's unit, matched against "mm" and "inch". Any
        ' other Units value leaves HEIGHT, RADIUS, XRADIUS, YRADIUS, DMCRADIUS and ZMOVE without a
        ' default from this method.
        Select Case m_Machine.Units
            Case "mm"
                tbBlocks.Columns("HEIGHT").DefaultValue = "2.5"
                tbBlocks.Columns("RADIUS").DefaultValue = "20"
                tbBlocks.Columns("XRADIUS").DefaultValue = "0.5"
                tbBlocks.Columns("YRADIUS").DefaultValue = "0.5"
                tbBlocks.Columns("DMCRADIUS").DefaultValue = "1"
                tbBlocks.Columns("ZMOVE").DefaultValue = "2.5"
            Case "inch"
                ' Inch values are the millimetre values divided by 25.4 and rounded to three
                ' decimals: 2.5 gives 0.098, 20 gives 0.787, 0.5 gives 0.019685 and then 0.02, and
                ' 1 gives 0.039. Convert.ToString formats with the current culture, so the decimal
                ' separator follows regional settings.
                tbBlocks.Columns("HEIGHT").DefaultValue = Convert.ToString(Math.Round(2.5 / 25.4, 3))
                tbBlocks.Columns("RADIUS").DefaultValue = Convert.ToString(Math.Round(20 / 25.4, 3))
                tbBlocks.Columns("XRADIUS").DefaultValue = Convert.ToString(Math.Round(0.5 / 25.4, 3))
                tbBlocks.Columns("YRADIUS").DefaultValue = Convert.ToString(Math.Round(0.5 / 25.4, 3))
                tbBlocks.Columns("DMCRADIUS").DefaultValue = Convert.ToString(Math.Round(1 / 25.4, 3))
                tbBlocks.Columns("ZMOVE").DefaultValue = Convert.ToString(Math.Round(2.5 / 25.4, 3))
        End Select
        tbBlocks.Columns("ZMOVEINTERPRETED").DefaultValue = "NO"
        tbBlocks.Columns("ZMOVECOMPOSED").DefaultValue = ""
        tbBlocks.Columns("ZMOVEVARIABLENUMBER").DefaultValue = "0"
        tbBlocks.Columns("CODETYPE").DefaultValue = CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable)
        tbBlocks.Columns("DATAMATRIXDIRECTION").DefaultValue = DatamatrixDirection.ESCARGOT(RENRENIAWritingMode.Compact)
        tbBlocks.Columns("RATTRAPAGEJEUMECA").DefaultValue = "1"
        tbBlocks.Columns("QRECLEVEL").DefaultValue = "0"
        tbBlocks.Columns("QRSHAPE").DefaultValue = "0"
        tbBlocks.Columns("QRCOMPRESSION").DefaultValue = "0"
        ' GMCELLSIZE is outside the Select Case above: it is "0.28" for mm and "0.011" for any
        ' other unit, since 0.28 / 25.4 ≈ 0.01102 rounds to 0.011.
        tbBlocks.Columns("GMCELLSIZE").DefaultValue = IIf(m_Machine.Units = "mm", "0.28", "0.011")
        tbBlocks.Columns("CIRCLEBEGINANGLE").DefaultValue = "0"
        tbBlocks.Columns("CIRCLEENDANGLE").DefaultValue = "360"
        tbBlocks.Columns("ZABSOLUTEMOVE").DefaultValue = "Y"
        tbBlocks.Columns("ZUSESENSOR").DefaultValue = "N"
        ' ZSENSORVALUE and ZSTYLUSOUTINTENSITY receive the Integer 5 rather than a string.
        tbBlocks.Columns("ZSENSORVALUE").DefaultValue = 5
        tbBlocks.Columns("ZSTYLUSOUTINTENSITY").DefaultValue = 5
        ' Several columns hold comma-separated parameter lists in one string. The field count of
        ' each default (four here, two for IOBRANCH, six for READVAR, four for IOWAIT) is the
        ' shape new rows start with.
        tbBlocks.Columns("LINES").DefaultValue = "0,0,0,0"
        tbBlocks.Columns("AXISINCLINATION").DefaultValue = "0"
        ' These text parameters default to two quote characters, the text "", which is a quoted
        ' empty string. FILEPATH and TEXT default to a truly empty string instead.
        tbBlocks.Columns("CSVTABLEPATH").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("CSVTABLEFILENAME").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        ' The separator default is three characters: a semicolon wrapped in quotes.
        tbBlocks.Columns("CSVTABLESEPARATOR").DefaultValue = ControlChars.Quote & ";" & ControlChars.Quote
        tbBlocks.Columns("CSVTABLEVARSEEK").DefaultValue = "0"
        tbBlocks.Columns("CSVTABLEROWSEEK").DefaultValue = "1"
        tbBlocks.Columns("CSVTABLEVAROUT").DefaultValue = "0"
        tbBlocks.Columns("CSVTABLEROWOUT").DefaultValue = "1"
        tbBlocks.Columns("CSVTABLESTARTLINE").DefaultValue = "1"
        tbBlocks.Columns("CSVTABLETXTAPPEND").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("CSVTABLEADDTXT").DefaultValue = "N"
        tbBlocks.Columns("CSVTABLELINEDEL").DefaultValue = "N"
        tbBlocks.Columns("CSVTABLEBATCH").DefaultValue = "0"
        tbBlocks.Columns("CSVTABLECONTINUE").DefaultValue = "0"
        tbBlocks.Columns("IOBRANCH").DefaultValue = "0,0"
        tbBlocks.Columns("DEFAULTBLOCK").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("DIALOGYESNO").DefaultValue = "0"
        tbBlocks.Columns("DIALOGYESNOQUESTiON").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("IOOUT").DefaultValue = "0,0,0"
        tbBlocks.Columns("READVAR").DefaultValue = "1,0,1,0,0,0"
        ' In a VB literal each doubled quote yields one quote, so this stores 0,1,"" (two numbers
        ' followed by a quoted empty string).
        tbBlocks.Columns("READVARPC").DefaultValue = "0,1,"""""
        ' FUNCTIONTYPE depends on OldT500WVersion: strictly above 1.46 gives "ADD", while 1.46
        ' itself or anything lower gives "BRANCH".
        If m_ApplicationParameters.OldT500WVersion > 1.46 Then
            tbBlocks.Columns("FUNCTIONTYPE").DefaultValue = "ADD"
        Else
            tbBlocks.Columns("FUNCTIONTYPE").DefaultValue = "BRANCH"
        End If
        tbBlocks.Columns("IOWAIT").DefaultValue = "0,0,10,0"
        tbBlocks.Columns("DMCCHUCK").DefaultValue = "O"
        tbBlocks.Columns("FTPGETFILETYPE").DefaultValue = "0"
        tbBlocks.Columns("FTPGETFILEFILENAME").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("FTPGETFILEFILEBATCH").DefaultValue = "0"
        tbBlocks.Columns("GOTOBLOCK").DefaultValue = "0"
        tbBlocks.Columns("IFFUNCTION").DefaultValue = "0,0,0"
        tbBlocks.Columns("IFFUNCTIONTEXT1").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("IFFUNCTIONTEXT2").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("OFFSET").DefaultValue = "A,1,0,0,0,0,0"
        tbBlocks.Columns("VARBRANCH").DefaultValue = "0,I"
        tbBlocks.Columns("VAROUT").DefaultValue = "0,0,N,0"
        tbBlocks.Columns("VARSET").DefaultValue = "0"
        tbBlocks.Columns("VARSETVALUE").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("VARTMLFILENAME").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        ' The five VARTML line, position and text groups (suffixes 0 to 4) all start with the same
        ' defaults.
        tbBlocks.Columns("VARTMLLINE0").DefaultValue = "0"
        tbBlocks.Columns("VARTMLPOSITION0").DefaultValue = "0"
        tbBlocks.Columns("VARTMLTEXT0").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("VARTMLLINE1").DefaultValue = "0"
        tbBlocks.Columns("VARTMLPOSITION1").DefaultValue = "0"
        tbBlocks.Columns("VARTMLTEXT1").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("VARTMLLINE2").DefaultValue = "0"
        tbBlocks.Columns("VARTMLPOSITION2").DefaultValue = "0"
        tbBlocks.Columns("VARTMLTEXT2").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("VARTMLLINE3").DefaultValue = "0"
        tbBlocks.Columns("VARTMLPOSITION3").DefaultValue = "0"
        tbBlocks.Columns("VARTMLTEXT3").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("VARTMLLINE4").DefaultValue = "0"
        tbBlocks.Columns("VARTMLPOSITION4").DefaultValue = "0"
        tbBlocks.Columns("VARTMLTEXT4").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("VARXY").DefaultValue = "0,0,0,1,1"
        tbBlocks.Columns("DMCTEXTORIENTATION").DefaultValue = DMCTextOrientation.Down(RENRENIAWritingMode.Compact)
        tbBlocks.Columns("CHARBYROTATE").DefaultValue = "1"
        tbBlocks.Columns("TEMPODMC").DefaultValue = "0"
        tbBlocks.Columns("WRITELINEFILEPATH").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("WRITELINEFILENAME").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("WRITELINEMODE").DefaultValue = "A"
        tbBlocks.Columns("WRITELINENUMBERLINES").DefaultValue = "0"
        tbBlocks.Columns("WRITELINETEXT").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("ADDVARIABLE").DefaultValue = "0"
        tbBlocks.Columns("ADDPARAMETERA").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("ADDPARAMETERB").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        tbBlocks.Columns("VARCOUNTERNUMBER").DefaultValue = "0"
        tbBlocks.Columns("VARCOUNTERTEXT").DefaultValue = CStr(ControlChars.Quote) + CStr(ControlChars.Quote)
        ' The last four columns get typed values (an enum member and Integers) instead of strings.
        tbBlocks.Columns("PATTERN").DefaultValue = Pattern2DCodes.Style1
        tbBlocks.Columns("DELTASIZECELL").DefaultValue = 0
        tbBlocks.Columns("IMPACTSDOT").DefaultValue = 1
        tbBlocks.Columns("TYPERELIE").DefaultValue = 0
    End Sub

    ''' <summary>
    ''' Unlike the block method, this walks the columns the table actually has and matches each by
    ''' name, so a listed column that is absent is skipped rather than causing an error. KCURRENT
    ''' and KBEGINNING are kept as strings with leading zeros ("001"), three characters wide like
    ''' KEND "999" and the MAXDIGITS default of 3.
    ''' </summary>
    Public Overrides Sub tbCountersDefaultValues(ByRef tbCounters As DataTable)
        Dim ii As Integer

        For ii = 0 To tbCounters.Columns.Count - 1
            Select Case tbCounters.Columns(ii).ColumnName
                Case "KNUMBER"
                    tbCounters.Columns(ii).DefaultValue = "K0"
                Case "KTYPE"
                    tbCounters.Columns(ii).DefaultValue = 0
                Case "KCURRENT"
                    tbCounters.Columns(ii).DefaultValue = "001"
                Case "KBEGINNING"
                    tbCounters.Columns(ii).DefaultValue = "001"
                Case "KEND"
                    tbCounters.Columns(ii).DefaultValue = "999"
                Case "KINCREMENT"
                    tbCounters.Columns(ii).DefaultValue = 1
                    ' KINCREMENT and KBATCH are switched to Int16 after their default is set.
                    ' DataColumn throws if its DataType is changed once the table holds data, so
                    ' this method has to run before any rows are added.
                    tbCounters.Columns(ii).DataType = Type.GetType("System.Int16")
                Case "KINCREMENTTYPE"
                    tbCounters.Columns(ii).DefaultValue = "File"
                Case "KBATCH"
                    tbCounters.Columns(ii).DefaultValue = 1
                    tbCounters.Columns(ii).DataType = Type.GetType("System.Int16")
                Case "KBATCHTYPE"
                    tbCounters.Columns(ii).DefaultValue = "Batch"
                Case "KRAZ"
                    tbCounters.Columns(ii).DefaultValue = "999999999999"
                Case "KNTIMEMARKED"
                    tbCounters.Columns(ii).DefaultValue = "0"
                Case "KTEAM"
                    tbCounters.Columns(ii).DefaultValue = "0"
                Case "KWEEKDAY"
                    tbCounters.Columns(ii).DefaultValue = "0"
                Case "KFILEPATH"
                    tbCounters.Columns(ii).DefaultValue = ""
                Case "KFILENAME"
                    tbCounters.Columns(ii).DefaultValue = ""
                Case "MAXDIGITS"
                    tbCounters.Columns(ii).DefaultValue = 3
            End Select
        Next ii
    End Sub

    ''' <summary>
    ''' Uses the same name-matching loop as the counter method, so only VNUMBER and VTEXT are
    ''' touched and a table lacking either is not an error.
    ''' </summary>
    Public Overrides Sub tbVariablesDefaultValues(ByRef tbVariables As DataTable)
        Dim ii As Integer

        For ii = 0 To tbVariables.Columns.Count - 1
            Select Case tbVariables.Columns(ii).ColumnName
                Case "VNUMBER"
                    tbVariables.Columns(ii).DefaultValue = "0"
                Case "VTEXT"
                    tbVariables.Columns(ii).DefaultValue = ""
            End Select
        Next ii
    End Sub
#End Region


End Class
