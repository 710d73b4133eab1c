' Lets the operator edit many marking blocks at once, view the selected file as text, run the
' Zodiac marking cycle, and pick the Seldelio mode. The bulk editor turns the dialog's scope into
' zero-based row indexes of tbBlock and applies each enabled change to those rows, clamped to the
' machine's travel. The Zodiac cycle repeats: show the configuration dialog, optionally keep one
' record, open a marking file chosen from SpecName and record columns, mark each record, save, and
' start over. Between markings, labels are printed from the current record and strXDCSecondPart is
' advanced. Each Seldelio handler writes the same mode to the menu, Seldelio_SP19074, the registry
' and m_UC.
Imports System.IO
Imports CommonStructure
Imports MarkingFile
Imports Zalvivo
Imports VirtualCU
Imports TorroZa
Imports System.Data.OleDb


Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "Properties"

#End Region


#Region "EnumStructure"

#End Region

#Region "FormsMenu"
    ''' <summary>
    ''' Toolbar shortcut that goes through the unit-mode menu item, so the button and the menu share
    ''' one handler.
    ''' </summary>
    Private Sub btnProductionOnce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductionOnce.Click
        mnuUnitModeProduction.PerformClick()
    End Sub

    Private Sub btnProductionNTimes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductionNTimes.Click
        mnuBatchModeProduction.PerformClick()
    End Sub

    ''' <summary>
    ''' Both the N-times button and the batch-integrated button open the same batch-mode menu item.
    ''' </summary>
    Private Sub btnProductionBatchIntegrated_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProductionBatchIntegrated.Click
        mnuBatchModeProduction.PerformClick()
    End Sub

    ''' <summary>
    ''' Builds a list of zero-based tbBlock row indexes from the dialog's scope, applies every
    ''' enabled change to each listed row, then refreshes the display, marks the file modified and
    ''' refreshes the preview. Nothing changes if the dialog is not closed with OK.
    ''' </summary>
    Private Sub mnuBulkModifications_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBulkModifications.Click
        Dim frmBulkModifications As New frmBulkModifications(m_UC.m_Machine)
        If frmBulkModifications.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim Blocks As New System.Collections.ArrayList
            Dim strBlocks() As String
            Blocks.Clear()
            Select Case frmBulkModifications.ModificationsOn
                Case MarkingFile.frmBulkModifications.ModificationsOnEnum.All
                    ' All blocks: every row index from 0 to Count-1. An empty table gives an empty
                    ' list, so no row is touched.
                    For i As Integer = 0 To CurrentMarkingFileControl.tbBlock.Rows.Count - 1
                        Blocks.Add(i)
                    Next
                Case MarkingFile.frmBulkModifications.ModificationsOnEnum.Selected
                    ' Selected: only the current block position, used as a row index with no
                    ' conversion.
                    Blocks.Add(CurrentMarkingFileControl.FileStatus.iBlockPosition)
                Case MarkingFile.frmBulkModifications.ModificationsOnEnum.Range
                    ' The range text is read in one of three forms: "a-b", a comma list, or a
                    ' single number. All are 1-based and become row indexes by subtracting 1.
                    ' Empty text selects nothing.
                    If frmBulkModifications.Range <> String.Empty Then
                        If frmBulkModifications.Range.IndexOf("-") <> -1 Then
                            strBlocks = frmBulkModifications.Range.Split("-")
                            ' VB converts the string parts to numbers for these tests. The start
                            ' is raised to 1 and the end is lowered to the row count. For example,
                            ' "0-5" with 3 rows gives indexes 0 to 2. Only the first two parts are
                            ' read, and a start above the end adds nothing.
                            If strBlocks(0) < 1 Then strBlocks(0) = 1
                            If strBlocks(1) > CurrentMarkingFileControl.tbBlock.Rows.Count Then strBlocks(1) = CurrentMarkingFileControl.tbBlock.Rows.Count

                            For j As Integer = strBlocks(0) - 1 To strBlocks(1) - 1
                                Blocks.Add(j)
                            Next
                        ElseIf frmBulkModifications.Range.IndexOf(",") <> -1 Then
                            ' Empty entries are dropped, and numbers outside 1..Count are skipped.
                            ' Duplicates are kept, so "2,2" lists row index 1 twice, and any
                            ' offset is then added twice to that row.
                            strBlocks = frmBulkModifications.Range.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                            For i As Integer = 0 To strBlocks.GetUpperBound(0)
                                If CInt(strBlocks(i)) > 0 AndAlso CInt(strBlocks(i)) <= CurrentMarkingFileControl.tbBlock.Rows.Count Then
                                    Blocks.Add(CInt(strBlocks(i)) - 1)
                                End If
                            Next
                        Else
                            ' A single number is used only when it lies in 1..Count. For example,
                            ' "3" gives row index 2.
                            If CInt(frmBulkModifications.Range) > 0 AndAlso CInt(frmBulkModifications.Range) <= CurrentMarkingFileControl.tbBlock.Rows.Count Then
                                Blocks.Add(frmBulkModifications.Range - 1)
                            End If
                        End If
                    End If
            End Select

            ' The options are applied in a fixed order. X and Y positions are set before the
            ' offsets, so choosing both adds the offset to the new position.
            For Each i As Integer In Blocks
                If frmBulkModifications.ModifyFont Then
                    CurrentMarkingFileControl.tbBlock.Rows(i).Item("FONT") = frmBulkModifications.Font
                End If
                If frmBulkModifications.ModifyHeight Then
                    CurrentMarkingFileControl.tbBlock.Rows(i).Item("HEIGHT") = frmBulkModifications.Height
                End If
                If frmBulkModifications.ModifyXPosition Then
                    CurrentMarkingFileControl.tbBlock.Rows(i).Item("X") = frmBulkModifications.XPosition
                End If
                If frmBulkModifications.ModifyYPosition Then
                    CurrentMarkingFileControl.tbBlock.Rows(i).Item("Y") = frmBulkModifications.YPosition
                End If
                If frmBulkModifications.ModifyXOffset Then
                    ' LINE figures keep their geometry in the LINES text as comma-separated pairs,
                    ' with X at even indexes. Each X is shifted and held within 0..CourseX. For
                    ' example, "10,5,200,5" with offset 20 and CourseX 150 becomes "30,5,150,5".
                    ' Invariant culture keeps the decimal point when the number is written back.
                    If CurrentMarkingFileControl.tbBlock.Rows(i).Item("BLOCKTYPE") = BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable) AndAlso CurrentMarkingFileControl.tbBlock.Rows(i).Item("FIGURETYPE") = "LINE" Then
                        Dim strOldLines() As String = CurrentMarkingFileControl.tbBlock.Rows(i).Item("LINES").ToString.Split(",")
                        Dim New_Lines As String = ""
                        For j As Integer = 0 To strOldLines.GetUpperBound(0)
                            If j Mod 2 = 0 Then
                                If CSng(strOldLines(j)) + frmBulkModifications.XOffset < 0 Then
                                    New_Lines &= "0"
                                ElseIf CSng(strOldLines(j)) + frmBulkModifications.XOffset > m_UC.m_Machine.CourseX Then
                                    New_Lines &= m_UC.m_Machine.CourseX.ToString(System.Globalization.CultureInfo.InvariantCulture)
                                Else
                                    New_Lines &= (CSng(strOldLines(j)) + frmBulkModifications.XOffset).ToString(System.Globalization.CultureInfo.InvariantCulture)
                                End If
                            Else
                                New_Lines &= strOldLines(j)
                            End If
                            If j <> strOldLines.GetUpperBound(0) Then
                                New_Lines &= ","
                            End If

                        Next
                        CurrentMarkingFileControl.tbBlock.Rows(i).Item("LINES") = New_Lines
                    Else
                        ' Other blocks shift the X column with the same limits. For example, X 140
                        ' plus 20 with CourseX 150 gives 150, and X 5 minus 10 gives 0.
                        If CurrentMarkingFileControl.tbBlock.Rows(i).Item("X") + frmBulkModifications.XOffset < 0 Then
                            CurrentMarkingFileControl.tbBlock.Rows(i).Item("X") = 0
                        ElseIf CurrentMarkingFileControl.tbBlock.Rows(i).Item("X") + frmBulkModifications.XOffset > m_UC.m_Machine.CourseX Then
                            CurrentMarkingFileControl.tbBlock.Rows(i).Item("X") = m_UC.m_Machine.CourseX
                        Else
                            CurrentMarkingFileControl.tbBlock.Rows(i).Item("X") += frmBulkModifications.XOffset
                        End If
                    End If

                End If
                If frmBulkModifications.ModifyYOffset Then
                    ' Same as the X case, but only odd indexes (Y values) of LINES are shifted,
                    ' within 0..CourseY. X values are copied unchanged.
                    If CurrentMarkingFileControl.tbBlock.Rows(i).Item("BLOCKTYPE") = BLOCKTYPE.FIGURE(CommonStructure.RENRENIAWritingMode.HumanReadable) AndAlso CurrentMarkingFileControl.tbBlock.Rows(i).Item("FIGURETYPE") = "LINE" Then
                        Dim strOldLines() As String = CurrentMarkingFileControl.tbBlock.Rows(i).Item("LINES").ToString.Split(",")
                        Dim New_Lines As String = ""
                        For j As Integer = 0 To strOldLines.GetUpperBound(0)
                            If j Mod 2 = 0 Then
                                New_Lines &= strOldLines(j)
                            Else
                                If CSng(strOldLines(j)) + frmBulkModifications.YOffset < 0 Then
                                    New_Lines &= "0"
                                ElseIf CSng(strOldLines(j)) + frmBulkModifications.YOffset > m_UC.m_Machine.CourseY Then
                                    New_Lines &= m_UC.m_Machine.CourseY.ToString(System.Globalization.CultureInfo.InvariantCulture)
                                Else
                                    New_Lines &= (CSng(strOldLines(j)) + frmBulkModifications.YOffset).ToString(System.Globalization.CultureInfo.InvariantCulture)
                                End If
                            End If
                            If j <> strOldLines.GetUpperBound(0) Then New_Lines &= ","
                        Next
                        CurrentMarkingFileControl.tbBlock.Rows(i).Item("LINES") = New_Lines
                    Else
                        ' Non-LINE blocks shift the Y column, held within 0..CourseY.
                        If CurrentMarkingFileControl.tbBlock.Rows(i).Item("Y") + frmBulkModifications.YOffset < 0 Then
                            CurrentMarkingFileControl.tbBlock.Rows(i).Item("Y") = 0
                        ElseIf CurrentMarkingFileControl.tbBlock.Rows(i).Item("Y") + frmBulkModifications.YOffset > m_UC.m_Machine.CourseY Then
                            CurrentMarkingFileControl.tbBlock.Rows(i).Item("Y") = m_UC.m_Machine.CourseY
                        Else
                            CurrentMarkingFileControl.tbBlock.Rows(i).Item("Y") += frmBulkModifications.YOffset
                        End If

                    End If
                End If
                If frmBulkModifications.ModifyStrength Then
                    CurrentMarkingFileControl.tbBlock.Rows(i).Item("STRENGTH") = frmBulkModifications.Strength
                End If
                ' The absolute Z offset changes only blocks with ZUSESENSOR "NO"/"N" and
                ' ZABSOLUTEMOVE "Y"/"YES". ZMOVE is held within 0..AxeZCourse. Blocks with any
                ' other values are skipped.
                If frmBulkModifications.ModifyZOffsetAbsolute Then
                    If CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZUSESENSOR") = "NO" OrElse CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZUSESENSOR") = "N" Then
                        If CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZABSOLUTEMOVE") = "Y" OrElse CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZABSOLUTEMOVE") = "YES" Then
                            If CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZMOVE") + frmBulkModifications.ZOffsetAbsolute < 0 Then
                                CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZMOVE") = 0
                            ElseIf CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZMOVE") + frmBulkModifications.ZOffsetAbsolute > m_UC.m_Machine.AxeZCourse Then
                                CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZMOVE") = m_UC.m_Machine.AxeZCourse
                            Else
                                CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZMOVE") += frmBulkModifications.ZOffsetAbsolute
                            End If
                        End If
                    End If
                End If
                ' The relative Z offset changes only non-sensor blocks with ZABSOLUTEMOVE
                ' "N"/"NO". Only the upper limit AxeZCourse is checked here, so ZMOVE 2 with
                ' offset -5 becomes -3.
                If frmBulkModifications.ModifyZOffsetRelative Then
                    If CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZUSESENSOR") = "NO" OrElse CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZUSESENSOR") = "N" Then
                        If CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZABSOLUTEMOVE") = "N" OrElse CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZABSOLUTEMOVE") = "NO" Then
                            If CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZMOVE") + frmBulkModifications.ZOffsetRelative > m_UC.m_Machine.AxeZCourse Then
                                CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZMOVE") = m_UC.m_Machine.AxeZCourse
                            Else
                                CurrentMarkingFileControl.tbBlock.Rows(i).Item("ZMOVE") += frmBulkModifications.ZOffsetRelative
                            End If
                        End If
                    End If
                End If
            Next
            ' The display returns to the first changed row, or stays at the current position when
            ' the list is empty.
            CurrentMarkingFileControl.RefreshFileDisplay(If(Blocks.Count > 0, Blocks(0), CurrentMarkingFileControl.FileStatus.iBlockPosition))
            FileModified()
            RefreshPreviewAfterModificationsOnBlock()
        End If
    End Sub

    ''' <summary>
    ''' Converts the selected file to text twice. The first array is built in whatever mode m_UC
    ''' currently has, and the second is built with the mode set to HumanReadable. The mode is then
    ''' set to Compact whatever it was before. The viewer receives both arrays.
    ''' </summary>
    Private Sub mnuRENRENIA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRENRENIA.Click
        Dim arrText() As String = m_UC.ConvertToTextFileFormat(colDtrFilesInformations(iSelectedFile), colTbFilesBlocks(iSelectedFile), colTbFilesCounters(iSelectedFile), colTbFilesVariables(iSelectedFile), "", True, False, -1)
        m_UC.m_Mode = CommonStructure.RENRENIAWritingMode.HumanReadable
        Dim arrTextEdit() As String = m_UC.ConvertToTextFileFormat(colDtrFilesInformations(iSelectedFile), colTbFilesBlocks(iSelectedFile), colTbFilesCounters(iSelectedFile), colTbFilesVariables(iSelectedFile), "", True, False, -1)
        m_UC.m_Mode = CommonStructure.RENRENIAWritingMode.Compact
        Dim frmRENRENIAViewer As New TorroZa.frmRENRENIAViewer(arrText, arrTextEdit)
        frmRENRENIAViewer.ShowDialog()
    End Sub

    ''' <summary>
    ''' Loops until the configuration dialog ends it. Cancel clears m_UC.ZodiacConf and returns,
    ''' Abort clicks Quit, any other non-OK result returns without clearing, and OK runs one full
    ''' pass. m_ZodiacConf is created only once, so its values carry over from one pass to the next.
    ''' </summary>
    Public Sub DisplayZodiacCycle()
