Imports System.Text
Imports System.Text.RegularExpressions
Imports CommonStructure


Partial Public MustInherit Class UnitController



#Region "SyntaxDescriptions"

#Region "Commom Instructions Code"
#End Region


#Region "Common Instruction Syntax Descriptions"

#Region "Commom Instruction Analysis"

    ''' <summary>
    ''' Analyses a text, cut all the instructions they contained from the text and saves them. 
    ''' </summary>
    ''' <param name="strData">String to analyse and cut</param>
    ''' <param name="DataCollection">Instructions to be found and written in the memory buffer.</param>
    ''' <returns>False if an instruction code is not recognized, True if OK.</returns>
    ''' <remarks>Has to be overriden in ADL30</remarks>
    Overridable Function AnalyzeTextToMark(ByVal strData As String, Optional ByRef DataCollection As Collection = Nothing) As Boolean
        Dim row As Integer = -1

        Dim StrbAux As New System.Text.StringBuilder
        '･･･/ Defines the parameters structure array and the sorting index array /･･･
        ReDim TextMatches(0)
        Dim GroupMatch As Match

        Dim strbLock As System.Text.StringBuilder
        Dim strComp As String
        Dim i As Integer
        Dim SortingIndex(0) As Integer
        '･･･/ Generate the string that never will be in the strData string /･･･
        strComp = StrbAux.Append("_"c, strData.Length).ToString
        Do
            '･･･/ Finds the format of the instruction /･･･
            i = -1
            Do
                ' Formats are tried in table order and the first one that matches wins, so a
                ' format placed earlier takes priority over later ones that would match the
                ' same text.
                i += 1 : GroupMatch = Regex.Match(strData, TextSyntaxDescription(i).StringFormat)
            Loop Until i = TextSyntaxDescription.GetUpperBound(0) Or GroupMatch.Success
            '･･･/ The instruction was found /･･･
            If GroupMatch.Success Then
                '･･･/ stores the information to make the function easier to use and for the procedures that will call it /･･･
                row += 1 : ReDim Preserve TextMatches(row), SortingIndex(row)
                With TextMatches(row)
                    .FormatCode = TextSyntaxDescription(i).FormatCode
                    .ParametersExist = TextSyntaxDescription(i).bParameters
                    If .FormatCode = "Space" Then
                        ' For "Space", the parameter is the number of characters in group 1,
                        ' and only group 1 is blanked out. For example, a group of three
                        ' spaces gives Parameters = 3.
                        .Parameters = GroupMatch.Groups(1).Value.Length
                        .Start = GroupMatch.Groups(1).Index
                        .Length = GroupMatch.Groups(1).Length
                    Else
                        .Parameters = GroupMatch.Groups(1).Value
                        ' The ASCII control characters GS, RS and EOT are stored under their
                        ' names, both as format code and as parameter.
                        If .Parameters = Chr(&H1D) Then
                            .FormatCode = "GS"
                            .Parameters = "GS"
                        End If
                        If .Parameters = Chr(&H1E) Then
                            .FormatCode = "RS"
                            .Parameters = "RS"
                        End If
                        If .Parameters = Chr(&H4) Then
                            .FormatCode = "EOT"
                            .Parameters = "EOT"
                        End If
                        ' The bounds check keeps the two-character Substring below inside
                        ' strData. It looks at the first occurrence of the parameter text and,
                        ' if two double quotes follow it, appends one double quote to the
                        ' parameter.
                        If strData.IndexOf(TextMatches(row).Parameters) + TextMatches(row).Parameters.Length + 2 <= strData.Length Then  'Security because arises When an empty string Long coding between one code And another is found.
                            If strData.Substring(strData.IndexOf(TextMatches(row).Parameters) + TextMatches(row).Parameters.Length, 2) = """""" Then .Parameters &= """"
                        End If
                        .Start = GroupMatch.Index
                        .Length = GroupMatch.Length
                    End If
                    SortingIndex(row) = TextMatches(row).Start
                    '･･･/ renove the expression to prevent the item from being finded again /･･･
                    strData = strData.Remove(TextMatches(row).Start, TextMatches(row).Length)
                    '･･･/ Now insert unique characters in the place where the instruction was found and remved /･･･
                    strbLock = New System.Text.StringBuilder : strbLock.Append("_"c, TextMatches(row).Length)
                    ' The removed match is replaced by the same number of underscores. This
                    ' keeps the string length equal to strComp and keeps the stored Start
                    ' values of earlier matches valid.
                    strData = strData.Insert(TextMatches(row).Start, strbLock.ToString)
                End With
            Else
                ' Any text that no format matches aborts the whole analysis. DataCollection is
                ' only filled after the loop, so it is left unchanged, but TextMatches keeps
                ' the matches found so far.
                Return False
            End If
            '･･･/ Repeat the search until the complete strDATA has been analized /･･･
        Loop While strData <> strComp

        '･･･/ Fills the Collection parameter if it's passed by reference /･･･
        If Not (DataCollection Is Nothing) Then
            ' Sorts the start positions and reorders TextMatches with them. This only happens
            ' when a collection is passed; otherwise TextMatches stays in discovery order.
            Array.Sort(Of Integer, structTextMatches)(SortingIndex, TextMatches)
            For i = 0 To TextMatches.GetUpperBound(0)
                If TextMatches(i).ParametersExist Then
                    ' Instructions that take parameters but captured an empty one are dropped
                    ' here. AnalyzeIOText keeps them.
                    If TextMatches(i).Parameters <> "" Then DataCollection.Add(TextMatches(i).FormatCode & vbLf & TextMatches(i).Parameters)
                Else
                    DataCollection.Add(TextMatches(i).FormatCode)
                End If
            Next
        End If

        Return True

    End Function


    ''' <summary>
    ''' The base version always returns False.
    ''' </summary>
    Overridable Function SearchTextSpaces(ByVal strdata As String) As Boolean
        Return False

    End Function


    ''' <summary>
    ''' Same matching scheme as AnalyzeTextToMark, but it uses ActionSyntaxDescription, has no
    ''' "Space" or control-character handling, and adds parameterised items even when they are
    ''' empty.
    ''' </summary>
    Overridable Function AnalyzeIOText(ByVal strData As String, Optional ByRef DataCollection As Collection = Nothing) As Boolean
        Dim row As Integer = -1


        Dim StrbAux As New System.Text.StringBuilder
        '･･･/ Defines the parameters structure array and the sorting index array /･･･
        ReDim TextMatches(0)
        Dim GroupMatch As Match

        Dim strbLock As System.Text.StringBuilder
        Dim strComp As String
        Dim i As Integer
        Dim SortingIndex(0) As Integer
        '･･･/ Generate the string that never will be in the strData string /･･･
        strComp = StrbAux.Append("_"c, strData.Length).ToString
        Do
            '･･･/ Finds the format of the instruction /･･･
            i = -1
            Do
                i += 1 : GroupMatch = Regex.Match(strData, ActionSyntaxDescription(i).StringFormat)
            Loop Until i = ActionSyntaxDescription.GetUpperBound(0) Or GroupMatch.Success
            '･･･/ The instruction was found /･･･
            If GroupMatch.Success Then
                '･･･/ stores the information to make the function easier to use and for the procedures that will call it /･･･
                row += 1 : ReDim Preserve TextMatches(row), SortingIndex(row)
                With TextMatches(row)
                    .FormatCode = ActionSyntaxDescription(i).FormatCode
                    .ParametersExist = ActionSyntaxDescription(i).bParameters
                    .Parameters = GroupMatch.Groups(1).Value
                    .Start = GroupMatch.Index
                    .Length = GroupMatch.Length
                    SortingIndex(row) = TextMatches(row).Start
                    '･･･/ renove the expression to prevent the item from being finded again /･･･
                    strData = strData.Remove(TextMatches(row).Start, TextMatches(row).Length)
                    '･･･/ Now insert unique characters in the place where the instruction was found and remved /･･･
                    strbLock = New System.Text.StringBuilder : strbLock.Append("_"c, TextMatches(row).Length)
                    strData = strData.Insert(TextMatches(row).Start, strbLock.ToString)
                End With
            Else
                Return False
            End If
            '･･･/ Repeat the search until the complete strDATA has been analized /･･･
        Loop While strData <> strComp


        '･･･/ Fills the Collection parameter if it's passed by reference /･･･
        If Not (DataCollection Is Nothing) Then
            Array.Sort(Of Integer, structTextMatches)(SortingIndex, TextMatches)
            For i = 0 To TextMatches.GetUpperBound(0)
                If TextMatches(i).ParametersExist Then
                    DataCollection.Add(TextMatches(i).FormatCode & vbLf & TextMatches(i).Parameters)
                Else
                    DataCollection.Add(TextMatches(i).FormatCode)
                End If
            Next
        End If
        Return True
    End Function
#End Region

#End Region

#Region "Old Syntax"

    Overridable Function DataCollectionToVisualRepresentation(ByVal DataCollection As Collection) As String
        Return vbNullString
    End Function

    ''' <summary>
    ''' Every item is followed by Chr(12), including the last one. For example, the items "A"
    ''' and "B" give "A" &amp; Chr(12) &amp; "B" &amp; Chr(12). On failure the literal "Error"
    ''' is returned instead.
    ''' </summary>
    Function ConvertOldSyntaxToNewSyntax(ByVal strData As String) As String
        Dim DataCollection As New Collection
        If DataStringToCollection(strData, DataCollection) Then
            Dim strDataAux As String = ""
            For i As Integer = 1 To DataCollection.Count
                ' Collection indices start at 1.
                strDataAux &= DataCollection(i) & Chr(12)
            Next
            Return strDataAux
        Else
            Return "Error"
        End If
    End Function


