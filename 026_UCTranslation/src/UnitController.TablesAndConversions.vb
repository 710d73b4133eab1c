Imports System.Text
Imports System.Math
Imports System.IO
Imports System.Net.Sockets
Imports QualavikCommunication
Imports TorroZa
Imports QualavikDatabase
Imports CommonStructure
Imports NorteDor

Partial Public MustInherit Class UnitController
#Region "Membs"
    ' Resources String Manager

#End Region 'membs

#Region "Table Blocks"

    ''' <summary>
    ''' initialization of the Blocks table
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub tbBlocksInitialisation()
        ' tbBlocks must already hold a DataTable. This method only names it and adds columns to
        ' it.
        tbBlocks.TableName = "TBlock"
        ' define the blocks table
        Dim iloop As Integer

        ' create the columns
        Dim Columns(170) As DataColumn
        ' Every column is typed String, so coordinates, flags and numbers are all stored and read
        ' back as text.
        For iloop = 0 To Columns.GetUpperBound(0)
            Columns(iloop) = New DataColumn
            Columns(iloop).DataType = System.Type.GetType("System.String")
        Next
        ' Indexes 0 to 170 must match the upper bound in Dim Columns(170). A new column needs that
        ' bound raised, or assigning its name fails with an index error.
        Columns(0).ColumnName = "BLOCKPOSITION"
        Columns(1).ColumnName = "X"
        Columns(2).ColumnName = "Y"
        Columns(3).ColumnName = "HEIGHT"
        Columns(4).ColumnName = "COMPRESSION"
        Columns(5).ColumnName = "ITALIC"
        Columns(6).ColumnName = "SPACING"
        Columns(7).ColumnName = "FONT"
        Columns(8).ColumnName = "CONSTANTSTEP"
        Columns(9).ColumnName = "TEXT"
        Columns(10).ColumnName = "STRENGTH"
        Columns(11).ColumnName = "BLOCKTYPE"
        Columns(12).ColumnName = "ANGLE"
        Columns(13).ColumnName = "Z"
        Columns(14).ColumnName = "FILEPATH"
        Columns(15).ColumnName = "EFFECT"
        Columns(16).ColumnName = "JUSTIFICATION"
        Columns(17).ColumnName = "DIAMETER"
        Columns(18).ColumnName = "TRIGO"
        Columns(19).ColumnName = "DATAMATRIXDIMENSIONS"
        Columns(20).ColumnName = "PAUSE"
        Columns(21).ColumnName = "LCONTINUOUS"
        Columns(22).ColumnName = "TPU"
        Columns(23).ColumnName = "TPD"
        Columns(24).ColumnName = "VDM"
        Columns(25).ColumnName = "MARKINGPRIORITY"
        Columns(26).ColumnName = "TEXTINTERPRETED"
        Columns(27).ColumnName = "DELAY"
        Columns(28).ColumnName = "DMCANGLE"
        Columns(29).ColumnName = "FILENAME"
        Columns(30).ColumnName = "L2R"
        Columns(31).ColumnName = "TSTAB"
        Columns(32).ColumnName = "DOTMM"
        Columns(33).ColumnName = "SPEEDMOVESTART"
        Columns(34).ColumnName = "SPEEDMOVEMAX"
        Columns(35).ColumnName = "SPEEDMOVESTOP"
        Columns(36).ColumnName = "SPEEDMARKSTART"
        Columns(37).ColumnName = "SPEEDMARKMAX"
        Columns(38).ColumnName = "SPEEDMARKSTOP"
        Columns(39).ColumnName = "LABEL"
        Columns(40).ColumnName = "DATAMATRIXANGLE"
        Columns(41).ColumnName = "STATE"
        Columns(42).ColumnName = "YCOEFF"
        Columns(43).ColumnName = "TEXTPOSITIONONCIRCLE"
        Columns(44).ColumnName = "MARKINGSENSE"
        Columns(45).ColumnName = "CUGENERATION"
        Columns(46).ColumnName = "REDIRECTION"
        Columns(47).ColumnName = "CHECKSUM"
        Columns(48).ColumnName = "DMCDIAMETER"
        Columns(49).ColumnName = "QUALITY"
        Columns(50).ColumnName = "TEMPO"
        Columns(51).ColumnName = "FUNCTIONAVAILABLE"
        Columns(52).ColumnName = "USEFILESPEEDS"
        Columns(53).ColumnName = "FIGURETYPE"
        Columns(54).ColumnName = "LOGO"
        Columns(55).ColumnName = "TEXTOPENABLED"
        Columns(56).ColumnName = "XOPENABLED"
        Columns(57).ColumnName = "YOPENABLED"
        Columns(58).ColumnName = "RADIUS"
        Columns(59).ColumnName = "CODETYPE"
        Columns(60).ColumnName = "DATAMATRIXDIRECTION"
        Columns(61).ColumnName = "CELLSIZE"
        Columns(62).ColumnName = "XRADIUS"
        Columns(63).ColumnName = "YRADIUS"
        ' Arc Circle
        Columns(64).ColumnName = "CIRCLEBEGINANGLE"
        Columns(65).ColumnName = "CIRCLEENDANGLE"
        ' Logic blocks
        Columns(66).ColumnName = "LINES"
        Columns(67).ColumnName = "AXISINCLINATION"
        Columns(68).ColumnName = "IOBRANCH"
        Columns(69).ColumnName = "IOOUT"
        Columns(70).ColumnName = "READVAR"
        Columns(71).ColumnName = "READVARPC"
        Columns(72).ColumnName = "DIALOGYESNO"
        Columns(73).ColumnName = "DIALOGYESNOQUESTiON"
        Columns(74).ColumnName = "FUNCTIONTYPE"
        Columns(75).ColumnName = "IOWAIT"
        Columns(76).ColumnName = "GOTOBLOCK"
        Columns(77).ColumnName = "IFFUNCTION"
        Columns(78).ColumnName = "IFFUNCTIONTEXT1"
        Columns(79).ColumnName = "IFFUNCTIONTEXT2"
        Columns(80).ColumnName = "OFFSET"
        Columns(81).ColumnName = "VARBRANCH"
        Columns(82).ColumnName = "VARSET"
        Columns(83).ColumnName = "VARXY"
        Columns(84).ColumnName = "VARSETVALUE"
        Columns(85).ColumnName = "DEFAULTBLOCK"
        Columns(86).ColumnName = "DMCTEXTORIENTATION"
        Columns(87).ColumnName = "DMCRADIUS"
        'Open Block
        Columns(88).ColumnName = "HEIGHTOPENABLED"
        Columns(89).ColumnName = "ANGLEOPENABLED"
        Columns(90).ColumnName = "COMPRESSIONOPENABLED"
        Columns(91).ColumnName = "SPACINGOPENABLED"
        Columns(92).ColumnName = "ITALICOPENABLED"
        Columns(93).ColumnName = "RADIUSOPENABLED"
        Columns(94).ColumnName = "LOGONAMEOPENABLED"
        Columns(95).ColumnName = "WRITELINEFILEPATH"
        Columns(96).ColumnName = "WRITELINEFILENAME"
        Columns(97).ColumnName = "WRITELINEMODE"
        Columns(98).ColumnName = "WRITELINENUMBERLINES"
        Columns(99).ColumnName = "WRITELINETEXT"
        Columns(100).ColumnName = "CSVTABLEADDTXT"
        Columns(101).ColumnName = "CSVTABLEBATCH"
        Columns(102).ColumnName = "CSVTABLEFILENAME"
        Columns(103).ColumnName = "CSVTABLELINEDEL"
        Columns(104).ColumnName = "CSVTABLEPATH"
        Columns(105).ColumnName = "CSVTABLEROWOUT"
        Columns(106).ColumnName = "CSVTABLEROWSEEK"
        Columns(107).ColumnName = "CSVTABLESEPARATOR"
        Columns(108).ColumnName = "CSVTABLESTARTLINE"
        Columns(109).ColumnName = "CSVTABLETXTAPPEND"
        Columns(110).ColumnName = "CSVTABLEVAROUT"
        Columns(111).ColumnName = "CSVTABLEVARSEEK"
        Columns(112).ColumnName = "CSVTABLECONTINUE"
        Columns(113).ColumnName = "CHARBYROTATE"
        Columns(114).ColumnName = "DMCCHUCK"
        Columns(115).ColumnName = "VAROUT"
        Columns(116).ColumnName = "TEMPODMC"
        Columns(117).ColumnName = "ZMOVE"
        Columns(118).ColumnName = "ZABSOLUTEMOVE"
        Columns(119).ColumnName = "ZUSESENSOR"
        Columns(120).ColumnName = "RATTRAPAGEJEUMECA"
        Columns(121).ColumnName = "QRECLEVEL"
        Columns(122).ColumnName = "ADDVARIABLE"
        Columns(123).ColumnName = "ADDPARAMETERA"
        Columns(124).ColumnName = "ADDPARAMETERB"

        Columns(125).ColumnName = "VARTMLFILENAME"
        Columns(126).ColumnName = "VARTMLLINE0"
        Columns(127).ColumnName = "VARTMLPOSITION0"
        Columns(128).ColumnName = "VARTMLTEXT0"
        Columns(129).ColumnName = "VARTMLLINE1"
        Columns(130).ColumnName = "VARTMLPOSITION1"
        Columns(131).ColumnName = "VARTMLTEXT1"
        Columns(132).ColumnName = "VARTMLLINE2"
        Columns(133).ColumnName = "VARTMLPOSITION2"
        Columns(134).ColumnName = "VARTMLTEXT2"
        Columns(135).ColumnName = "VARTMLLINE3"
        Columns(136).ColumnName = "VARTMLPOSITION3"
        Columns(137).ColumnName = "VARTMLTEXT3"
        Columns(138).ColumnName = "VARTMLLINE4"
        Columns(139).ColumnName = "VARTMLPOSITION4"
        Columns(140).ColumnName = "VARTMLTEXT4"

        Columns(141).ColumnName = "FTPGETFILETYPE"
        Columns(142).ColumnName = "FTPGETFILEFILENAME"
        Columns(143).ColumnName = "VARCOUNTERNUMBER"
        Columns(144).ColumnName = "VARCOUNTERTEXT"
        Columns(145).ColumnName = "DMCROTATION"
        Columns(146).ColumnName = "QRSHAPE"
        Columns(147).ColumnName = "QRCOMPRESSION"
        Columns(148).ColumnName = "GMCELLSIZE"

        Columns(149).ColumnName = "ZSENSORVALUE"
        Columns(150).ColumnName = "ZSTYLUSOUTINTENSITY"
        Columns(151).ColumnName = "PATTERN"

        Columns(152).ColumnName = "DELTASIZECELL"
        Columns(153).ColumnName = "IMPACTSDOT"
        Columns(154).ColumnName = "TYPERELIE"


        Columns(155).ColumnName = "XINTERPRETED"
        Columns(156).ColumnName = "XCOMPOSED"
        Columns(157).ColumnName = "XVARIABLENUMBER"

        Columns(158).ColumnName = "YINTERPRETED"
        Columns(159).ColumnName = "YCOMPOSED"
        Columns(160).ColumnName = "YVARIABLENUMBER"

        Columns(161).ColumnName = "ANGLEINTERPRETED"
        Columns(162).ColumnName = "ANGLECOMPOSED"
        Columns(163).ColumnName = "ANGLEVARIABLENUMBER"

        Columns(164).ColumnName = "DMCANGLEINTERPRETED"
        Columns(165).ColumnName = "DMCANGLECOMPOSED"
        Columns(166).ColumnName = "DMCANGLEVARIABLENUMBER"

        Columns(167).ColumnName = "ZMOVEINTERPRETED"
        Columns(168).ColumnName = "ZMOVECOMPOSED"
        Columns(169).ColumnName = "ZMOVEVARIABLENUMBER"

        Columns(170).ColumnName = "FTPGETFILEFILEBATCH"
        ' AddRange throws if a column name already exists in the table, so calling this method
        ' twice on the same table fails here.
        tbBlocks.Columns.AddRange(Columns)

        ' Default value of the table
        tbBlocksDefaultValues(tbBlocks)

    End Sub