Cycle:
        If Not Directory.Exists(strZodiacMarkingFilePath) Then
            Directory.CreateDirectory(strZodiacMarkingFilePath)
        End If

        ' Only the tab page at index 1 is disposed on each pass.
        If Me.DataTabControl.TabPages.Count > 1 Then
            Me.DataTabControl.TabPages.Item(1).Dispose()
        End If
        If m_ZodiacConf Is Nothing Then m_ZodiacConf = New ZodiacConfiguration
        frmZodiac = New frmCycleZodiac(Me.m_ApplicationParameters, m_ZodiacConf)
        Select Case frmZodiac.ShowDialog(Me)
            Case Windows.Forms.DialogResult.OK
            Case Windows.Forms.DialogResult.Cancel
                GoTo ExitZodiacLauncher
            Case Windows.Forms.DialogResult.Abort
                GoTo CloseLauncherAndRefreshParamaters
            Case Else
                Exit Sub
        End Select

        'Engraving modes
        If m_ZodiacConf.iNbLabels = 0 And m_ZodiacConf.RecordInformations.GetUpperBound(0) > 0 Then
            ' With no labels and at least two records, the operator picks one of the first two
            ' records, each shown by its column 1. Choice 1 or 2 cuts RecordInformations down to
            ' that single record. Any other outcome keeps every record.
            Dim frmMarquagePlaqueSeule As New frmMarquagePlaqueSeule
            frmMarquagePlaqueSeule.FirstModel = m_ZodiacConf.RecordInformations(0, 1)
            frmMarquagePlaqueSeule.SecondModel = m_ZodiacConf.RecordInformations(1, 1)
            If frmMarquagePlaqueSeule.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' A copy is needed because ReDim without Preserve clears the array. For example,
                ' with 3 records and choice 2, the array becomes one row holding the old row 1.
                Dim tmpRecordInformation(0, m_ZodiacConf.RecordInformations.GetUpperBound(1)) As Object
                Select Case frmMarquagePlaqueSeule.Choice
                    Case 1
                        For i As Integer = 0 To m_ZodiacConf.RecordInformations.GetUpperBound(1)
                            tmpRecordInformation(0, i) = m_ZodiacConf.RecordInformations(0, i)
                        Next
                        ReDim m_ZodiacConf.RecordInformations(0, tmpRecordInformation.GetUpperBound(1))
                        For i As Integer = 0 To tmpRecordInformation.GetUpperBound(1)
                            m_ZodiacConf.RecordInformations(0, i) = CStr(tmpRecordInformation(0, i))
                        Next
                    Case 2
                        For i As Integer = 0 To m_ZodiacConf.RecordInformations.GetUpperBound(1)
                            tmpRecordInformation(0, i) = m_ZodiacConf.RecordInformations(1, i)
                        Next
                        ReDim m_ZodiacConf.RecordInformations(0, tmpRecordInformation.GetUpperBound(1))
                        For i As Integer = 0 To tmpRecordInformation.GetUpperBound(1)
                            m_ZodiacConf.RecordInformations(0, i) = CStr(tmpRecordInformation(0, i))
                        Next
                End Select
            End If
        End If


        'Open correct Marking File
        m_ZodiacConf.iCurrentRecord = 0
        ' A record with an empty column 3 always uses FLOT.renrenia. Otherwise the marking file depends
        ' on SpecName and on column 20 or column 75 of the first record.
        If m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 3) <> "" Then
            ' For "ZODIAC ESPAGNE YT479710", column 20 selects the file: empty gives ZODIAC_SOLAS,
            ' "R" gives RESERVOIR, and anything else gives ZODIAC_INTERNATIONAL. Other SpecName
            ' values and unmatched column-75 values open no file at this step.
            Select Case m_ApplicationParameters.SpecName
                Case "ZODIAC ESPAGNE YT479710"
                    Select Case m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 20)
                        Case ""
                            Me.OpenSpecificStartFile(strZodiacMarkingFilePath & "\ZODIAC_SOLAS.renrenia")
                        Case "R"
                            Me.OpenSpecificStartFile(strZodiacMarkingFilePath & "\RESERVOIR.renrenia")
                        Case Else
                            Me.OpenSpecificStartFile(strZodiacMarkingFilePath & "\ZODIAC_INTERNATIONAL.renrenia")
                    End Select
                Case "ZODIAC"
                    ' Column 75 is compared in upper case. ZODIAC, BOMBARD and AVON share BAT_ZBA,
                    ' and WEST MARINE asks the operator.
                    Select Case m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75).ToUpper
                        Case "ZODIAC", "BOMBARD", "AVON"
                            Me.OpenSpecificStartFile(strZodiacMarkingFilePath & "\BAT_ZBA.renrenia")
                        Case "WEST MARINE"
                            Dim frmWestMarineOption As New frmWestMarineOption
                            ' Choice True opens BAT_WM and False opens BAT_ZBA. If the dialog is
                            ' cancelled, no file is opened.
                            If frmWestMarineOption.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                If frmWestMarineOption.Choice Then
                                    Me.OpenSpecificStartFile(strZodiacMarkingFilePath & "\BAT_WM.renrenia")
                                Else
                                    Me.OpenSpecificStartFile(strZodiacMarkingFilePath & "\BAT_ZBA.renrenia")
                                End If
                            End If
                    End Select
            End Select
        Else
            Me.OpenSpecificStartFile(strZodiacMarkingFilePath & "\FLOT.renrenia")
        End If

        'Insert marking variables
        Dim strXDCSecondPartSave As String = m_ZodiacConf.strXDCSecondPart
        For i As Integer = 0 To m_ZodiacConf.RecordInformations.GetUpperBound(0)
            If i > 0 Then
                m_ZodiacConf.strXDCSecondPart = strXDCSecondPartSave
            End If
            ' The number variable is set before marking, and iCurrentRecord is advanced only
            ' afterwards. Code that runs during marking sees the index of the record being marked.
            ' Printer communication is closed after each record.
            m_UC.SetVariableValue(m_ZodiacConf.iNumberVariable, m_ZodiacConf.XDCNumber)
            ZodiacMarkingCycle(m_ZodiacConf.iNbMarkings)
            frmZodiac.ClosePrinterCommunication()
            m_ZodiacConf.iCurrentRecord += 1
        Next
        ' The record index is reset and the file saved before jumping back to show the
        ' configuration dialog again.
        m_ZodiacConf.iCurrentRecord = 0
        SaveBeforeClosing(True)
        GoTo Cycle
