' Runs three marking cycles for the control unit user control: Zodiac, Seldelio and Brarovia. The
' Zodiac cycle gathers records through a setup dialog and picks a start template from the spec
' name and record columns. It then marks each record in turn, while IncrementXDCAndPrintLabels
' prints labels and advances the XDC second part held in m_ZodiacConf. The Seldelio ODBC launch
' trades files with an external process: it writes a work order to wo.tf, polls for result.tf,
' loads serial rows into Seldelio_YT439537 and starts endless marking. The Brarovia cycle consumes
' etiqu.txt one line at a time, marking once per line and rewriting the file without that line.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports CommonStructure
Imports CommonStructure.Database
Imports System.IO

Imports NorteDor.TranslationService

Imports CommonStructure.Languages


Imports SoftMain.SoftwareUpdating.SoftwareUpdating

Imports CommonStructure.Identification


Imports TechniForExternalData

Imports TechniComm.Communication

Imports TorroZa.ComboLists
Imports System.Windows.Forms


Partial Public Class CCUControl : Inherits UserControl


#Region " Zodiac "
    ''' <summary>
    ''' Setup dialog kept as a field after DisplayZodiacCycle has shown it, because the marking loop
    ''' and IncrementXDCAndPrintLabels call its printer, label and XDC increment methods;
    ''' IncrementXDCAndPrintLabels exits when it is Nothing.
    ''' </summary>
    Private frmZodiac As Zalvivo.frmCycleZodiac

    ''' <summary>
    ''' Displays the setup window and loads Zodiac cycle data according to the setup
    ''' </summary>
    Public Sub DisplayZodiacCycle()

        ' Holds the XDC second part as it stood before marking, so that each record after the
        ' first restarts from it.
        Dim strPreviousXDCSecondPart As String

        ' Start templates are opened from this folder below, so it is created first if missing.
        If Not Directory.Exists(strZodiacMarkingFilePath) Then Directory.CreateDirectory(strZodiacMarkingFilePath)

        ' Only tab page 1 is disposed, and only when more than one page exists.
        If DataTabControl.TabPages.Count > 1 Then DataTabControl.TabPages(1).Dispose()

        ' The configuration is created once and reused, so values from an earlier cycle are passed
        ' back into the setup dialog.
        If m_ZodiacConf Is Nothing Then m_ZodiacConf = New ZodiacConfiguration

        frmZodiac = New Zalvivo.frmCycleZodiac(Me.m_ApplicationParameters, m_ZodiacConf)

        ' OK continues, Abort just returns, and Cancel quits the application through the Quit menu
        ' item; any other result also falls through and continues.
        Select Case frmZodiac.ShowDialog(Me)
            Case DialogResult.OK
                'continue

            Case DialogResult.Abort
                Return

            Case DialogResult.Cancel
                mnuQuit.PerformClick()
                Return
        End Select

        ' With no labels requested and at least two records (upper bound of dimension 0 above 0),
        ' the operator picks which record's plate to mark; column 1 of rows 0 and 1 is shown as
        ' the two models.
        If m_ZodiacConf.iNbLabels = 0 AndAlso m_ZodiacConf.RecordInformations.GetUpperBound(0) > 0 Then
            Dim frm As New Zalvivo.frmMarquagePlaqueSeule()
            frm.FirstModel = m_ZodiacConf.RecordInformations(0, 1)
            frm.SecondModel = m_ZodiacConf.RecordInformations(1, 1)

            If frm.ShowDialog(Me) = DialogResult.OK Then

                Dim i As Integer
                ' One-row buffer as wide as a record, used to keep the chosen row while the array
                ' is shrunk.
                Dim arrTemp(,) As Object = New Object(0, m_ZodiacConf.RecordInformations.GetUpperBound(1)) {}

                Select Case frm.Choice

                    Case 1 ' Marquage 1er Plate Form
                        For i = 0 To m_ZodiacConf.RecordInformations.GetUpperBound(1)
                            arrTemp(0, i) = m_ZodiacConf.RecordInformations(0, i)
                        Next i
                        ' ReDim without Preserve clears the array, so the saved row is copied
                        ' back; for example a 2 by 80 array becomes 1 by 80 holding the chosen
                        ' row, and the record loop below then runs once.
                        ReDim m_ZodiacConf.RecordInformations(0, arrTemp.GetUpperBound(1))
                        For i = 0 To arrTemp.GetUpperBound(1)
                            m_ZodiacConf.RecordInformations(0, i) = CStr(arrTemp(0, i))
                        Next i

                    Case 2 ' Marquage 2ème Plate Form
                        For i = 0 To m_ZodiacConf.RecordInformations.GetUpperBound(1)
                            arrTemp(0, i) = m_ZodiacConf.RecordInformations(1, i)
                        Next i
                        ' Same shrink as choice 1, but row 1 ends up as the sole row 0.
                        ReDim m_ZodiacConf.RecordInformations(0, arrTemp.GetUpperBound(1))
                        For i = 0 To arrTemp.GetUpperBound(1)
                            m_ZodiacConf.RecordInformations(0, i) = CStr(arrTemp(0, i))
                        Next i

                    ' Choice 3 leaves every record in place, so all of them are marked.
                    Case 3 ' Annulation

                End Select

            End If
        End If

        ' The template is chosen from the first record only; later records are marked with it too.
        m_ZodiacConf.iCurrentRecord = 0

        ' A non-empty column 3 selects a boat template by spec name; otherwise FLOT.renrenia is
        ' used.
        If m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 3) <> "" Then 'if exists Declaration--> Bateau

            Dim strSpecName As String = m_ApplicationParameters.SpecName

            ' Under this spec name, column 20 decides between the international and SOLAS
            ' templates.
            If strSpecName = "ZODIAC ESPAGNE YT479710" Then

                If m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 20) <> "" Then ' International record
                    OpenSpecificStartFile(strZodiacMarkingFilePath & "\ZODIAC_INTERNATIONAL.renrenia")
                Else
                    OpenSpecificStartFile(strZodiacMarkingFilePath & "\ZODIAC_SOLAS.renrenia")
                End If

            ElseIf strSpecName = "ZODIAC" Then
                ' Column 75 is upper-cased first, so the equipment type match ignores case.
                Dim strEquipementType As String = m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75).ToUpper

                ' An unmatched equipment type, or any other spec name, opens no template here; the
                ' record loop below still runs.
                If strEquipementType = "ZODIAC" OrElse strEquipementType = "BOMBARD" OrElse strEquipementType = "AVON" Then
                    OpenSpecificStartFile(strZodiacMarkingFilePath & "\BAT_ZBA.renrenia")
                ElseIf strEquipementType = "WEST MARINE" Then
                    Dim frm As New Zalvivo.frmWestMarineOption()

                    ' If the option dialog is not confirmed, no template is opened.
                    If frm.ShowDialog(Me) = DialogResult.OK Then
                        If frm.Choice Then
                            OpenSpecificStartFile(strZodiacMarkingFilePath & "\BAT_WM.renrenia")
                        Else ' normal crew boat
                            OpenSpecificStartFile(strZodiacMarkingFilePath & "\BAT_ZBA.renrenia")
                        End If
                    End If
                End If
            End If
        Else
            OpenSpecificStartFile(strZodiacMarkingFilePath & "\FLOT.renrenia")
        End If

        strPreviousXDCSecondPart = m_ZodiacConf.strXDCSecondPart

        ' One marking cycle per remaining record; iCurrentRecord moves in step with i, so label
        ' printing reads the same row that is being marked.
        For i As Integer = 0 To m_ZodiacConf.RecordInformations.GetUpperBound(0)
            ' Records after the first restart from the second part saved before the loop, which
            ' undoes any increment made while the previous record was marked.
            If i > 0 Then
                m_ZodiacConf.strXDCSecondPart = strPreviousXDCSecondPart
            End If
            ' Pushes the current XDC number into the marking variable before each cycle.
            m_UC.SetVariableValue(m_ZodiacConf.iNumberVariable, m_ZodiacConf.XDCNumber)
            ZodiacMarkingCycle(m_ZodiacConf.iNbMarkings)
            ' The setup dialog's printer communication is closed after each record.
            frmZodiac.ClosePrinterCommunication()

            With m_ZodiacConf
                .iCurrentRecord += 1
            End With
        Next i
        ' Reset so that the next use of the configuration starts on the first record.
        m_ZodiacConf.iCurrentRecord = 0
        SaveBeforeClosing(True)
    End Sub

    Private Sub mnuCycleZodiac_Click( sender As Object,  e As EventArgs) _
     Handles mnuCycleZodiac.Click
        ' On a virtual control unit the menu does nothing.
        If Not m_UC.bVirtualCU Then

            ' Open files are closed first, so DisplayZodiacCycle starts with no marking file open.
            mnuCloseAll.PerformClick()
            'Display Zodiac Setup Cycle
            DisplayZodiacCycle()
        End If
    End Sub

    ''' <summary>
    ''' Runs one standard, non-simulated marking pass for iNumberMarkings copies, counting from 1;
    ''' the wait cursor shows while it runs.
    ''' </summary>
    Public Sub ZodiacMarkingCycle(ByVal iNumberMarkings As Integer)

        Cursor.Current = Cursors.WaitCursor
        MarkingParameters.Total = iNumberMarkings
        MarkingParameters.Actual = 1

        StandardMarking(SimulationEnum.No, False)

    End Sub

    ''' <summary>
    ''' Prints labels for the current record and the declaration for the first record, then advances
    ''' the XDC second part and writes the new number to the variable; it exits if the
    ''' configuration, its records or the setup dialog are missing.
    ''' </summary>
    Private Sub IncrementXDCAndPrintLabels()

        If m_ZodiacConf Is Nothing OrElse m_ZodiacConf.RecordInformations Is Nothing OrElse frmZodiac Is Nothing Then Exit Sub

        ' Both label calls take the same arguments: label count, column 75, column 2, column 0,
        ' column 74, and columns 75 and 76 joined by a space; only the printing method differs by
        ' spec name.
        If m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then 'ZODIAC Espagne
            frmZodiac.PrintLabelsZodiacEspagne(m_ZodiacConf.iNbLabels, m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75),
            m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 2), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 0),
            m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 74), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75) + " " + m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 76))
        Else
            frmZodiac.PrintLabels(m_ZodiacConf.iNbLabels, m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75),
            m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 2), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 0),
            m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 74), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75) + " " + m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 76))
        End If

        ' This equipment type gets an extra label set built from columns 1, 70 and 71, on top of
        ' the labels above.
        If m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75).ToUpper = "WEST MARINE" Then

            frmZodiac.PrintWMLabels(m_ZodiacConf.iNbLabels, m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 1),
            m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 70), m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 71))
        End If

        ' The declaration prints once per cycle: only on record 0 and only when column 3 is
        ' filled. The spec name and column 75 choose its variant, just as they choose the template
        ' in DisplayZodiacCycle.
        If m_ZodiacConf.iCurrentRecord = 0 AndAlso m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 3) <> "" Then 'if exists Declaration--> Bateau
            Dim strSpecName As String = m_ApplicationParameters.SpecName
            If strSpecName = "ZODIAC ESPAGNE YT479710" Then
                frmZodiac.PrintDeclarationZBA(True)
            ElseIf strSpecName = "ZODIAC" Then
                Dim strEquipementType As String = m_ZodiacConf.RecordInformations(m_ZodiacConf.iCurrentRecord, 75).ToUpper
                If strEquipementType = "ZODIAC" OrElse strEquipementType = "BOMBARD" OrElse strEquipementType = "AVON" Then
                    frmZodiac.PrintDeclarationZBA(False)
                ElseIf strEquipementType = "WEST MARINE" Then
                    frmZodiac.PrintDeclarationWM()
                End If
            End If
        End If

        ' The incremented second part is stored back, so later markings use it until
        ' DisplayZodiacCycle restores the saved value for the next record.
        m_ZodiacConf.strXDCSecondPart = frmZodiac.IncrementSecondPartXDCNumber(m_ZodiacConf.strXDCSecondPart)

        ' Refreshes the variable at iNumberVariable with the XDC number after the increment.
        m_UC.SetVariableValue(m_ZodiacConf.iNumberVariable, m_ZodiacConf.XDCNumber)

    End Sub

#End Region

#Region " Seldelio "


    ''' <summary>
    ''' Write-only; the mode is held by m_UC, and the three mode menu handlers below set it.
    ''' </summary>
    Public WriteOnly Property SeldelioMode() As Seldelio_YT439537.SeldelioMode
        Set(ByVal Value As Seldelio_YT439537.SeldelioMode)
            m_UC.SeldelioMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Each mode handler checks its own item and unchecks the other two, so one mode shows as
    ''' checked; the launch item is visible only in ODBC mode.
    ''' </summary>
    Private Sub mnuSeldelioStandardT500W_Click( sender As Object,  e As EventArgs) _
     Handles mnuSeldelioStandardT500W.Click
        mnuSeldelioStandardT500W.Checked = True
        mnuSeldelioManualMode.Checked = False
        mnuSeldelioODBCMode.Checked = False
        Me.mnuSeldelioLaunchODBCMode.Visible = Me.mnuSeldelioODBCMode.Checked
        Me.SeldelioMode = Seldelio_YT439537.SeldelioMode.StandardT500W
    End Sub
    Private Sub mnuSeldelioManualMode_Click( sender As Object,  e As EventArgs) _
     Handles mnuSeldelioManualMode.Click
        mnuSeldelioStandardT500W.Checked = False
        mnuSeldelioManualMode.Checked = True
        mnuSeldelioODBCMode.Checked = False
        Me.mnuSeldelioLaunchODBCMode.Visible = Me.mnuSeldelioODBCMode.Checked
        Me.SeldelioMode = Seldelio_YT439537.SeldelioMode.Manual
    End Sub
    Private Sub mnuSeldelioODBCMode_Click( sender As Object,  e As EventArgs) _
     Handles mnuSeldelioODBCMode.Click
        mnuSeldelioStandardT500W.Checked = False
        mnuSeldelioManualMode.Checked = False
        mnuSeldelioODBCMode.Checked = True
        Me.mnuSeldelioLaunchODBCMode.Visible = Me.mnuSeldelioODBCMode.Checked
        Me.SeldelioMode = Seldelio_YT439537.SeldelioMode.ODBC
    End Sub
    Private Sub mnuSeldelioLaunchODBCMode_Click( sender As Object,  e As EventArgs) _
     Handles mnuSeldelioLaunchODBCMode.Click
        ' The launch item only acts while ODBC mode is checked.
        If Not (mnuSeldelioODBCMode.Checked) Then Exit Sub
        Me.mnuCloseAll.PerformClick()

        ' The work order goes to the external module in wo.tf and the answer comes back in
        ' result.tf; both files sit beside the executable.
        Dim strAnswerFile As String = Application.StartupPath & "\result.tf"
        Dim strWOFile As String = Application.StartupPath & "\wo.tf"
        Dim fileExists As Boolean = False
        ' Old files are removed first; otherwise an answer left from an earlier request would be
        ' read as the reply to this one.
        If File.Exists(strWOFile) Then File.Delete(strWOFile)
        If File.Exists(strAnswerFile) Then File.Delete(strAnswerFile)
        Dim ODBCProcess As New Process
        Try
            ' With no process named Plateform running, the launch stops. If the process query
            ' itself fails, the error is shown and the launch continues.
            If UBound(Process.GetProcessesByName("Plateform")) < 0 Then
                MsgBox("The ODBC module is not currently running" & vbCrLf & "Please start the ODBC module", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Warning")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error !")
        End Try
        Dim frmWorkOrder As New TorroZa.frmSeldelioWorkOrderNumberInput()
        ' The work order number is written upper-cased as a single line, replacing any old file;
        ' cancelling the dialog stops the launch.
        If frmWorkOrder.ShowDialog = DialogResult.OK Then
            Dim sw As New StreamWriter(strWOFile, False)
            sw.WriteLine(frmWorkOrder.WON.ToUpper)
            sw.Close()
        Else
            Exit Sub
        End If
        'waiting for an answer
        Const kTimeout As Double = 20
        Dim startTime As Double = DateAndTime.Timer
        Do
            ' DateAndTime.Timer counts seconds since midnight, so adding 86400 and taking Mod
            ' 86400 keeps elapsed time right across midnight: a start of 86395 and a reading of 5
            ' give (5 - 86395 + 86400) Mod 86400 = 10 seconds. Past 20 seconds the request is
            ' abandoned.
            If (DateAndTime.Timer - startTime + 86400) Mod 86400 > kTimeout Then
                MsgBox("The data request against the database timed out." & vbCrLf & "Please ensure the ODBC module is currently connected to the database." _
                       , MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ODBC tool results file")
                Exit Sub
            End If
            ' Polls every 200 ms, which allows about 100 checks before the timeout.
            Thread.Sleep(200)
            fileExists = File.Exists(strAnswerFile)
        Loop While Not fileExists
        If fileExists Then
            'lecture du fichier tf
            Dim sr As New StreamReader(strAnswerFile)
            Dim myarrays() As String = Nothing
            Dim i As Integer = -1
            ' Lines are appended one by one. Comparing a string with Nothing treats an empty line
            ' like end of file, so reading stops at the first blank line, and the last slot holds
            ' that terminator.
            Do
                i += 1
                ReDim Preserve myarrays(i)
                myarrays(i) = sr.ReadLine
            Loop While (myarrays(i) <> Nothing)
            sr.Close()

            ' An empty answer file leaves nothing to load.
            If (myarrays(0) Is Nothing) Then
                Exit Sub
            End If

            ' A reply starting with @@WO@@ carries a comma-separated header row followed by one
            ' comma-separated row per serial number.
            If myarrays(0).StartsWith("@@WO@@") Then
                ' Previous serial data is cleared before the new rows are added.
                Seldelio_YT439537.SNList = Nothing
                Seldelio_YT439537.SNInfos = Nothing
                Seldelio_YT439537.Headers = myarrays(0).Split(",")

                Dim SNIndex As Integer = Array.IndexOf(Seldelio_YT439537.Headers, "S/N")
                Dim PNIndex As Integer = Array.IndexOf(Seldelio_YT439537.Headers, "P/N")
                ' The header must contain both S/N and P/N; otherwise nothing is loaded or marked.
                If SNIndex < 0 OrElse PNIndex < 0 Then Exit Sub

                Dim currentArray() As String = Nothing

                ' Each non-Nothing row adds its serial number and its whole raw text, in file
                ' order, and currentArray keeps the last row split.
                For i = 1 To myarrays.GetUpperBound(0)
                    If Not myarrays(i) Is Nothing Then
                        currentArray = myarrays(i).Split(",")
                        Seldelio_YT439537.AddToSNList = currentArray(SNIndex)
                        Seldelio_YT439537.AddToSNInfos = myarrays(i)
                    End If
                Next i
                ' With no data row there is no part number to choose a template from.
                If currentArray Is Nothing Then Exit Sub

                ' The part number is taken from the last data row read. The template in
                ' OpeningFolder is named after it, for example "P1234" opens
                ' OpeningFolder\P1234.renrenia.
                If System.IO.File.Exists(Me.m_ApplicationParameters.OpeningFolder & "\" & currentArray(PNIndex) & ".renrenia") Then
                    OpenSpecificStartFile(Me.m_ApplicationParameters.OpeningFolder & "\" & currentArray(PNIndex) & ".renrenia")
                Else
                    ' Without a matching template, the operator is asked to open one. If fewer
                    ' than two tabs exist afterwards, no file was opened and marking is not
                    ' started.
                    mnuOpen.PerformClick()
                    If Me.DataTabControl.TabCount < 2 Then
                        Exit Sub
                    End If
                End If
                ' Marking starts in infinite mode, and the answer file is deleted so the next
                ' launch waits for a new reply.
                mnuMarkInfinite.PerformClick()
                If File.Exists(strAnswerFile) Then File.Delete(strAnswerFile)
            ElseIf myarrays(0).StartsWith("@@ERROR") Then
                ' An @@ERROR reply carries its message on the second line.
                MsgBox(myarrays(1), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "ERROR")
            End If

        Else
            'No response
        End If
    End Sub

#End Region

#Region " Brarovia "
    Private Sub mnuBraroviaLancerCycle_Click( sender As Object,  e As EventArgs) _
     Handles mnuBraroviaLancerCycle.Click
        ' Same gate as the Zodiac menu: the cycle runs only on a non-virtual control unit, after
        ' all open files are closed.
        If Not m_UC.bVirtualCU Then

            mnuCloseAll.PerformClick()
            'Display Brarovia Setup Cycle
            DisplayBraroviaCycle()
        End If
    End Sub

    ''' <summary>
    ''' Opens BraroviaMarkingDescriptionFolder creation UI
    ''' </summary>
    Private Sub mnuBraroviaConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBraroviaConfiguration.Click
        ' The dialog receives the current Brarovia settings. On OK, the marking files folder and
        ' the etiqu folder list are saved both in memory and in the registry.
        Dim frm As New TorroZa.frmBraroviaConfiguration(m_ApplicationParameters.Brarovia)

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.Brarovia.MarkingFilesFolder = frm.MarkingFilesFolder
            CommonStructure.RegEdit.keyBrarovia.SetValue("MarkingFilesFolder", m_ApplicationParameters.Brarovia.MarkingFilesFolder)

            ' Every existing value under the etiqu folders key is deleted before the list is
            ' rewritten, so folders removed in the dialog also leave the registry.
            Dim currentKeyValues() As String = RegEdit.keyBraroviaEtiquFileFolders.GetValueNames
            For iCompt As Integer = 0 To currentKeyValues.GetUpperBound(0)
                RegEdit.keyBraroviaEtiquFileFolders.DeleteValue(currentKeyValues(iCompt))
            Next iCompt
            If frm.EtiquFoldersList.Items.Count > 0 Then
                ' The in-memory array is resized to the list count, and each folder path is stored
                ' as a registry value name with empty data, so the key acts as a plain list of
                ' folders.
                ReDim m_ApplicationParameters.Brarovia.EtiquFileFolders(frm.EtiquFoldersList.Items.Count - 1)
                For iCompt As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileFolders.GetUpperBound(0)
                    m_ApplicationParameters.Brarovia.EtiquFileFolders(iCompt) = frm.EtiquFoldersList.Items(iCompt)
                    RegEdit.keyBraroviaEtiquFileFolders.SetValue(m_ApplicationParameters.Brarovia.EtiquFileFolders(iCompt), "")
                Next iCompt
            Else
                ' An empty list leaves EtiquFileFolders as Nothing, and DisplayBraroviaCycle then
                ' exits right after the dialog.
                m_ApplicationParameters.Brarovia.EtiquFileFolders = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Displays the setup window and loads Brarovia cycle data according to the setup
    ''' </summary>
    Public Sub DisplayBraroviaCycle()

        ' The same dialog instance is shown again each time the code jumps back to tryAgain.
        Dim frm As New TorroZa.frmChoixTypePompe(m_ApplicationParameters.Brarovia, m_ApplicationParameters.AdminPass)
        Dim strMarkingFileName As String

' tryAgain shows the pump-type dialog again after a stopped marking or after a missing or empty
' etiqu.txt.
tryAgain:
        Select Case frm.ShowDialog
            Case DialogResult.OK
                'continue

                Dim iIndexPompe As Integer = -1
                ' With no configured folders there is nothing to match.
                If m_ApplicationParameters.Brarovia.EtiquFileFolders Is Nothing Then Exit Sub
                ' The first folder whose path ends with the chosen pump type wins; for example,
                ' with folders ending in P1 and P2, type P2 selects the second.
                For iCompt As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileFolders.GetUpperBound(0)
                    If m_ApplicationParameters.Brarovia.EtiquFileFolders(iCompt).EndsWith(frm.TypePompe) Then
                        iIndexPompe = iCompt
                        Exit For
                    End If
                Next iCompt

                ' If no folder matches, the method ends with no message.
                If iIndexPompe <> -1 Then

                    If File.Exists(m_ApplicationParameters.Brarovia.EtiquFileFolders(iIndexPompe) & "\etiqu.txt") Then
' NextEtiquLine reads etiqu.txt again from disk after each rewrite, so each pass works on the
' file's current contents.
NextEtiquLine:
                        ' A new ListBox holds the lines on each pass; only its item list is used.
                        m_ApplicationParameters.Brarovia.EtiquFileLines = New System.Windows.Forms.ListBox
                        Dim sr As New StreamReader(m_ApplicationParameters.Brarovia.EtiquFileFolders(iIndexPompe) & "\etiqu.txt")
                        Dim myline As String = Nothing
                        ' Reading stops at end of file; empty lines are skipped.
                        Do
                            myline = sr.ReadLine
                            If myline <> Nothing Then
                                m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Add(myline)
                            End If
                        Loop While (myline IsNot Nothing)
                        sr.Close()

                        ' An empty file shows a message and brings back the pump-type dialog; this
                        ' is how the run ends after the last line has been consumed.
                        If m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Count > 0 Then
                            If m_ApplicationParameters.Brarovia.EtiquFileLines.Items(0) <> String.Empty Then
                                ' Only the first line is processed on each pass.
                                m_ApplicationParameters.Brarovia.CurrentLine = CStr(m_ApplicationParameters.Brarovia.EtiquFileLines.Items(0)).Split(",")
                                ' A line needs at least two comma-separated fields. The first
                                ' field, with surrounding quotes removed, names the template, for
                                ' example "ABC",12 opens MarkingFilesFolder\ABC.renrenia.
                                If m_ApplicationParameters.Brarovia.CurrentLine.Length > 1 Then
                                    'Deals with inadequate character strings
                                    strMarkingFileName = m_ApplicationParameters.Brarovia.MarkingFilesFolder & "\" & m_ApplicationParameters.Brarovia.CurrentLine(0).Trim(""""c) & ".renrenia"
                                    ' Ensures that a linked marking file exists before launching the Brarovia cycle
                                    If File.Exists(strMarkingFileName) Then
                                        ' Opens the template, hands the split line to m_UC, marks
                                        ' once, then saves and refreshes the menus; the status
                                        ' code left in m_UC decides what follows.
                                        OpenSpecificStartFile(strMarkingFileName)
                                        m_UC.BraroviaCurrentLine = m_ApplicationParameters.Brarovia.CurrentLine
                                        mnuMarkOnce.PerformClick()
                                        SaveBeforeClosing(True)
                                        ' iSelectedFile is the selected tab index minus one, to
                                        ' match file tabs that start at page 1.
                                        iSelectedFile = (DataTabControl.SelectedIndex - 1)
                                        MenuAccess()
                                        ' MarkingComplete consumes the line and moves on to the
                                        ' next one. MarkingStopAcquited keeps the line and returns
                                        ' to the dialog. Any other code ends the cycle and keeps
                                        ' the line.
                                        Select Case m_UC.m_CUStatus.strCodeMessage
                                            Case "MarkingComplete"
                                                'Reading the first line of the file etiqu.txt and deleting it
                                                m_ApplicationParameters.Brarovia.EtiquFileLines.Items.RemoveAt(0)
                                                'Writing the remaining lines (minus the label which has just been printed) in the file etiqu.txt
                                                Dim sw As New StreamWriter(m_ApplicationParameters.Brarovia.EtiquFileFolders(iIndexPompe) & "\etiqu.txt", False)
                                                ' Rewriting from the list also drops any blank lines
                                                ' skipped while reading. With lines L1, L2, L3 and
                                                ' each marking complete, the file holds L2 and L3,
                                                ' then L3, then nothing, and the next pass shows the
                                                ' empty-file message.
                                                For iCompt As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Count - 1
                                                    sw.WriteLine(m_ApplicationParameters.Brarovia.EtiquFileLines.Items(iCompt))
                                                Next iCompt
                                                sw.Close()
                                                GoTo NextEtiquLine
                                            Case "MarkingStopAcquited"
                                                GoTo tryAgain
                                        End Select
                                    Else
                                        ' A line that names a missing template is removed from the
                                        ' file rather than retried, and the run moves on to the
                                        ' next line.
                                        MsgBox("Cette fiche de marquage est inexistante dans le répertoire des fiches de marquage du cycle Brarovia", MsgBoxStyle.Exclamation, strMarkingFileName)
                                        'Reading the first line of the file etiqu.txt and deleting it
                                        m_ApplicationParameters.Brarovia.EtiquFileLines.Items.RemoveAt(0)
                                        'Writing the remaining lines (minus the label which has just been printed) in the file etiqu.txt
                                        Dim sw As New StreamWriter(m_ApplicationParameters.Brarovia.EtiquFileFolders(iIndexPompe) & "\etiqu.txt", False)
                                        For iCompt As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Count - 1
                                            sw.WriteLine(m_ApplicationParameters.Brarovia.EtiquFileLines.Items(iCompt))
                                        Next iCompt
                                        sw.Close()
                                        GoTo NextEtiquLine
                                    End If
                                Else
                                    ' A line with fewer than two fields is removed the same way,
                                    ' and the run continues.
                                    MsgBox("La ligne courante du fichier 'etiqu.txt' n'est pas correctement formatée, elle sera supprimée.", MsgBoxStyle.Exclamation, m_ApplicationParameters.Brarovia.EtiquFileLines.Items(0))
                                    'Reading the first line of the file etiqu.txt and deleting it
                                    m_ApplicationParameters.Brarovia.EtiquFileLines.Items.RemoveAt(0)
                                    'Writing the remaining lines (minus the label which has just been printed) in the file etiqu.txt
                                    Dim sw As New StreamWriter(m_ApplicationParameters.Brarovia.EtiquFileFolders(iIndexPompe) & "\etiqu.txt", False)
                                    For iCompt As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Count - 1
                                        sw.WriteLine(m_ApplicationParameters.Brarovia.EtiquFileLines.Items(iCompt))
                                    Next iCompt
                                    sw.Close()
                                    GoTo NextEtiquLine
                                End If
                            Else
                                MsgBox("La ligne courante du fichier 'etiqu.txt' est vide, elle sera supprimée.", MsgBoxStyle.Exclamation, m_ApplicationParameters.Brarovia.EtiquFileLines.Items(0))
                                'Reading the first line of the file etiqu.txt and deleting it
                                m_ApplicationParameters.Brarovia.EtiquFileLines.Items.RemoveAt(0)
                                'Writing the remaining lines (minus the line being deleted) in the file etiqu.txt
                                Dim sw As New StreamWriter(m_ApplicationParameters.Brarovia.EtiquFileFolders(iIndexPompe) & "\etiqu.txt", False)
                                For iCompt As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Count - 1
                                    sw.WriteLine(m_ApplicationParameters.Brarovia.EtiquFileLines.Items(iCompt))
                                Next iCompt
                                sw.Close()
                                GoTo NextEtiquLine

                            End If
                        Else
                            MsgBox("Le fichier 'etiqu.txt' est vide !", MsgBoxStyle.Exclamation, m_ApplicationParameters.Brarovia.EtiquFileFolders(iIndexPompe) & "\etiqu.txt")
                            GoTo tryAgain
                        End If
                    Else
                        ' A missing etiqu.txt sends the operator back to the pump-type dialog.
                        MsgBox("Ce fichier 'etiqu.txt' est inexistant !", MsgBoxStyle.Exclamation, m_ApplicationParameters.Brarovia.EtiquFileFolders(iIndexPompe) & "\etiqu.txt")
                        GoTo tryAgain
                    End If
                Else
                    'N'entre jamais ici normalement
                End If
            ' Cancel ends the cycle; lines already consumed stay removed from etiqu.txt.
            Case DialogResult.Cancel
                'Cancel
                Exit Sub


            Case DialogResult.Abort
                'Login change
                mnuQuit.PerformClick()
                Exit Sub
        End Select

    End Sub

#End Region


End Class