#End Region
#End Region

#Region "Simulation Functions"
    ''' <summary>
    ''' Reads the complete definition of the command, and returns a collection of commands to execute
    ''' </summary>
    ''' <param name="MarkingData">The data table of the marking blocks</param>
    ''' <param name="Action">The step of the block to execute</param>
    ''' <param name="Operation">Type of the machine operation</param>
    ''' <param name="iBlockNumber">The block number where Action makes sense.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Overridable Function colSimulationSequence(ByVal MarkingData As DataTable, ByVal Action As CommonStructure.BlockStep, ByVal Operation As CommonStructure.MachineOperationType, ByVal iBlockNumber As Integer, Optional ByVal FileUnits As String = "mm") As Collection
        Dim colSimulSequence As New Collection
        Select Case Action
            Case BlockStep.StartPosition
                '･･･/ Read order from sprogramming data table in order to build a collection of command numbers /･･･
                Dim actionrow As DataRow
                actionrow = MarkingData.Rows(iBlockNumber)
                '･･･/ program a series of functions /･･･
                colSimulSequence.Add(instrProgramBegin(999))
                Select Case Operation
                    Case MachineOperationType.MarkAllParams, MachineOperationType.MarkParamIndex1
                        colSimulSequence.Add(instrBackToOriginFromX)
                        If Not actionrow.RowState = DataRowState.Deleted AndAlso actionrow("STATE") = "ON" Then
                            colSimulSequence.Add("BB") : colSimulSequence.Add("MN")
                            Select Case actionrow("BLOCKTYPE")
                                Case BLOCKTYPE.LINEAR
                                    colSimulSequence.Add(instrCompression(actionrow("COMPRESSION")))
                                    colSimulSequence.Add(instrSize(actionrow("HEIGHT")))
                                    colSimulSequence.Add(instrForce(-1))
                                    colSimulSequence.Add(instrAbsoluteXYMoving(actionrow("X"), actionrow("Y"), "mm"))
                                Case BLOCKTYPE.CIRCULAR
                                    colSimulSequence.Add(instrCompression(actionrow("COMPRESSION")))
                                    '･･･/ Si l'inclinaison est différente de zéro, envoie le code d'inclinaison /･･･
                                    If Not actionrow("ITALIC") = 0 Then
                                        colSimulSequence.Add("SM1")
                                        colSimulSequence.Add(instrInclination(actionrow("ITALIC")))
                                    End If
                                    colSimulSequence.Add(instrSize(actionrow("HEIGHT")))
                                    colSimulSequence.Add(instrForce(-1))
                                    colSimulSequence.Add(instrFont(actionrow("FONT")))
                                    colSimulSequence.Add(instrSpacing(actionrow("SPACING")))
                                    ' The diameter is halved to give the radius. For example,
                                    ' DIAMETER 40 is passed as 20.
                                    colSimulSequence.Add(instrCircularMarking(actionrow("X"), actionrow("Y"), actionrow("DIAMETER") / 2, actionrow("ANGLE"), 1, 2, 1, 1, 100))
                                    If actionrow("JUSTIFICATION") Then colSimulSequence.Add("CA")
                                    If actionrow("TEXTINTERPRETED") = "YES" Then 'codes string
                                    End If
                                Case BLOCKTYPE.DATAMATRIX
                                    '･･･/ Define heigth according to the file units /･･･
                                    If FileUnits = "mm" Then
                                        ' Height is scaled by the file units: 2.5 mm becomes
                                        ' 25, and 0.1 inch becomes 100. Any other unit string
                                        ' sends no size command.
                                        colSimulSequence.Add(instrSize(actionrow("HEIGHT") * 10))
                                    ElseIf FileUnits = "inch" Then
                                        colSimulSequence.Add(instrSize(actionrow("HEIGHT") * 1000))
                                    End If
                                    '･･･/ Define intensity /･･･
                                    If Operation = MachineOperationType.Calibration Or Operation = MachineOperationType.TestMark Then
                                        colSimulSequence.Add(instrForce(actionrow("STRENGTH")))
                                    Else
                                        colSimulSequence.Add(instrForce(-1))
                                    End If
                                    ' Position is scaled by the machine units, while height
                                    ' and speed follow FileUnits. Both branches pass "mm". If
                                    ' the units are neither "mm" nor "inch", no move is added.
                                    If m_Machine.Units = "mm" Then
                                        colSimulSequence.Add(instrAbsoluteXYMoving(actionrow("X") * 10, actionrow("Y") * 10, "mm"))
                                    ElseIf m_Machine.Units = "inch" Then
                                        colSimulSequence.Add(instrAbsoluteXYMoving(actionrow("X") * 1000, actionrow("Y") * 1000, "mm"))
                                    End If
                                    ' DATAMATRIXDIMENSIONS is an index into
                                    ' strDatamatrixDimensions. That entry must contain a "*",
                                    ' for example "16 * 48" gives "16" and "48"; otherwise
                                    ' strDimension(1) does not exist.
                                    Dim strDimension() As String = strDatamatrixDimensions(actionrow("DATAMATRIXDIMENSIONS")).Split(New Char() {"*"c})
                                    colSimulSequence.Add(InstrDatamatrixCaracteristics(actionrow("ANGLE"), strDimension(0).Trim, strDimension(1).Trim, actionrow("EFFECT"), actionrow("LCONTINUOUS")))
                                    If FileUnits = "mm" Then
                                        colSimulSequence.Add(InstrDatamatrixSpeed(actionrow("VDM") * 10))
                                    ElseIf FileUnits = "inch" Then
                                        colSimulSequence.Add(InstrDatamatrixSpeed(actionrow("VDM") * 1000))
                                    End If

                                    If actionrow("TEXTINTERPRETED") = "YES" Then
                                        colSimulSequence.Add(InstrDatamatrixMarking(actionrow("TEXT")))
                                    Else
                                        ' When the text is not interpreted, it is added as a
                                        ' raw command without a marking wrapper.
                                        colSimulSequence.Add(actionrow("TEXT"))
                                    End If

                                Case BLOCKTYPE.BYPASS
                                    If m_Machine.Units = "mm" Then
                                        colSimulSequence.Add(instrAbsoluteXYMoving(actionrow("X") * 10, actionrow("Y") * 10, "mm"))
                                    ElseIf m_Machine.Units = "inch" Then
                                        colSimulSequence.Add(instrAbsoluteXYMoving(actionrow("X") * 1000, actionrow("Y") * 1000, "mm"))
                                    End If
                                Case BLOCKTYPE.IO
                                    '･･･) Envoyer la commande linéaire sauf lorsque l'on rappelle un message texte par son numéro '･)
                                    If Not actionrow("TEXTINTERPRETED") = "YES" Then
                                        ' The direction-0 prefix is only sent for
                                        ' non-interpreted text.
                                        colSimulSequence.Add(instrDirection(0) & actionrow("TEXT"))
                                    End If
                            End Select
                            If actionrow("PAUSE") Then
                                ' The pause comes after all the block commands and before the
                                ' program end.
                                colSimulSequence.Add(instrPause)
                            End If
                        End If
                End Select
                colSimulSequence.Add(instrProgramEnd(999))
            Case BlockStep.Markings
                Select Case Operation
                    Case MachineOperationType.MarkAllParams, MachineOperationType.MarkParamIndex1
                        ' Replaces the collection completely. No begin or end instructions are
                        ' added by this function for this step.
                        colSimulSequence = colMarkingFileSequence(MarkingData, 999, Operation, FileUnits, iBlockNumber)
                End Select
            ' Nothing is produced for this step, so an empty collection is returned.
            Case BlockStep.EndPosition
        End Select

        Return colSimulSequence
    End Function

#End Region


End Class