#End Region

#Region "Table Counter"

    ''' <summary>
    ''' initialization of the Counters table
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub tbCountersInitialisation()
        ' tbCounters must already hold a DataTable.
        tbCounters.TableName = "TCounters"
        Dim iloop As Integer

        ' create the columns
        Dim Columns(15) As DataColumn
        ' Indexes 0 to 15 must match the upper bound in Dim Columns(15).
        For iloop = 0 To Columns.GetUpperBound(0)
            Columns(iloop) = New DataColumn
            Columns(iloop).DataType = System.Type.GetType("System.String")
        Next
        Columns(0).ColumnName = "KNUMBER"
        Columns(1).ColumnName = "KTYPE"
        Columns(2).ColumnName = "KCURRENT"
        Columns(3).ColumnName = "KBEGINNING"
        Columns(4).ColumnName = "KEND"
        Columns(5).ColumnName = "KINCREMENT"
        Columns(6).ColumnName = "KINCREMENTTYPE"
        Columns(7).ColumnName = "KBATCHTYPE"
        Columns(8).ColumnName = "KBATCH"
        Columns(9).ColumnName = "KRAZ"
        Columns(10).ColumnName = "KNTIMEMARKED"
        Columns(11).ColumnName = "KTEAM"
        Columns(12).ColumnName = "KWEEKDAY"
        Columns(13).ColumnName = "KFILEPATH"
        Columns(14).ColumnName = "KFILENAME"
        Columns(15).ColumnName = "MAXDIGITS"
        tbCounters.Columns.AddRange(Columns)

        ' Default value of the table
        tbCountersDefaultValues(tbCounters)

    End Sub