ExitZodiacLauncher:
        m_UC.ZodiacConf = Nothing
        Exit Sub
CloseLauncherAndRefreshParamaters:
        Me.mnuQuit.PerformClick()
    End Sub

    ''' <summary>
    ''' On a virtual CU the menu does nothing. Otherwise all open files are closed before the cycle
    ''' starts.
    ''' </summary>
    Private Sub mnuCycleZodiac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCycleZodiac.Click
        If Not m_UC.bVirtualCU Then
            mnuCloseAll.PerformClick()
            DisplayZodiacCycle()
        End If
    End Sub


    ''' <summary>
    ''' Sets Total to the requested count and Actual to 1 before a real marking, not a simulation.
    ''' The wait cursor shows while it runs.
    ''' </summary>
    Public Sub ZodiacMarkingCycle(ByVal iNumberMarkings As Integer)
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        MarkingParameters.Total = iNumberMarkings
        MarkingParameters.Actual = 1
        StandardMarking(SimulationEnum.No, False)
    End Sub

    ''' <summary>
    ''' Does nothing unless the configuration, its records and frmZodiac all exist. Labels use
    ''' current-record columns 75, 2, 0 and 74, plus 75 and 76 joined by a space. The Espagne spec
    ''' uses its own print method.
    ''' </summary>
    Private Sub IncrementXDCAndPrintLabels()
        If Not m_ZodiacConf Is Nothing AndAlso Not m_ZodiacConf.RecordInformations Is Nothing AndAlso Not frmZodiac Is Nothing Then
            If m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
                frmZodiac.PrintLabelsZodiacEspagne(m_ZodiacConf.iNbLabels, m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 2), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 0), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 74), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75) & " " & m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 76))
            Else
                frmZodiac.PrintLabels(m_ZodiacConf.iNbLabels, m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 2), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 0), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 74), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75) & " " & m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 76))
            End If
            ' West Marine records also print WM labels from columns 1, 70 and 71, with the same
            ' label count.
            If m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75).ToUpper = "WEST MARINE" Then
                frmZodiac.PrintWMLabels(m_ZodiacConf.iNbLabels, m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 1), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 70), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 71))
            End If

            ' The declaration is printed only for the first record and only when column 3 is
            ' non-empty. These are the same tests that select the marking file in
            ' DisplayZodiacCycle. The Espagne spec passes True and the Zodiac brands pass False.
            If m_ZodiacConf.iCurrentRecord = 0 AndAlso m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 3) <> "" Then
                Select Case m_ApplicationParameters.SpecName
                    Case "ZODIAC ESPAGNE YT479710"
                        frmZodiac.PrintDeclarationZBA(True)
                    Case "ZODIAC"
                        Select Case m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75).ToUpper
                            Case "ZODIAC", "BOMBARD", "AVON"
                                frmZodiac.PrintDeclarationZBA(False)
                            Case "WEST MARINE"
                                frmZodiac.PrintDeclarationWM()
                        End Select
                End Select
            End If

            ' The second part is advanced first, and the number variable is set again afterwards.
            m_ZodiacConf.strXDCSecondPart = frmZodiac.IncrementSecondPartXDCNumber(m_ZodiacConf.strXDCSecondPart)
            m_UC.SetVariableValue(m_ZodiacConf.iNumberVariable, m_ZodiacConf.XDCNumber)
        End If
    End Sub
#End Region

#Region "Seldelio SP19074"
    Private Sub mnuSeldelioStandardT500W_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSeldelioStandardT500W.Click
        ' The three Seldelio modes are mutually exclusive, so selecting one unchecks the other two.
        mnuSeldelioStandardT500W.Checked = True
        mnuSeldelioManualMode.Checked = False
        mnuSeldelioODBCMode.Checked = False

        ' The ODBC launch menu item and button are visible only when ODBC mode is checked, so this
        ' handler always hides them.
        mnuSeldelioLaunchODBCMode.Visible = mnuSeldelioODBCMode.Checked
        btnSeldelioSP19074LaunchODBCMode.Visible = mnuSeldelioODBCMode.Checked
        Seldelio_SP19074.Mode = SeldelioSP19074Modes.StandardGallelio
        ' The mode is stored in the registry as its integer value. It is also set on
        ' Seldelio_SP19074 and on m_UC, and the three must stay in step.
        RegEdit.keySeldelioSP19074.SetValue("Mode", CInt(SeldelioSP19074Modes.StandardGallelio))
        m_UC.SeldelioMode = SeldelioSP19074Modes.StandardGallelio

    End Sub

    ''' <summary>
    ''' Same steps as the standard handler, selecting Manual. The ODBC launch controls are hidden.
    ''' </summary>
    Private Sub mnuSeldelioManualMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSeldelioManualMode.Click
        mnuSeldelioStandardT500W.Checked = False
        mnuSeldelioManualMode.Checked = True
        mnuSeldelioODBCMode.Checked = False

        mnuSeldelioLaunchODBCMode.Visible = mnuSeldelioODBCMode.Checked
        btnSeldelioSP19074LaunchODBCMode.Visible = mnuSeldelioODBCMode.Checked
        Seldelio_SP19074.Mode = SeldelioSP19074Modes.Manual
        RegEdit.keySeldelioSP19074.SetValue("Mode", CInt(SeldelioSP19074Modes.Manual))
        m_UC.SeldelioMode = SeldelioSP19074Modes.Manual
    End Sub

    ''' <summary>
    ''' The only mode handler that leaves the ODBC launch menu item and button visible.
    ''' </summary>
    Private Sub mnuSeldelioODBCMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSeldelioODBCMode.Click
        mnuSeldelioStandardT500W.Checked = False
        mnuSeldelioManualMode.Checked = False
        mnuSeldelioODBCMode.Checked = True

        mnuSeldelioLaunchODBCMode.Visible = mnuSeldelioODBCMode.Checked
        btnSeldelioSP19074LaunchODBCMode.Visible = mnuSeldelioODBCMode.Checked
        Seldelio_SP19074.Mode = SeldelioSP19074Modes.ODBC
        RegEdit.keySeldelioSP19074.SetValue("Mode", CInt(SeldelioSP19074Modes.ODBC))
        m_UC.SeldelioMode = SeldelioSP19074Modes.ODBC
    End Sub

    ''' <summary>
    ''' The toolbar button runs the ODBC launch through its menu item, so both share one path.
    ''' </summary>
    Private Sub btnSeldelioSP19074LaunchODBCMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeldelioSP19074LaunchODBCMode.Click
        mnuSeldelioLaunchODBCMode.PerformClick()
    End Sub

#End Region

End Class
