' Translates one line-oriented program file into DataTable rows: a single file row for settings
' that cover the whole file, one block row per BLOCK section, and rows in the counter and
' file-variable tables. Each line is first checked for four special identifiers, whose payload is
' split into fields. Any other line is tried against the RENRENIA regex table in index order, and
' the index of the pattern that handles it selects which columns TypeMatching fills. State carried
' from line to line is the current block row, a block counter that starts at -1, and two flags
' that mark before-origin and after-origin sections. A BLOCK line must come before the lines that
' fill that block, and the block reaches tbBlock only when its PAUSE line is read.
Imports System.Text.RegularExpressions
Imports System.IO
Imports CommonStructure

Partial Public Class ControlUnitConfigurator
    Inherits Uc

#Region "Methods"

    ''' <summary>
    ''' Convert the .renrenia file in a .xml file to be easily edited in a grid
    ''' </summary>
    ''' <param name="strFilePath">The .renrenia file path</param>
    Public Overrides Sub ConvertToDatabaseFormat(ByVal strFilePath As String, _
                                               ByRef rowFile As DataRow, _
                                               ByRef tbBlock As DataTable, _
                                               ByRef tbFileCounters As DataTable, _
                                               ByRef tbFileVariables As DataTable)
        '-------------
        'Declarations
        '-------------
        Dim rowBlock As DataRow
        ' strText receives the composed text built from a TEXT line's collection; it is written
        ' and read only inside the TEXT case.
        Dim strText As String
        ' strLine holds the line being parsed; the FILEVAR and FILEKOUNTER cases cut it by fixed
        ' character offsets instead of reading regex groups.
        Dim strLine As String
        ' regExpMatch holds the match for whichever RENRENIA pattern is being tried, and every
        ' TypeMatching call and Groups lookup in the Select reads its named groups from it.
        Dim regExpMatch As Match
        ' tmpInteger has two roles. In the special-identifier search it ends as the index of the
        ' identifier found, or 3 when none is found. For a standard line it is then reused as the
        ' upper bound of the RENRENIA table.
        Dim tmpInteger As Integer
        ' lngTmp holds the IndexOf result of the last identifier tested, so -1 after the search
        ' means no identifier was found on the line.
        Dim lngTmp As Long
        ' Set by the BEGIN BEFOREORIGIN pattern and cleared by END BEFOREORIGIN. While it is True,
        ' origin lines (cases 31, 33 and 35) write to the BEFORE columns of the file row. It is
        ' tested before the after-origin flag, so if both were set the before columns would win.
        Dim blnBEFOREORIGIN As Boolean = False
        ' Counterpart flag for the after-origin section. Origin lines read while it is set reach
        ' the AFTER columns through the fourth TypeMatching argument. Origin lines outside both
        ' sections are matched but store nothing.
        Dim blnAFTERORIGIN As Boolean = False
        'Strings to find for interpreting spcial lines
        Dim ImageString As String = "!T500WImage:"
        ' Each identifier marks a line whose payload is split on character code 1 instead of being
        ' matched with a regex. Its position in lstSpecialIdentifier decides which branch of the
        ' Select below handles the line.
        Dim DbProfileString As String = "!T500WDatabaseProfile:"
        Dim HistoProfileString As String = "!T500WHistoProfile:"
        Dim FunctionUnavailableString As String = "!T500WFunctionUnavailable:"
        ' Declared with upper bound 3, so it holds four identifiers at indexes 0 to 3. The index
        ' found by the search loop is used directly as the Select Case value, so the assignments
        ' below must stay in the order of cases 0 IMAGE, 1 DB PROFILE, 2 HISTOGRAM PROFILE and 3
        ' FUNCTION UNAVAILABLE.
        Dim lstSpecialIdentifier(3) As String   'This is also the index
        'Set Values
        lstSpecialIdentifier(0) = ImageString
        lstSpecialIdentifier(1) = DbProfileString
        lstSpecialIdentifier(2) = HistoProfileString
        lstSpecialIdentifier(3) = FunctionUnavailableString
        ' Zero-based position of the current block in the file. It stays -1 until the first BLOCK
        ' line, and the speed cases use that -1 to send settings read before any block to the file
        ' row instead of a block row. Each BLOCK line adds one, so the first block gets position
        ' 0, the second 1, and so on.
        Dim lngLineProgressive As Long = -1

        '------
        'Start
        '------
        'File directory path on the file row
        rowFile("FilePath") = System.IO.Path.GetDirectoryName(strFilePath)
        'File name (without extension) on the file row
        rowFile("FileName") = System.IO.Path.GetFileNameWithoutExtension(strFilePath)
        'Read the file line by line and do the translation
        Using reader As New StreamReader(strFilePath, System.Text.Encoding.UTF8)
        ' The With block lets .ReadLine and .Close refer to the reader that the Using opened with
        ' UTF-8 as its encoding, so the text is decoded before any matching.
        With reader
            ' Priming read before the loop. ReadLine returns Nothing at the end of the stream, so
            ' an empty file skips the loop and leaves only FilePath and FileName set on the file
            ' row.
            strLine = .ReadLine
            'Cycle on every line of the file
            While strLine IsNot Nothing
                'Cycle to find special strings on a line
                'Add a loop ( >>> tmpInteger = tmpInteger + 1).
                'It cycles while a special string is found or the list of special strings is finished
                tmpInteger = -1
                ' Linear search over the four identifiers. For a line that holds only the
                ' histogram-profile identifier, indexes 0 and 1 give -1, index 2 gives a position,
                ' and the loop stops with tmpInteger = 2. For a line with no identifier, the loop
                ' stops at the upper bound 3 with lngTmp still -1, and the If below uses that to
                ' tell the two outcomes apart.
                Do
                    tmpInteger = tmpInteger + 1
                    ' IndexOf searches the whole line, not only its start, so an identifier after
                    ' leading spaces is still detected. When a line contains more than one
                    ' identifier, the first in list order wins.
                    lngTmp = strLine.IndexOf(lstSpecialIdentifier(tmpInteger))
                Loop Until lngTmp <> -1 Or _
                tmpInteger = lstSpecialIdentifier.GetUpperBound(0)
                'If found, strip the identifier and interpret the string
                If lngTmp <> -1 Then
                    'Strip the identifier and interpret the string
                    Dim strLineTmp() As String
                    ' Substring drops as many characters from the start of the line as the
                    ' identifier has, and Split on character code 1 then yields the fields. For a
                    ' line that begins with the identifier, field 0 is the text after it up to the
                    ' first separator. A line with no separator gives a single field.
                    strLineTmp = strLine.Substring(lstSpecialIdentifier(tmpInteger).Length).Split(ChrW(1))
                    'Cycle on the found strings
                    'Set eventual default values
                    Select Case tmpInteger
                        ' IMAGE copies the fields as strings in a fixed order. A payload with
                        ' fewer than five fields throws IndexOutOfRangeException at the first
                        ' missing index.
                        Case 0  'IMAGE
                            'The string is composed by this number of fields:
                            '         image full path, X, Y, width, height, [Opacity]. The first 5 are obligatory.
                            'Save the data in the row file
                            rowFile("Image") = strLineTmp(0)
                            ' imgX, imgY, imgWidth and imgHeight are assigned the raw field
                            ' strings, so any conversion to numbers depends on the column types of
                            ' the file row.
                            rowFile("imgX") = strLineTmp(1)
                            rowFile("imgY") = strLineTmp(2)
                            rowFile("imgWidth") = strLineTmp(3)
                            rowFile("imgHeight") = strLineTmp(4)
                            ' GetUpperBound(0) = 5 means exactly six fields. With five fields
                            ' imgOpacity is left as it was, and with seven or more fields it is
                            ' also left unset.
                            If strLineTmp.GetUpperBound(0) = 5 Then
                                rowFile("imgOpacity") = strLineTmp(5)
                            End If
                        ' DB PROFILE and HISTOGRAM PROFILE keep only field 0; any further fields
                        ' after a separator are ignored.
                        Case 1  'DB PROFILE
                            rowFile("DatabaseProfile") = strLineTmp(0)
                        Case 2  'HISTOGRAM PROFILE
                            rowFile("HistoProfile") = strLineTmp(0)
                        ' FUNCTION UNAVAILABLE writes to rowBlock, the row created by the most
                        ' recent BLOCK line, so this marker has to follow a BLOCK line. It turns
                        ' that block off by setting both FUNCTIONAVAILABLE and STATE.
                        Case 3  'FUNCTION UNAVAILABLE
                            'Set the function 
                            rowBlock("FUNCTIONAVAILABLE") = "FALSE"
                            rowBlock("STATE") = "OFF"
                        Case Else
                    End Select
                Else
                    'No special string found then interpret the standard string
                    tmpInteger = RENRENIA.GetUpperBound(0)
                    For intIndex As Integer = 0 To tmpInteger
                        ' A failed match moves on to the next index. A successful match supplies
                        ' the named groups that the chosen case reads.
                        regExpMatch = Regex.Match(strLine, RENRENIA(intIndex).RENRENIASyntax)
                        If regExpMatch.Success Then
                            ' The case numbers are positions in the RENRENIA table, not the order
                            ' in which the syntax appears in a file, which is why they appear out
                            ' of sequence below.
                            Select Case intIndex
                                Case 0  'EMPTY LINE: nothing to interpret
                                Case 4 'EMPTY LINE 1
                                Case 5 'EMPTY LINE 2
                                Case 6 'BLOCK
                                    ' BLOCK starts a new block. The counter advances before the
                                    ' row is made, so BLOCKPOSITION is 0 for the first block. The
                                    ' row is created with NewRow but not added; it reaches tbBlock
                                    ' only in the PAUSE case, so a block with no PAUSE line is
                                    ' never added.
                                    lngLineProgressive = lngLineProgressive + 1
                                    'Add a new row to block table
                                    rowBlock = tbBlock.NewRow
                                    ' Block rows store the same directory as the file row's
                                    ' FilePath. Block FILENAME keeps the extension while the file
                                    ' row's FileName drops it, so the two names differ for the
                                    ' same file.
                                    rowBlock("FILEPATH") = System.IO.Path.GetDirectoryName(strFilePath)
                                    rowBlock("FILENAME") = System.IO.Path.GetFileName(strFilePath) 'with extension
                                    ' BLOCKPOSITION keeps the order in which blocks appear in the
                                    ' file as a zero-based number.
                                    rowBlock("BLOCKPOSITION") = lngLineProgressive
                                    'Save the following values in the row block                 
                                    TypeMatching(rowBlock, "STATE", regExpMatch, "")
                                    ' STATE, BLOCKTYPE, LABEL and L2R come from named groups of
                                    ' the BLOCK pattern. The BLOCKTYPE stored here is what the
                                    ' later type checks compare against, although the figure and
                                    ' function cases overwrite it.
                                    TypeMatching(rowBlock, "BLOCKTYPE", regExpMatch, "")
                                    TypeMatching(rowBlock, "LABEL", regExpMatch, "")
                                    TypeMatching(rowBlock, "L2R", regExpMatch, "")
                                ' The origin flags change only on these BEGIN and END lines, so a
                                ' missing END line leaves its flag set for the rest of the file.
                                Case 8 'BEGIN AFTERORIGIN
                                    blnAFTERORIGIN = True
                                Case 2 'BEGIN BEFOREORIGIN
                                    blnBEFOREORIGIN = True
                                ' PAUSE closes a block: after its group is stored, the row is
                                ' added to tbBlock. Because rowBlock is a reference, lines that
                                ' come after PAUSE and before the next BLOCK still change the same
                                ' row, which is already in the table.
                                Case 7 'PAUSE
                                    TypeMatching(rowBlock, "PAUSE", regExpMatch, "")
                                    'Add the row block to block table
                                    tbBlock.Rows.Add(rowBlock)
                                Case 9 'END AFTERORIGIN
                                    blnAFTERORIGIN = False
                                Case 3 'END BEFOREORIGIN
                                    blnBEFOREORIGIN = False
                                ' File comments go to the file row whatever block is current.
                                Case 1 'FILE COMMENT
                                    TypeMatching(rowFile, "FileComments", regExpMatch, "")
                                Case 13 'FONT
                                    ' For a FIGURE block whose FIGURETYPE is LOGO, the font group
                                    ' is stored in the LOGO column instead of FONT; every other
                                    ' block stores FONT. Height, spacing, compression,
                                    ' justification, effect, italic and constant step are stored
                                    ' for every block type.
                                    If rowBlock("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then
                                        If rowBlock("FIGURETYPE") = FIGURETYPE.LOGO(RENRENIAWritingMode.HumanReadable) Then
                                            TypeMatching(rowBlock, "LOGO", regExpMatch, "")
                                        Else
                                            TypeMatching(rowBlock, "FONT", regExpMatch, "")
                                        End If
                                    Else
                                        TypeMatching(rowBlock, "FONT", regExpMatch, "")
                                    End If
                                    TypeMatching(rowBlock, "HEIGHT", regExpMatch, "")
                                    TypeMatching(rowBlock, "SPACING", regExpMatch, "")
                                    TypeMatching(rowBlock, "COMPRESSION", regExpMatch, "")
                                    TypeMatching(rowBlock, "JUSTIFICATION", regExpMatch, "")
                                    TypeMatching(rowBlock, "EFFECT", regExpMatch, "")
                                    TypeMatching(rowBlock, "ITALIC", regExpMatch, "")
                                    TypeMatching(rowBlock, "CONSTANTSTEP", regExpMatch, "")
                                ' Several ANGLE patterns (indexes 16 to 23) can match one line.
                                ' Each case checks the current block's type and, if the type does
                                ' not fit, uses Continue For so the next RENRENIA index is tried
                                ' on the same line. This case accepts LINEAR and FIGURE blocks.
                                Case 17 'ANGLE for LINEAR and FIGURE
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.LINEAR(RENRENIAWritingMode.HumanReadable) AndAlso _
                                        rowBlock("BLOCKTYPE") <> BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    ' A plain number is stored as ANGLE and flagged NO. Anything
                                    ' else is treated as a variable expression:
                                    ' DataStringToCollection fills a collection from the group
                                    ' text, and GetStringFromDataCollection turns it back into one
                                    ' string. That string and the variable number taken from it
                                    ' are then stored and flagged YES.
                                    If IsNumeric(regExpMatch.Groups("ANGLE").Value) Then
                                        TypeMatching(rowBlock, "ANGLE", regExpMatch, "")
                                        ' The INTERPRETED columns hold the strings YES or NO, not
                                        ' Booleans, and NO marks a literal value.
                                        rowBlock("ANGLEINTERPRETED") = "NO"
                                    Else
                                        Dim colAngle As New Collection
                                        ' In the angle cases the Boolean result of
                                        ' DataStringToCollection is not checked, unlike the TEXT
                                        ' case, which branches on it.
                                        DataStringToCollection(regExpMatch.Groups("ANGLE").ToString, colAngle)
                                        Dim strAngle As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colAngle, strAngle)
                                        'Angle string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nnZ}
                                        'Angle variable number is in field 2
                                        rowBlock("ANGLECOMPOSED") = strAngle
                                        ' For a composed string of the form A, line feed, B, line
                                        ' feed, C followed by a final character, Remove drops that
                                        ' final character. Split on line feed then gives A, B and
                                        ' C, and index 1 picks B. A composed string with no line
                                        ' feed has no index 1 and throws IndexOutOfRangeException.
                                        rowBlock("ANGLEVARIABLENUMBER") = strAngle.Remove(strAngle.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("ANGLEINTERPRETED") = "YES"
                                    End If
                                    ' Unlike most cases, this one ends with Continue For even
                                    ' after storing the angle. Later indexes, including the other
                                    ' ANGLE patterns, still test the same line, and their own
                                    ' checks decide whether they store anything.
                                    Continue For
                                ' CIRCULAR angle uses the same numeric-or-variable split as above
                                ' and then reads the circle layout fields. This case has no
                                ' trailing Continue For, so once it handles a line the search
                                ' ends.
                                Case 16 'ANGLE for CIRCULAR
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.CIRCULAR(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    If IsNumeric(regExpMatch.Groups("ANGLE").Value) Then
                                        TypeMatching(rowBlock, "ANGLE", regExpMatch, "")
                                        rowBlock("ANGLEINTERPRETED") = "NO"
                                    Else
                                        Dim colAngle As New Collection
                                        DataStringToCollection(regExpMatch.Groups("ANGLE").ToString, colAngle)
                                        Dim strAngle As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colAngle, strAngle)
                                        'Angle string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Angle variable number is in field 2
                                        rowBlock("ANGLECOMPOSED") = strAngle
                                        rowBlock("ANGLEVARIABLENUMBER") = strAngle.Remove(strAngle.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("ANGLEINTERPRETED") = "YES"
                                    End If
                                    ' Radius, Y coefficient, text position on the circle and
                                    ' marking sense are read only for a CIRCULAR block, because
                                    ' the check above returns to the loop first for any other
                                    ' type.
                                    TypeMatching(rowBlock, "RADIUS", regExpMatch, "")
                                    TypeMatching(rowBlock, "YCOEFF", regExpMatch, "")
                                    TypeMatching(rowBlock, "TEXTPOSITIONONCIRCLE", regExpMatch, "")
                                    TypeMatching(rowBlock, "MARKINGSENSE", regExpMatch, "")
                                ' Cases 19 and 18 both accept only a CODE2D block whose CODETYPE
                                ' is DATAMATRIX. Index 18 is tried first, so when its pattern
                                ' matches it handles the line and also stores PATTERN and
                                ' DELTASIZECELL. This case handles DataMatrix lines that pattern
                                ' 18 does not match.
                                Case 19 'ANGLE for DMC
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                        ' BLOCKTYPE is checked first, and CODETYPE is compared
                                        ' only when the block is CODE2D.
                                        Continue For
                                    ElseIf rowBlock("CODETYPE") <> CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    TypeMatching(rowBlock, "DATAMATRIXDIMENSIONS", regExpMatch, "")
                                    TypeMatching(rowBlock, "CELLSIZE", regExpMatch, "")
                                    TypeMatching(rowBlock, "DATAMATRIXDIRECTION", regExpMatch, "")
                                    ' Dimensions, cell size and direction are stored before the
                                    ' angle, and the angle follows the same numeric-or-variable
                                    ' rule as case 17.
                                    If IsNumeric(regExpMatch.Groups("ANGLE").Value) Then
                                        TypeMatching(rowBlock, "ANGLE", regExpMatch, "")
                                        rowBlock("ANGLEINTERPRETED") = "NO"
                                    Else
                                        Dim colAngle As New Collection
                                        DataStringToCollection(regExpMatch.Groups("ANGLE").ToString, colAngle)
                                        Dim strAngle As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colAngle, strAngle)
                                        'Angle string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Angle variable number is in field 2
                                        rowBlock("ANGLECOMPOSED") = strAngle
                                        rowBlock("ANGLEVARIABLENUMBER") = strAngle.Remove(strAngle.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("ANGLEINTERPRETED") = "YES"
                                    End If
                                    ' RATTRAPAGEJEUMECA is stored after the angle in every 2D-code
                                    ' case from 18 to 22.
                                    TypeMatching(rowBlock, "RATTRAPAGEJEUMECA", regExpMatch, "")
                                Case 18 'ANGLE for DMC
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    ElseIf rowBlock("CODETYPE") <> CODETYPE.DATAMATRIX(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    TypeMatching(rowBlock, "DATAMATRIXDIMENSIONS", regExpMatch, "")
                                    TypeMatching(rowBlock, "CELLSIZE", regExpMatch, "")
                                    TypeMatching(rowBlock, "DATAMATRIXDIRECTION", regExpMatch, "")
                                    If IsNumeric(regExpMatch.Groups("ANGLE").Value) Then
                                        TypeMatching(rowBlock, "ANGLE", regExpMatch, "")
                                        rowBlock("ANGLEINTERPRETED") = "NO"
                                    Else
                                        Dim colAngle As New Collection
                                        DataStringToCollection(regExpMatch.Groups("ANGLE").ToString, colAngle)
                                        Dim strAngle As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colAngle, strAngle)
                                        'Angle string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Angle variable number is in field 2
                                        rowBlock("ANGLECOMPOSED") = strAngle
                                        rowBlock("ANGLEVARIABLENUMBER") = strAngle.Remove(strAngle.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("ANGLEINTERPRETED") = "YES"
                                    End If
                                    TypeMatching(rowBlock, "RATTRAPAGEJEUMECA", regExpMatch, "")
                                    TypeMatching(rowBlock, "PATTERN", regExpMatch, "")
                                    TypeMatching(rowBlock, "DELTASIZECELL", regExpMatch, "")
                                ' QRCODE and MQRCODE share this pattern. Both reuse the
                                ' DATAMATRIXDIMENSIONS, CELLSIZE and DATAMATRIXDIRECTION columns
                                ' and add QRECLEVEL.
                                Case 20 'ANGLE for QRCODE ed MQRCode
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    ElseIf rowBlock("CODETYPE") <> CODETYPE.QRCODE(RENRENIAWritingMode.HumanReadable) AndAlso _
                                        rowBlock("CODETYPE") <> CODETYPE.MQRCODE(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    TypeMatching(rowBlock, "DATAMATRIXDIMENSIONS", regExpMatch, "")
                                    TypeMatching(rowBlock, "CELLSIZE", regExpMatch, "")
                                    TypeMatching(rowBlock, "DATAMATRIXDIRECTION", regExpMatch, "")
                                    If IsNumeric(regExpMatch.Groups("ANGLE").Value) Then
                                        TypeMatching(rowBlock, "ANGLE", regExpMatch, "")
                                        rowBlock("ANGLEINTERPRETED") = "NO"
                                    Else
                                        Dim colAngle As New Collection
                                        DataStringToCollection(regExpMatch.Groups("ANGLE").ToString, colAngle)
                                        Dim strAngle As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colAngle, strAngle)
                                        'Angle string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Angle variable number is in field 2
                                        rowBlock("ANGLECOMPOSED") = strAngle
                                        rowBlock("ANGLEVARIABLENUMBER") = strAngle.Remove(strAngle.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("ANGLEINTERPRETED") = "YES"
                                    End If
                                    TypeMatching(rowBlock, "RATTRAPAGEJEUMECA", regExpMatch, "")
                                    TypeMatching(rowBlock, "QRECLEVEL", regExpMatch, "")
                                ' iQRCode reads the same fields as the QR case and adds the shape
                                ' and compression settings.
                                Case 21 'ANGLE for iQRCode
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    ElseIf rowBlock("CODETYPE") <> CODETYPE.IQRCODE(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    TypeMatching(rowBlock, "DATAMATRIXDIMENSIONS", regExpMatch, "")
                                    TypeMatching(rowBlock, "CELLSIZE", regExpMatch, "")
                                    TypeMatching(rowBlock, "DATAMATRIXDIRECTION", regExpMatch, "")
                                    If IsNumeric(regExpMatch.Groups("ANGLE").Value) Then
                                        TypeMatching(rowBlock, "ANGLE", regExpMatch, "")
                                        rowBlock("ANGLEINTERPRETED") = "NO"
                                    Else
                                        Dim colAngle As New Collection
                                        DataStringToCollection(regExpMatch.Groups("ANGLE").ToString, colAngle)
                                        Dim strAngle As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colAngle, strAngle)
                                        'Angle string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Angle variable number is in field 2
                                        rowBlock("ANGLECOMPOSED") = strAngle
                                        rowBlock("ANGLEVARIABLENUMBER") = strAngle.Remove(strAngle.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("ANGLEINTERPRETED") = "YES"
                                    End If
                                    TypeMatching(rowBlock, "RATTRAPAGEJEUMECA", regExpMatch, "")
                                    TypeMatching(rowBlock, "QRECLEVEL", regExpMatch, "")
                                    TypeMatching(rowBlock, "QRECLEVEL", regExpMatch, "")
                                    TypeMatching(rowBlock, "QRSHAPE", regExpMatch, "")
                                    TypeMatching(rowBlock, "QRCOMPRESSION", regExpMatch, "")
                                ' GridMatrix reads QRECLEVEL and its own GMCELLSIZE column instead
                                ' of DATAMATRIXDIMENSIONS and CELLSIZE, and it still shares
                                ' DATAMATRIXDIRECTION.
                                Case 22 'ANGLE for GridMatrix
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.CODE2D(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    ElseIf rowBlock("CODETYPE") <> CODETYPE.GRIDMATRIX(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    TypeMatching(rowBlock, "QRECLEVEL", regExpMatch, "")
                                    TypeMatching(rowBlock, "GMCELLSIZE", regExpMatch, "")
                                    TypeMatching(rowBlock, "DATAMATRIXDIRECTION", regExpMatch, "")
                                    If IsNumeric(regExpMatch.Groups("ANGLE").Value) Then
                                        TypeMatching(rowBlock, "ANGLE", regExpMatch, "")
                                        rowBlock("ANGLEINTERPRETED") = "NO"
                                    Else
                                        Dim colAngle As New Collection
                                        DataStringToCollection(regExpMatch.Groups("ANGLE").ToString, colAngle)
                                        Dim strAngle As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colAngle, strAngle)
                                        'Angle string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Angle variable number is in field 2
                                        rowBlock("ANGLECOMPOSED") = strAngle
                                        rowBlock("ANGLEVARIABLENUMBER") = strAngle.Remove(strAngle.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("ANGLEINTERPRETED") = "YES"
                                    End If
                                    TypeMatching(rowBlock, "RATTRAPAGEJEUMECA", regExpMatch, "")
                                ' DMC blocks keep their angle in separate DMCANGLE columns, so
                                ' ANGLE, ANGLECOMPOSED and ANGLEVARIABLENUMBER are not touched for
                                ' them. The numeric-or-variable rule is the same as for the other
                                ' angles.
                                Case 23 'DMC ANGLE for DMC
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.DMC(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    If IsNumeric(regExpMatch.Groups("DMCANGLE").Value) Then
                                        TypeMatching(rowBlock, "DMCANGLE", regExpMatch, "")
                                        rowBlock("DMCANGLEINTERPRETED") = "NO"
                                    Else
                                        Dim colAngle As New Collection
                                        DataStringToCollection(regExpMatch.Groups("DMCANGLE").ToString, colAngle)
                                        Dim strAngle As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colAngle, strAngle)
                                        'Angle string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Angle variable number is in field 2
                                        rowBlock("DMCANGLECOMPOSED") = strAngle
                                        rowBlock("DMCANGLEVARIABLENUMBER") = strAngle.Remove(strAngle.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("DMCANGLEINTERPRETED") = "YES"
                                    End If
                                    TypeMatching(rowBlock, "DMCRADIUS", regExpMatch, "")
                                    TypeMatching(rowBlock, "DMCTEXTORIENTATION", regExpMatch, "")
                                    TypeMatching(rowBlock, "DMCROTATION", regExpMatch, "")
                                    TypeMatching(rowBlock, "CHARBYROTATE", regExpMatch, "")
                                    TypeMatching(rowBlock, "TEMPODMC", regExpMatch, "")
                                ' Z patterns 24, 25 and 26 apply only to ZAXIS blocks. Index 24 is
                                ' tried first and also reads ZSTYLUSOUTINTENSITY, 25 reads the
                                ' same fields without it, and 26 accepts a variable in ZMOVE.
                                Case 24 'Z 1
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    TypeMatching(rowBlock, "ZMOVE", regExpMatch, "")
                                    TypeMatching(rowBlock, "ZABSOLUTEMOVE", regExpMatch, "")
                                    TypeMatching(rowBlock, "ZUSESENSOR", regExpMatch, "")
                                    TypeMatching(rowBlock, "ZSENSORVALUE", regExpMatch, "")
                                    TypeMatching(rowBlock, "ZSTYLUSOUTINTENSITY", regExpMatch, "")
                                Case 25 'Z 2
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    TypeMatching(rowBlock, "ZMOVE", regExpMatch, "")
                                    TypeMatching(rowBlock, "ZABSOLUTEMOVE", regExpMatch, "")
                                    TypeMatching(rowBlock, "ZUSESENSOR", regExpMatch, "")
                                    TypeMatching(rowBlock, "ZSENSORVALUE", regExpMatch, "")
                                Case 26 'Z 3 (With Variables)
                                    'Check the block type
                                    If rowBlock("BLOCKTYPE") <> BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable) Then
                                        Continue For
                                    End If
                                    ' ZMOVE follows the same numeric-or-variable rule as the
                                    ' angles, with its own COMPOSED, VARIABLENUMBER and
                                    ' INTERPRETED columns.
                                    If IsNumeric(regExpMatch.Groups("ZMOVE").Value) Then
                                        TypeMatching(rowBlock, "ZMOVE", regExpMatch, "")
                                        rowBlock("ZMOVEINTERPRETED") = "NO"
                                    Else
                                        Dim colZmove As New Collection
                                        DataStringToCollection(regExpMatch.Groups("ZMOVE").ToString, colZmove)
                                        Dim zMove As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colZmove, zMove)
                                        'Z move string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Z move variable number is in field 2
                                        rowBlock("ZMOVECOMPOSED") = zMove
                                        rowBlock("ZMOVEVARIABLENUMBER") = zMove.Remove(zMove.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("ZMOVEINTERPRETED") = "YES"
                                    End If
                                    TypeMatching(rowBlock, "ZABSOLUTEMOVE", regExpMatch, "")
                                    TypeMatching(rowBlock, "ZUSESENSOR", regExpMatch, "")
                                ' Cases 27 to 29 do not check the block type. They overwrite
                                ' BLOCKTYPE with FIGURE and set FIGURETYPE, whatever the BLOCK
                                ' line stored. Both the ellipse and the circle patterns record
                                ' FIGURETYPE as CIRCLE.
                                Case 28 'ELLIPSE with variable
                                    'Set the block type
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FIGURETYPE") = "CIRCLE"
                                    ' X and Y each follow the numeric-or-variable rule on their
                                    ' own, so one can be a literal number while the other is a
                                    ' variable.
                                    If IsNumeric(regExpMatch.Groups("X").Value) Then
                                        TypeMatching(rowBlock, "X", regExpMatch, "")
                                        rowBlock("XINTERPRETED") = "NO"
                                    Else
                                        Dim colX As New Collection
                                        DataStringToCollection(regExpMatch.Groups("X").ToString, colX)
                                        Dim strX As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colX, strX)
                                        'X string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'X variable number is in field 2
                                        rowBlock("XCOMPOSED") = strX
                                        rowBlock("XVARIABLENUMBER") = strX.Remove(strX.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("XINTERPRETED") = "YES"
                                    End If
                                    If IsNumeric(regExpMatch.Groups("Y").Value) Then
                                        TypeMatching(rowBlock, "Y", regExpMatch, "")
                                        rowBlock("YINTERPRETED") = "NO"
                                    Else
                                        Dim colY As New Collection
                                        DataStringToCollection(regExpMatch.Groups("Y").ToString, colY)
                                        Dim strY As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colY, strY)
                                        'Y string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Y variable number is in field 2
                                        rowBlock("YCOMPOSED") = strY
                                        rowBlock("YVARIABLENUMBER") = strY.Remove(strY.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("YINTERPRETED") = "YES"
                                    End If
                                    TypeMatching(rowBlock, "XRADIUS", regExpMatch, "")
                                    TypeMatching(rowBlock, "YRADIUS", regExpMatch, "")
                                    TypeMatching(rowBlock, "AXISINCLINATION", regExpMatch, "")
                                    TypeMatching(rowBlock, "CIRCLEBEGINANGLE", regExpMatch, "")
                                    TypeMatching(rowBlock, "CIRCLEENDANGLE", regExpMatch, "")
                                ' Index 27 is tried before 28, so a line that both patterns match
                                ' is handled here and also gets TYPERELIE.
                                Case 27 'CIRCLE with variable
                                    'Set the block type
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FIGURETYPE") = "CIRCLE"
                                    If IsNumeric(regExpMatch.Groups("X").Value) Then
                                        TypeMatching(rowBlock, "X", regExpMatch, "")
                                        rowBlock("XINTERPRETED") = "NO"
                                    Else
                                        Dim colX As New Collection
                                        DataStringToCollection(regExpMatch.Groups("X").ToString, colX)
                                        Dim strX As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colX, strX)
                                        'X string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'X variable number is in field 2
                                        rowBlock("XCOMPOSED") = strX
                                        rowBlock("XVARIABLENUMBER") = strX.Remove(strX.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("XINTERPRETED") = "YES"
                                    End If
                                    If IsNumeric(regExpMatch.Groups("Y").Value) Then
                                        TypeMatching(rowBlock, "Y", regExpMatch, "")
                                        rowBlock("YINTERPRETED") = "NO"
                                    Else
                                        Dim colY As New Collection
                                        DataStringToCollection(regExpMatch.Groups("Y").ToString, colY)
                                        Dim strY As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colY, strY)
                                        'Y string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Y variable number is in field 2
                                        rowBlock("YCOMPOSED") = strY
                                        rowBlock("YVARIABLENUMBER") = strY.Remove(strY.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("YINTERPRETED") = "YES"
                                    End If
                                    TypeMatching(rowBlock, "XRADIUS", regExpMatch, "")
                                    TypeMatching(rowBlock, "YRADIUS", regExpMatch, "")
                                    TypeMatching(rowBlock, "AXISINCLINATION", regExpMatch, "")
                                    TypeMatching(rowBlock, "CIRCLEBEGINANGLE", regExpMatch, "")
                                    TypeMatching(rowBlock, "CIRCLEENDANGLE", regExpMatch, "")
                                    TypeMatching(rowBlock, "TYPERELIE", regExpMatch, "")
                                Case 29 'LINE with variable
                                    'Set the block type
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FIGURETYPE") = "LINE"
                                    ' LINE figures keep their geometry in the single LINES group
                                    ' rather than in the separate X and Y columns.
                                    TypeMatching(rowBlock, "LINES", regExpMatch, "")
                                ' Function blocks: each case from here to WRITELINE marks the
                                ' block FX, writes a fixed FUNCTIONTYPE string and copies that
                                ' function's groups. None of these cases checks the type the BLOCK
                                ' line gave, and none ends with Continue For, so handling one ends
                                ' the search.
                                Case 39 'ADD
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "ADD"
                                    TypeMatching(rowBlock, "ADDVARIABLE", regExpMatch, "")
                                    TypeMatching(rowBlock, "ADDPARAMETERA", regExpMatch, "")
                                    TypeMatching(rowBlock, "ADDPARAMETERB", regExpMatch, "")
                                ' CSVTABLE (index 40) and CSVROWCONTINUE (index 41) store
                                ' different FUNCTIONTYPE values, CSVLIST and CSVTABLE. Case 41
                                ' also reads the seek variable and the seek row.
                                Case 40 'CSVTABLE
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "CSVLIST"
                                    TypeMatching(rowBlock, "CSVTABLEPATH", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEFILENAME", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLESEPARATOR", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEVAROUT", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEROWOUT", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLESTARTLINE", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLETXTAPPEND", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEADDTXT", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLELINEDEL", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEBATCH", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLECONTINUE", regExpMatch, "")
                                Case 41 'CSVROWCONTINUE
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "CSVTABLE"
                                    TypeMatching(rowBlock, "CSVTABLEPATH", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEFILENAME", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLESEPARATOR", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEVARSEEK", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEROWSEEK", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEVAROUT", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEROWOUT", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLESTARTLINE", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLETXTAPPEND", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEADDTXT", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLELINEDEL", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLEBATCH", regExpMatch, "")
                                    TypeMatching(rowBlock, "CSVTABLECONTINUE", regExpMatch, "")
                                Case 43 'DialogYesNo
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "DIALOGYESNO"
                                    TypeMatching(rowBlock, "DIALOGYESNO", regExpMatch, "")
                                    TypeMatching(rowBlock, "DIALOGYESNOQUESTiON", regExpMatch, "")
                                Case 44 'IFBRANCH
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "BRANCH"
                                    TypeMatching(rowBlock, "IOBRANCH", regExpMatch, "")
                                Case 45 'IOSET
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "SETOUTPUT"
                                    TypeMatching(rowBlock, "IOOUT", regExpMatch, "")
                                Case 50 'IoWait
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "WAITINPUT"
                                    TypeMatching(rowBlock, "IOWAIT", regExpMatch, "")
                                Case 46 'IOREAD
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "VARIN"
                                    TypeMatching(rowBlock, "READVAR", regExpMatch, "")
                                Case 47 'IOREAD (PC)
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "VARINPC"
                                    TypeMatching(rowBlock, "READVARPC", regExpMatch, "")
                                Case 48 'DELAY
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "DELAY"
                                    TypeMatching(rowBlock, "DELAY", regExpMatch, "")
                                Case 49 'DMCCHUCK
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "DMCCHUCK"
                                    TypeMatching(rowBlock, "DMCCHUCK", regExpMatch, "")
                                ' Index 61 is tried before 62, and both store FTPGETFILE. Only 61
                                ' reads the batch field, so a line that pattern 61 matches gets
                                ' it.
                                Case 62 'FTPGETFILE16
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "FTPGETFILE"
                                    TypeMatching(rowBlock, "FTPGETFILETYPE", regExpMatch, "")
                                    TypeMatching(rowBlock, "FTPGETFILEFILENAME", regExpMatch, "")
                                Case 61 'FTPGETFILE16BATCH
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "FTPGETFILE"
                                    TypeMatching(rowBlock, "FTPGETFILETYPE", regExpMatch, "")
                                    TypeMatching(rowBlock, "FTPGETFILEFILENAME", regExpMatch, "")
                                    TypeMatching(rowBlock, "FTPGETFILEFILEBATCH", regExpMatch, "")
                                Case 51 'GOTOBLOCK
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "GOTOBLOCK"
                                    TypeMatching(rowBlock, "GOTOBLOCK", regExpMatch, "")
                                Case 42 'DEFAULTBLOCK
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "DEFAULTBLOCK"
                                    TypeMatching(rowBlock, "DEFAULTBLOCK", regExpMatch, "")
                                Case 52 'IFFUNCTION
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "IFFUNCTION"
                                    TypeMatching(rowBlock, "IFFUNCTION", regExpMatch, "")
                                    TypeMatching(rowBlock, "IFFUNCTIONTEXT1", regExpMatch, "")
                                    TypeMatching(rowBlock, "IFFUNCTIONTEXT2", regExpMatch, "")
                                Case 53 'OFFSET
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "OFFSET"
                                    TypeMatching(rowBlock, "OFFSET", regExpMatch, "")
                                Case 54 'VARBRANCH
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "VARBRANCH"
                                    TypeMatching(rowBlock, "VARBRANCH", regExpMatch, "")
                                Case 55 'VARCOUNTER
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "VARCOUNTER"
                                    TypeMatching(rowBlock, "VARCOUNTERNUMBER", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARCOUNTERTEXT", regExpMatch, "")
                                Case 56 'VAROUT
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "VAROUT"
                                    TypeMatching(rowBlock, "VAROUT", regExpMatch, "")
                                Case 57 'VARSET
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "VARSET"
                                    TypeMatching(rowBlock, "VARSET", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARSETVALUE", regExpMatch, "")
                                ' VARTML stores one file name plus five sets of line, position and
                                ' text, numbered 0 to 4.
                                Case 58 'VARTML
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "VARTML"
                                    TypeMatching(rowBlock, "VARTMLFILENAME", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLLINE0", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLPOSITION0", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLTEXT0", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLLINE1", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLPOSITION1", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLTEXT1", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLLINE2", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLPOSITION2", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLTEXT2", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLLINE3", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLPOSITION3", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLTEXT3", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLLINE4", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLPOSITION4", regExpMatch, "")
                                    TypeMatching(rowBlock, "VARTMLTEXT4", regExpMatch, "")
                                Case 59 'VARXY
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "VARXY"
                                    TypeMatching(rowBlock, "VARXY", regExpMatch, "")
                                Case 60 'WRITELINE
                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FX(RENRENIAWritingMode.HumanReadable)
                                    rowBlock("FUNCTIONTYPE") = "WRITELINE"
                                    TypeMatching(rowBlock, "WRITELINEFILEPATH", regExpMatch, "")
                                    TypeMatching(rowBlock, "WRITELINEFILENAME", regExpMatch, "")
                                    TypeMatching(rowBlock, "WRITELINEMODE", regExpMatch, "")
                                    TypeMatching(rowBlock, "WRITELINENUMBERLINES", regExpMatch, "")
                                    TypeMatching(rowBlock, "WRITELINETEXT", regExpMatch, "")
                                ' The Boolean result of DataStringToCollection chooses the path.
                                ' False keeps the group text as written, with TEXTINTERPRETED NO.
                                ' True stores the composed form with YES.
                                Case 15 'TEXT
                                    'Save the data in the tableO
                                    Dim colText As New Collection
                                    If Not DataStringToCollection(regExpMatch.Groups("TEXT").ToString, colText) Then
                                        'Save the data in the row block
                                        rowBlock("TEXT") = regExpMatch.Groups("TEXT").ToString
                                        rowBlock("TEXTINTERPRETED") = "NO"
                                    Else
                                        'ANALYSIS OF APPLICATIVECODE
                                        If regExpMatch.Groups("TEXT").ToString = "" Then
                                            'In case of Null Text syntax
                                            rowBlock("TEXT") = ""
                                            rowBlock("TEXTINTERPRETED") = "YES"
                                            ' An empty TEXT group on the True path stores an empty
                                            ' text and leaves the For at once, which skips the
                                            ' keyword analysis and the conversion below.
                                            Exit For
                                        Else
                                            ' The first line-feed field of the collection's first
                                            ' item (Collection is 1-based) is compared with fixed
                                            ' keywords to reclassify the block as FIGURE, IO,
                                            ' ZAXIS, DELAY or DATARECEPTION. Any other keyword
                                            ' leaves BLOCKTYPE as it was. For example, a first
                                            ' item whose first field is Jump makes the block IO.
                                            Select Case Convert.ToString((colText(1))).Split(ControlChars.Lf)(0)
                                                Case "Line", _
                                                    "Ellipse", _
                                                    "Figure", _
                                                    "Arc", _
                                                    "Rectangle"
                                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.FIGURE(RENRENIAWritingMode.HumanReadable)
                                                Case "Branch", "Inputs", "IORead", _
                                                    "IOReadInv", _
                                                    "IOReset", _
                                                    "IOSet", _
                                                    "IOSetUntil", _
                                                    "Jump"
                                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.IO(RENRENIAWritingMode.HumanReadable)
                                                Case "ZAxis", _
                                                    "ZAxisSensor", _
                                                    "ZAxisWithoutSensor", _
                                                    "ZOrigin"
                                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.ZAXIS(RENRENIAWritingMode.HumanReadable)
                                                Case "Delay"
                                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.DELAY(RENRENIAWritingMode.HumanReadable)
                                                Case "UCDataReception", "PCDataReception"
                                                    rowBlock("BLOCKTYPE") = BLOCKTYPE.DATARECEPTION(RENRENIAWritingMode.HumanReadable)
                                            End Select
                                        End If
                                        'END OF ANALYSIS OF APPLICATIVECODE
                                        'Convert text from collection to string
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colText, strText)
                                        'Save the data in the row block
                                        rowBlock("TEXT") = strText
                                        rowBlock("TEXTINTERPRETED") = "YES"
                                    End If
                                ' POSITION has no block-type check. X and Y follow the same
                                ' numeric-or-variable rule as the figure cases and write the same
                                ' X and Y columns.
                                Case 12 'POSITION
                                    If IsNumeric(regExpMatch.Groups("X").Value) Then
                                        TypeMatching(rowBlock, "X", regExpMatch, "")
                                        rowBlock("XINTERPRETED") = "NO"
                                    Else
                                        'If needed the code reconduct this field to a local variable
                                        Dim colX As New Collection
                                        DataStringToCollection(regExpMatch.Groups("X").ToString, colX)
                                        Dim strX As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colX, strX)
                                        'X string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'X variable number is in field 2
                                        rowBlock("XCOMPOSED") = strX
                                        rowBlock("XVARIABLENUMBER") = strX.Remove(strX.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("XINTERPRETED") = "YES"
                                    End If
                                    If IsNumeric(regExpMatch.Groups("Y").Value) Then
                                        TypeMatching(rowBlock, "Y", regExpMatch, "")
                                        rowBlock("YINTERPRETED") = "NO"
                                    Else
                                        'If needed the code reconduct this field to a local variable
                                        Dim colY As New Collection
                                        DataStringToCollection(regExpMatch.Groups("Y").ToString, colY)
                                        Dim strY As String = ""
                                        CommonStructure.MethodsProvider.GetStringFromDataCollection(colY, strY)
                                        'Y string is composed as follows:
                                        '{*(01 - Long)(Project Variables)nn1(01 - Long)(Project Variables)nn2(01 - Long)(Project Variables)nn3(01 - Long)(Project Variables)nn4...(01 - Long)(Project Variables)nn2}
                                        'Y variable number is in field 2
                                        rowBlock("YCOMPOSED") = strY
                                        rowBlock("YVARIABLENUMBER") = strY.Remove(strY.Length - 1).Split(ControlChars.Lf)(1)
                                        rowBlock("YINTERPRETED") = "YES"
                                    End If
                                ' STRENGTH and DOTMM are stored on the current block with no type
                                ' check.
                                Case 14 'STRENGTH
                                    TypeMatching(rowBlock, "STRENGTH", regExpMatch, "")
                                    TypeMatching(rowBlock, "DOTMM", regExpMatch, "")

                                ' Speed lines are routed by lngLineProgressive. Before the first
                                ' BLOCK line (value -1) they set file-wide speeds on the file row;
                                ' after it they set the current block's own speeds. For example, a
                                ' speed line at the top of the file, then a BLOCK line, then
                                ' another speed line, fills the file row first and then block 0.
                                Case 10 'SPEED for MARK
                                    If lngLineProgressive = -1 Then
                                        'All the file
                                        TypeMatching(rowFile, "SPEEDMARKSTART", regExpMatch, "")
                                        TypeMatching(rowFile, "SPEEDMARKMAX", regExpMatch, "")
                                        TypeMatching(rowFile, "SPEEDMARKSTOP", regExpMatch, "")
                                    Else
                                        'Specific
                                        TypeMatching(rowBlock, "SPEEDMARKSTART", regExpMatch, "")
                                        TypeMatching(rowBlock, "SPEEDMARKMAX", regExpMatch, "")
                                        TypeMatching(rowBlock, "SPEEDMARKSTOP", regExpMatch, "")
                                    End If
                                Case 11 'SPEED for MOVE
                                    ' Move speeds use the same file-or-block routing as mark
                                    ' speeds.
                                    If lngLineProgressive = -1 Then
                                        'All the file
                                        TypeMatching(rowFile, "SPEEDMOVESTART", regExpMatch, "")
                                        TypeMatching(rowFile, "SPEEDMOVEMAX", regExpMatch, "")
                                        TypeMatching(rowFile, "SPEEDMOVESTOP", regExpMatch, "")
                                    Else
                                        'Specific
                                        TypeMatching(rowBlock, "SPEEDMOVESTART", regExpMatch, "")
                                        TypeMatching(rowBlock, "SPEEDMOVEMAX", regExpMatch, "")
                                        TypeMatching(rowBlock, "SPEEDMOVESTOP", regExpMatch, "")
                                    End If
                                ' Besides routing by position, the block-level branch sets
                                ' USEFILESPEEDS to NO, so the block row records that it carries
                                ' its own maximum speeds and TEMPO; the file-level branch sets no
                                ' such flag.
                                Case 30 'Z Sped LINES (1103)
                                    If lngLineProgressive = -1 Then
                                        'All the file
                                        TypeMatching(rowFile, "SPEEDMARKMAX", regExpMatch, "")
                                        TypeMatching(rowFile, "SPEEDMOVEMAX", regExpMatch, "")
                                        TypeMatching(rowFile, "TEMPO", regExpMatch, "")
                                    Else
                                        'Specific
                                        rowBlock("USEFILESPEEDS") = "NO"
                                        TypeMatching(rowBlock, "SPEEDMARKMAX", regExpMatch, "")
                                        TypeMatching(rowBlock, "SPEEDMOVEMAX", regExpMatch, "")
                                        TypeMatching(rowBlock, "TEMPO", regExpMatch, "")
                                    End If
                                ' Origin lines store nothing unless a BEFORE or AFTER section is
                                ' open. In an after-origin section the same BEFORE names are
                                ' passed, with the AFTER name as the fourth argument, and that
                                ' argument is the only difference between the two branches.
                                Case 31 'ZORIGIN
                                    If blnBEFOREORIGIN Then
                                        TypeMatching(rowFile, "BEFOREORIGIN", regExpMatch, "")
                                        TypeMatching(rowFile, "BEFOREORIGINTYPE", regExpMatch, "")
                                        TypeMatching(rowFile, "BEFOREORIGINOPTION", regExpMatch, "")
                                        TypeMatching(rowFile, "BEFOREORIGINBATCH", regExpMatch, "")
                                    ElseIf blnAFTERORIGIN Then
                                        TypeMatching(rowFile, "BEFOREORIGIN", regExpMatch, "AFTERORIGIN")
                                        TypeMatching(rowFile, "BEFOREORIGINTYPE", regExpMatch, "AFTERORIGINTYPE")
                                        TypeMatching(rowFile, "BEFOREORIGINOPTION", regExpMatch, "AFTERORIGINOPTION")
                                        TypeMatching(rowFile, "BEFOREORIGINBATCH", regExpMatch, "AFTERORIGINBATCH")
                                    End If
                                ' The DMC origin follows the same section routing as the ZORIGIN
                                ' case, with sense and batch fields.
                                Case 35 'DMC ORIGIN
                                    If blnBEFOREORIGIN Then
                                        TypeMatching(rowFile, "BEFOREDMCORIGIN", regExpMatch, "")
                                        TypeMatching(rowFile, "BEFOREDMCORIGINSENSE", regExpMatch, "")
                                        TypeMatching(rowFile, "BEFOREDMCORIGINBATCH", regExpMatch, "")
                                    ElseIf blnAFTERORIGIN Then
                                        TypeMatching(rowFile, "BEFOREDMCORIGIN", regExpMatch, "AFTERDMCORIGIN")
                                        TypeMatching(rowFile, "BEFOREDMCORIGINSENSE", regExpMatch, "AFTERDMCORIGINSENSE")
                                        TypeMatching(rowFile, "BEFOREDMCORIGINBATCH", regExpMatch, "AFTERDMCORIGINBATCH")
                                    End If
                                ' The Z origin follows the same section routing, with type, option
                                ' and batch fields.
                                Case 33 'Z ORIGIN
                                    If blnBEFOREORIGIN Then
                                        TypeMatching(rowFile, "BEFOREZORIGIN", regExpMatch, "")
                                        TypeMatching(rowFile, "BEFOREZORIGINTYPE", regExpMatch, "")
                                        TypeMatching(rowFile, "BEFOREZORIGINOPTION", regExpMatch, "")
                                        TypeMatching(rowFile, "BEFOREZORIGINBATCH", regExpMatch, "")
                                    ElseIf blnAFTERORIGIN Then
                                        TypeMatching(rowFile, "BEFOREZORIGIN", regExpMatch, "AFTERZORIGIN")
                                        TypeMatching(rowFile, "BEFOREZORIGINTYPE", regExpMatch, "AFTERZORIGINTYPE")
                                        TypeMatching(rowFile, "BEFOREZORIGINOPTION", regExpMatch, "AFTERZORIGINOPTION")
                                        TypeMatching(rowFile, "BEFOREZORIGINBATCH", regExpMatch, "AFTERZORIGINBATCH")
                                    End If
                                ' DMC and Z option lines go to the file row wherever they appear,
                                ' and they end with Continue For, so later patterns are still
                                ' tried on the same line.
                                Case 37 'DMC options
                                    TypeMatching(rowFile, "DMC_DPos", regExpMatch, "")
                                    TypeMatching(rowFile, "DMC_VDep", regExpMatch, "")
                                    Continue For
                                Case 38 'Z options
                                    TypeMatching(rowFile, "Z_AccDep", regExpMatch, "")
                                    TypeMatching(rowFile, "Z_VApp", regExpMatch, "")
                                    Continue For
                                ' The variables table is seeded only when it is empty, with five
                                ' rows named FV0 to FV4 and empty values; FILEVAR lines then only
                                ' update those rows.
                                Case 63 'FILEVAR if number reduces the number of variables
                                    Dim aryRows(1) As String
                                    If tbFileVariables.Rows.Count = 0 Then
                                        For intI As Integer = 0 To 4
                                            aryRows(0) = "FV" & intI.ToString()
                                            aryRows(1) = ""
                                            tbFileVariables.Rows.Add(aryRows)
                                        Next
                                    End If
                                    'ADD FILEVAR value to the Variables table
                                    If strLine.TrimStart.StartsWith("FILEVAR") Then
                                        'Previous syntax
                                        aryRows(0) = strLine.TrimStart.Substring(8, 1)
                                        ' Previous syntax: after TrimStart, the single character
                                        ' at index 8 is the row index, and the value runs from
                                        ' index 11 up to, but not including, the last two
                                        ' characters. For a trimmed line of 20 characters this
                                        ' gives Substring(11, 7), which covers indexes 11 to 17.
                                        aryRows(1) = strLine.TrimStart.Substring(11, strLine.TrimStart.Length - 13)
                                    Else
                                        'New one as FILEKOUNTER
                                        aryRows(0) = strLine.TrimStart.Substring(3, 1)
                                        ' New syntax: the row index is the character at index 3,
                                        ' and the value starts at index 6 and stops two characters
                                        ' before the end. A trimmed line of 20 characters gives
                                        ' Substring(6, 12). Lines shorter than these offsets make
                                        ' Substring throw ArgumentOutOfRangeException.
                                        aryRows(1) = strLine.TrimStart.Substring(3 + 3, strLine.TrimStart.Length - (3 + 3 + 2))
                                    End If
                                    ' The index character is a String that Visual Basic converts
                                    ' to an Integer row number, so 0 to 4 address the seeded rows
                                    ' FV0 to FV4, and the value goes into column 1. A character
                                    ' that is not a digit, or a digit above 4, throws at this
                                    ' line.
                                    tbFileVariables.Rows(aryRows(0))(1) = aryRows(1)
                                    Continue For
                                ' FILEKOUNTER adds one counter row per line. Its key is FK
                                ' followed by the number of rows already in tbFileCounters, so
                                ' counters are numbered FK0, FK1 and so on in file order,
                                ' continuing after any rows the table already held.
                                Case 64 'FILEKOUNTER if number reduces the number of counters
                                    Dim aryRows2(15) As String
                                    Dim strArray() As String
                                    Dim intCounter As Integer = tbFileCounters.Rows.Count
                                    ' The previous syntax drops the first 12 characters and the
                                    ' last one; the new syntax drops the first 3 and the last one.
                                    ' For a trimmed 50-character line in the previous form this
                                    ' gives Substring(12, 37). The remainder is split on commas,
                                    ' and because field 19 is read, fewer than 20 fields throws
                                    ' IndexOutOfRangeException.
                                    If strLine.TrimStart.StartsWith("FILEKOUNTER") Then
                                        'Previous syntax
                                        strArray = strLine.TrimStart.Substring(12, strLine.TrimStart.Length - 13).Split(","c)
                                    Else
                                        'New one as FILEKOUNTER
                                        strArray = strLine.TrimStart.Substring(3, strLine.TrimStart.Length - (4)).Split(","c)
                                    End If
                                    'Add counter to the counter table
                                    aryRows2(0) = "FK" & intCounter.ToString
                                    ' Fields are reordered into the 16 slots of aryRows2: the
                                    ' counter name from field 19 comes right after the key,
                                    ' followed by the three text pieces from fields 0 to 2.
                                    aryRows2(1) = strArray(19) 'Counter Name
                                    aryRows2(2) = strArray(0) 'Pre Marked Text
                                    aryRows2(3) = strArray(1) 'Next Marked Text
                                    aryRows2(4) = strArray(2) 'Post Marked Text 
                                    ' CType to Integer and back into the String slot normalizes
                                    ' the number, so 007 becomes 7; a non-numeric field throws
                                    ' InvalidCastException.
                                    aryRows2(5) = CType(strArray(3), Integer) '(Counter Increment/Decrement)
                                    ' Single-letter flags become digits. F in field 8 gives 1 and
                                    ' any other value gives 0, while A in field 4 gives 0 and any
                                    ' other value gives 1, so the digit meanings differ between
                                    ' the two columns.
                                    If strArray(8) = "F" Then '(Counter Fast/Lent)
                                        aryRows2(6) = "1" 'Fast
                                    Else
                                        aryRows2(6) = "0" 'Lent
                                    End If
                                    If strArray(4) = "A" Then '(Counter Add/Subtract)
                                        aryRows2(7) = "0" 'Add
                                    Else
                                        aryRows2(7) = "1" 'Subtract
                                    End If
                                    aryRows2(8) = CType(strArray(5), Integer) 'Starting Value
                                    ' Fields 9 to 16 are joined back with commas into one column.
                                    ' Field 7 goes to slot 15, and fields 6, 17 and 18 go to the
                                    ' named counter columns.
                                    aryRows2(9) = strArray(9) & "," & strArray(10) & "," & strArray(11) & "," & strArray(12) & "," & strArray(13) & "," & strArray(14) & "," & strArray(15) & "," & strArray(16) 'Other fields
                                    aryRows2(COUNTER_NTIMESMARKED_COLUMN) = strArray(6) 'NumberOfTimesMarked
                                    aryRows2(COUNTER_OLDTEAM_COLUMN) = strArray(17) 'LastTeamValue
                                    aryRows2(COUNTER_OLDWEEKDAY_COLUMN) = strArray(18) 'LastDayValue
                                    ' Slots 13 and 14 tie the counter to its file by directory and
                                    ' extension-less name, the same form the file row uses.
                                    aryRows2(13) = System.IO.Path.GetDirectoryName(strFilePath)
                                    aryRows2(14) = System.IO.Path.GetFileNameWithoutExtension(strFilePath)
                                    aryRows2(15) = CType(strArray(7), Integer) 'Output option as counter: DIRECT, LINK etc.

                                    ' Rows.Add with a value array fills the columns by position,
                                    ' so the slot order above must match the column order of
                                    ' tbFileCounters.
                                    tbFileCounters.Rows.Add(aryRows2)

                                    ' Continue For after adding the counter lets later patterns
                                    ' test the same line as well.
                                    Continue For
                                ' Indexes with no case here, such as 32, 34 and 36, let the next
                                ' pattern be tried on the same line.
                                Case Else
                                    Continue For
                            End Select
                            ' Reaching here means the matched pattern was handled, so no later
                            ' pattern is tried. Cases that end in Continue For skip this line and
                            ' let later patterns in the RENRENIA table also test the same source line.
                            ' Empty-line cases 0, 4 and 5 do nothing, but because they land here
                            ' they still stop the search.
                            Exit For
                        End If
                    Next
                End If
                'Read the next line of the file
                strLine = .ReadLine
            End While
            ' The reader is closed after the whole file has been read, and Using also closes it if parsing throws.
            .Close()
        End With
        End Using
    End Sub
#End Region

End Class