#End Region

#Region "Tables Variables"

    ''' <summary>
    ''' initialization of the Variables table
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub tbVariablesInitialisation()
        ' tbVariables must already hold a DataTable.
        tbVariables.TableName = "TVariables"

        ' define the Variables table

        ' create the columns
        Dim Columns(1) As DataColumn
        For iloop As Integer = 0 To Columns.GetUpperBound(0) Step 1
            Columns(iloop) = New DataColumn
            Columns(iloop).DataType = System.Type.GetType("System.String")
        Next
        Columns(0).ColumnName = "VNUMBER"
        Columns(1).ColumnName = "VTEXT"
        tbVariables.Columns.AddRange(Columns)

        ' Default value of the table
        tbVariablesDefaultValues(tbVariables)

        ' add rows for variables
        Dim rows(1) As String
        ' Adds five rows, "FV0" to "FV4", each with empty text. They are added after the default
        ' values are applied.
        For iloop As Integer = 0 To 4 Step 1
            rows(0) = "FV" & iloop.ToString
            rows(1) = ""
            ' Row values fill the columns in order: rows(0) goes to VNUMBER and rows(1) to VTEXT.
            tbVariables.Rows.Add(rows)
        Next
    End Sub
#End Region

#Region "Device programming"

    ''' <summary>
    ''' Get the file from the device (Master=True)
    ''' Send When Device programming = False
    ''' </summary>
    ''' <param name="strName"></param>
    ''' <param name="iNumberOfMarkings"></param>
    ''' <param name="strMode"></param>
    ''' <remarks></remarks>
    Public Overridable Sub LoadFile(ByVal strName As String, ByVal iNumberOfMarkings As Integer, ByVal strMode As String)

    End Sub

    ''' <summary>
    ''' Mark File (Master=True)
    ''' Send When Device programming = False
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub MarkFile()

    End Sub

    ''' <summary>
    ''' Get the file from the device (Master=True) and Mark It if EngravingOptions.PERMANENT = True
    ''' </summary>
    ''' <param name="strName"></param>
    ''' <param name="iNumberOfMarkings"></param>
    ''' <param name="strMode"></param>
    ''' <remarks></remarks>
    Public Overridable Sub LoadAndMarkFile(ByVal strName As String, ByVal iNumberOfMarkings As Integer, ByVal strMode As String)

    End Sub

    ''' <summary>
    ''' Set the mode of the device
    ''' </summary>
    ''' <param name="strMode"></param>
    ''' <remarks></remarks>
    Public Overridable Sub SetMode(ByVal strMode As String)

    End Sub
#End Region

#Region "Conversion methods"

    ''' <summary>
    ''' Initializes the table of Characters
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitTabCarac()
        Dim iloop As Integer

        ' put the ASCII code
        For iloop = 0 To 25 Step 1
            ' Value 0 maps to "A" and value 25 maps to "Z", because ChrW(65) is "A".
            strCaracAlphabetic(iloop) = ChrW(iloop + 65)
        Next

        For iloop = 0 To 9 Step 1
            ' The Integer is implicitly converted to the text "0" to "9".
            strCaracAlphanumeric(iloop) = iloop
        Next
        For iloop = 10 To 35 Step 1
            ' 10 + 55 = 65, so values 10 to 35 map to "A" to "Z".
            strCaracAlphanumeric(iloop) = ChrW(iloop + 55)
        Next

        For iloop = 0 To 9 Step 1
            strCaracHexadecimal(iloop) = iloop
        Next
        For iloop = 10 To 15 Step 1
            ' Values 10 to 15 map to "A" to "F".
            strCaracHexadecimal(iloop) = ChrW(iloop + 55)
        Next
    End Sub

    ''' <summary>
    ''' Transform a Numeric Variable in a String formated
    ''' </summary>
    ''' <param name="iNumeric"></param>
    ''' <param name="iMaxDigits"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConvertFromIntegerToNumeric(ByVal iNumeric As Integer, ByVal iMaxDigits As Integer) As String
        Dim strValue As String
        Dim LenVal As Integer
        ' put the value in string
        strValue = iNumeric
        LenVal = iMaxDigits
        ' format the value at "Maxdigits"
        Do While strValue.Length < LenVal
            strValue = "0" & strValue
        Loop
        ConvertFromIntegerToNumeric = strValue
    End Function

    ''' <summary>
    ''' Transform a Alphabetic Variable in a String formated 
    ''' </summary>
    ''' <param name="iAlphabetic"></param>
    ''' <param name="iMaxDigits"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConvertFromIntegerToAlphabetic(ByVal iAlphabetic As Integer, ByVal iMaxDigits As Integer, _
                                            Optional ByVal StartValue As Boolean = False) As String

        Dim iloop As Integer
        Dim tabseq() As String
        Dim Retval As String
        Dim Number As Integer
        Dim Max As Integer

        iloop = 0
        Number = iAlphabetic

        ' if first sequence
        If StartValue = False Then
            ' Do...Loop While runs at least once, so 0 gives the single digit "A".
            Do
                ' compute the table dynamically
                ReDim Preserve tabseq(iloop)
                ' put the remaining in tab
                tabseq(iloop) = Number Mod 26
                ' compute value to divide by twenty-six
                Number = Math.Floor(Number / 26)
                'count the number of column
                iloop = iloop + 1

                ' loop until the variable is 0
            Loop While Number >= 1

        Else ' if subsequence
            ' take the max of digits
            ReDim tabseq(iMaxDigits - 1)
            ' Exactly iMaxDigits digits are produced and higher digits are dropped, so the result
            ' is the value modulo 26^iMaxDigits. For example, 700 = 1*676 + 0*26 + 24 gives "BAY"
            ' in the first branch, but with 2 digits it gives "AY".
            For iloop = 0 To iMaxDigits - 1
                ' put the remaining in tab
                tabseq(iloop) = Number Mod 26
                ' compute value to divide by twenty-six
                Number = Math.Floor(Number / 26)
            Next
        End If

        ' tabseq holds the digits least significant first, so it is read from the last index back
        ' to 0.
        Max = tabseq.Length - 1

        For iloop = Max To 0 Step -1
            ' tabseq holds the digits as strings. Each one is converted back to an Integer when it
            ' is used as an index.
            Retval = Retval & strCaracAlphabetic(tabseq(iloop))
        Next

        ' Padding uses "A" because "A" is the digit 0 here, so padding never changes the value.
        ' For example, 27 with 4 digits gives "AABB".
        Do While Retval.Length < iMaxDigits
            Retval = "A" & Retval
        Loop

        ConvertFromIntegerToAlphabetic = Retval

    End Function

    ''' <summary>
    ''' Transform a Alphanumeric Variable in a String formated
    ''' </summary>
    ''' <param name="iAlphanum"></param>
    ''' <param name="iMaxDigits"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConvertFromIntegerToAlphanumeric(ByVal iAlphanum As Integer, ByVal iMaxDigits As Integer, _
                                            Optional ByVal StartValue As Boolean = False) As String

        Dim iloop As Integer
        Dim tabseq() As String
        Dim Retval As String
        Dim Number As Integer
        Dim Max As Integer

        iloop = 0
        Number = iAlphanum

        ' if first sequence
        If StartValue = False Then
            ' Base 36 with "0" to "9" then "A" to "Z". For example, 100 = 2*36 + 28 gives {28, 2},
            ' which produces "2S", and 35 gives "Z".
            Do
                ' compute the table dynamically
                ReDim Preserve tabseq(iloop)
                ' put the remaining in tab
                tabseq(iloop) = Number Mod 36
                ' compute value to divide by thirty-six
                Number = Math.Floor(Number / 36)
                'count the number of column
                iloop = iloop + 1

                ' loop until the variable is 0
            Loop While Number >= 1


        Else ' if subsequence
            ' take the max of digits
            ReDim tabseq(iMaxDigits - 1)
            ' Keeps only the low iMaxDigits digits. For example, 1296 (36^2) with 2 digits gives
            ' "00".
            For iloop = 0 To iMaxDigits - 1
                ' put the remaining in tab
                tabseq(iloop) = Number Mod 36
                ' compute value to divide by thirty-six
                Number = Math.Floor(Number / 36)
            Next
        End If

        Max = tabseq.Length - 1

        For iloop = Max To 0 Step -1
            Retval = Retval & strCaracAlphanumeric(tabseq(iloop))
        Next

        ' "0" is the digit 0 in this base, so padding keeps the value. For example, 100 with 4
        ' digits gives "002S".
        Do While Retval.Length < iMaxDigits
            Retval = "0" & Retval
        Loop

        ConvertFromIntegerToAlphanumeric = Retval

    End Function

    ''' <summary>
    ''' Transform a Hexadecimal Variable in a String formated
    ''' </summary>
    ''' <param name="iHexadecimal"></param>
    ''' <param name="iMaxDigits"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConvertFromIntegerToHexadecimal(ByVal iHexadecimal As Integer, ByVal iMaxDigits As Integer, _
                                            Optional ByVal StartValue As Boolean = False) As String

        Dim iloop As Integer
        ' This initial size is never what gets read. The first branch shrinks the array to one
        ' element at ReDim Preserve tabseq(0), and the second branch recreates it.
        Dim tabseq(iMaxDigits - 1) As String
        Dim Retval As String
        Dim Number As Integer
        Dim Max As Integer

        iloop = 0
        Number = iHexadecimal

        ' if first sequence
        If StartValue = False Then
            ' For example, 255 gives {15, 15}, which produces "FF". With 4 digits that becomes
            ' "00FF".
            Do
                ' compute the table dynamically
                ReDim Preserve tabseq(iloop)
                ' put the remaining in tab
                tabseq(iloop) = Number Mod 16
                ' compute value to divide by sixteen
                Number = Math.Floor(Number / 16)
                'count the number of column
                iloop = iloop + 1

                ' loop until the variable is 0
            Loop While Number >= 1

        Else ' if subsequence
            ' take the max of digits

            ReDim tabseq(iMaxDigits - 1)
            ' Keeps only the low iMaxDigits digits. For example, 4096 (hex 1000) with 3 digits
            ' gives "000".
            For iloop = 0 To iMaxDigits - 1
                ' put the remaining in tab
                tabseq(iloop) = Number Mod 16
                ' compute value to divide by sixteen
                Number = Math.Floor(Number / 16)
            Next
        End If

        Max = tabseq.Length - 1

        For iloop = Max To 0 Step -1
            Retval = Retval & strCaracHexadecimal(tabseq(iloop))
        Next

        Do While Retval.Length < iMaxDigits
            Retval = "0" & Retval
        Loop

        ConvertFromIntegerToHexadecimal = Retval

    End Function

    ''' <summary>
    ''' Encode setup -> ezm file with firmware 4.X to External Format
    ''' </summary>
    ''' <param name="Hexafile"></param>
    ''' <remarks></remarks>
    Public Overridable Sub PutFileConfig(ByVal Hexafile As String)

    End Sub

    ''' <summary>
    ''' Move the stylus on X and Y
    ''' </summary>
    ''' <param name="strMoveInstr">
    ''' strMoveInstr is a Array containing X and Y Axis
    ''' format of the array
    ''' "X" multiplication factor x "Y" 
    ''' </param>
    ''' <remarks>
    ''' </remarks>
    Public Overridable Sub MoveStylus(ByVal strMoveInstr As String)

    End Sub

    ''' <summary>
    ''' Move the Z axis
    ''' </summary>
    ''' <param name="strMoveInstr"></param>
    ''' <remarks></remarks>
    Public Overridable Sub MoveZAxis(ByVal strMoveInstr As String)

    End Sub

    ''' <summary>
    ''' Move the DMC
    ''' </summary>
    ''' <param name="strMoveInstr"></param>
    ''' <remarks></remarks>
    Public Overridable Sub MoveDMC(ByVal strMoveInstr As String)

    End Sub

    ''' <summary>
    ''' Check if Machine is autonomous
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Function MachineIsAutonomous() As Boolean

    End Function

    ''' <summary>
    ''' Gives the String value to send to Set Output
    ''' </summary>
    ''' <returns>String. If Firmware = 3.7 return "" else Bit 0 & ";" & Bit 1 & ";" & Bit 2 & ";" & Bit 3 & ";" </returns>
    ''' <remarks></remarks>
    Public Overridable Function instrSetOutputs() As String

    End Function

    ''' <summary>
    ''' Get CU Available Options
    ''' Should be Called before Using instrCUOptions
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub GetAvailableCUOptions()

    End Sub


    ''' <summary>
    ''' Get the list of CU options available
    ''' </summary>
    ''' <returns>a String from CU options list</returns>
    ''' <remarks></remarks>
    Public Overridable Function instrCUOptions() As String

    End Function
    ''' <summary>
    ''' Convert a datacollection into a displayable string to Preview (Text2Preview format)
    ''' </summary>
    ''' <param name="DataCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function DataCollectionToDisplayedBlockText(ByVal DataCollection As Collection, Optional bReversePreview As Boolean = False) As String
        Dim ipos As Integer
        Dim astr(1) As String
        Dim astrbkp As String
        Dim Result As String = ""

        ' A Collection is indexed from 1, so the loop runs from 1 to Count.
        For ipos = 1 To DataCollection.Count
            ' Each item is "tag" & LF & "value". Anything after a second LF is ignored.
            astr = CStr(DataCollection(ipos)).Split(Chr(10))
            If astr.Length > 1 Then
                astrbkp = astr(1)
            Else
                ' When an item has no LF, the tag itself is used as the value. For example, an
                ' item "Counter" alone displays as "[KCounter]".
                astrbkp = astr(0)
            End If

            ' Items whose tag matches no Case add nothing to the result.
            Select Case astr(0)
                Case "FreeText"
                    ' In reverse mode each piece is prepended, so the items appear in reverse
                    ' order while each piece keeps its own text. For example, "FreeText"/"AB"
                    ' followed by "Counter"/"3" gives "AB[K3]" normally and "[K3]AB" in reverse.
                    If Not bReversePreview Then
                        Result = Result + astrbkp
                    Else
                        Result = astrbkp + Result
                    End If

                Case "Counter"
                    If Not bReversePreview Then
                        Result = Result + "[K" + astrbkp + "]"
                    Else
                        Result = "[K" + astrbkp + "]" + Result
                    End If

                Case "UCVariable"
                    If Not bReversePreview Then
                        Result = Result + "[V" + astrbkp + "]"
                    Else
                        Result = "[V" + astrbkp + "]" + Result
                    End If

                ' The lowercase "k" here and "v" below keep file counters and file variables apart
                ' from the uppercase "K" and "V" forms.
                Case "FileCounter"
                    If Not bReversePreview Then
                        Result = Result + "[k" + astrbkp + "]"
                    Else
                        Result = "[k" + astrbkp + "]" + Result
                    End If

                Case "FileVariable"
                    If Not bReversePreview Then
                        Result = Result + "[v" + astrbkp + "]"
                    Else
                        Result = "[v" + astrbkp + "]" + Result
                    End If

                Case "Q"
                    If Not bReversePreview Then
                        Result = Result + "[" + astrbkp + "]"
                    Else
                        Result = "[" + astrbkp + "]" + Result
                    End If

                Case "YS", "MS", "DS", "JS", "HS"
                    If Not bReversePreview Then
                        Result = Result + "[" + astrbkp + "]"
                    Else
                        Result = "[" + astrbkp + "]" + Result
                    End If

                Case "DD", "MM", "YYYY", "hh", "mm", "ss", "WW", "CCC"
                    If Not bReversePreview Then
                        Result = Result + "[" + astrbkp + "]"
                    Else
                        Result = "[" + astrbkp + "]" + Result
                    End If

                Case "Database"
                    If Not bReversePreview Then
                        Result = Result + "[F" + astrbkp + "]"
                    Else
                        Result = "[F" + astrbkp + "]" + Result
                    End If

                Case "MAC", "IP", "SN", "UN", "HN", "CM", "NM"
                    If Not bReversePreview Then
                        Result = Result + "[" + astrbkp + "]"
                    Else
                        Result = "[" + astrbkp + "]" + Result
                    End If

                ' The stored value is ignored and the marker is always "[MD]".
                Case "MD"
                    If Not bReversePreview Then
                        Result = Result + "[MD]"
                    Else
                        Result = "[MD]" + Result
                    End If

                Case "Vm"
                    If Not bReversePreview Then
                        Result = Result + "[" + astrbkp + "]"
                    Else
                        Result = "[" + astrbkp + "]" + Result
                    End If

                Case "Production"
                    If Not bReversePreview Then
                        Result = Result + "[P" + astrbkp + "]"
                    Else
                        Result = "[P" + astrbkp + "]" + Result
                    End If

                Case "UID", "GS", "RS", "EOT"
                    If Not bReversePreview Then
                        Result = Result + "[" + astrbkp + "]"
                    Else
                        Result = "[" + astrbkp + "]" + Result
                    End If

                ' As with FreeText, the value is inserted as-is, without brackets.
                Case "[)>"
                    If Not bReversePreview Then
                        Result = Result + astrbkp
                    Else
                        Result = astrbkp + Result
                    End If

            End Select
        Next

        DataCollectionToDisplayedBlockText = Result
    End Function

    ''' <summary>
    ''' Convert a BlockText into collections
    ''' </summary>
    ''' <param name="BlockText"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' This format exists for backward compatibility
    ''' </remarks>
    Public Overridable Function BlockTextToDataCollection(ByVal BlockText As String) As Collection
        Dim iLoop As Integer
        Dim Result As New Collection

        ' Pieces of the block text are separated by Chr(12), the form feed character.
        Dim tmpstrgarray() As String = BlockText.Split(Chr(12))

        For iLoop = 0 To tmpstrgarray.GetUpperBound(0)
            ' Empty pieces and pieces that are exactly two double quotes are skipped.
            If Not tmpstrgarray(iLoop) = "" AndAlso Not tmpstrgarray(iLoop) = """""" Then
                ' add the variable in the collection
                Result.Add(tmpstrgarray(iLoop), iLoop.ToString, Nothing, Nothing)
            End If

        Next

        BlockTextToDataCollection = Result
    End Function

    ''' <summary>
    ''' Check if current connection is the master connection
    ''' </summary>
    ''' <returns>Boolean - True if connection is Master, False otherwise</returns>
    ''' <remarks></remarks>
    Public Overridable Function ConnectionIsMaster() As Boolean

    End Function
#End Region

End Class
