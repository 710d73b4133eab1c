' Drives laser-marking jobs from files placed in exchange folders, in two ways that share
' m_ApplicationParameters, the registry keys and the UI thread. The scan loop lists one folder
' over and over and opens the first .renrenia file it finds. It then waits on flags set by the
' m_UC marking events or by the Disposed handler, and afterwards deletes the file or asks whether
' to delete it. The Priderio cycle reads a job file whose first line is a tag type and whose other
' lines hold 21 comma-separated fields. For each data line it writes a RENRENIA script, loads it,
' clicks Mark once, and saves the next position in the registry. Both loops call
' Application.DoEvents, so menu clicks and Disposed can change their flags while they run, and
' bInProgress or the scan flag must become True or False to end them.
Imports System.IO
Imports Microsoft.Win32
Imports CommonStructure

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "Variables"

#End Region

#Region "Obtanix YT612906"

    ''' <summary>
    ''' Blocks the UI thread in a polling loop that ends only when bObtanixYT612906ScanStopped
    ''' becomes True. In this file only CCUControl_Disposed sets it.
    ''' </summary>
    Private Sub StartExchangeFolderScan()
        btnStartExchangeFolderScan.Enabled = False
        btnStopExchangeFolderScan.Enabled = True
        ' The flag is cleared before the loop starts, so a stop left over from an earlier scan
        ' does not end this one at once.
        bObtanixYT612906ScanStopped = False

        Do
            ' Pumps messages on each pass, which is the only way the stop flag can change while
            ' this loop runs.
            Application.DoEvents()

            ' Every file is listed, but only .renrenia files are acted upon. Other files stay in the
            ' folder untouched.
            Dim filesToBeMarked As String() = System.IO.Directory.GetFiles(m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath)
            If filesToBeMarked.Length > 0 Then


                For i As Integer = 0 To filesToBeMarked.GetUpperBound(0)

                    ' The extension is lower-cased before the compare, so ".RENRENIA" and
                    ' ".Renrenia" match as well.
                    If Path.GetExtension(filesToBeMarked(i)).ToLower = ".renrenia" Then

                        ' The parent form is cast to frmMain, maximized and activated, and then
                        ' the thread pauses 1000 ms before the file is opened.
                        CType(Me.ParentForm, frmMain).WindowState = FormWindowState.Maximized
                        CType(Me.ParentForm, frmMain).Activate()
                        System.Threading.Thread.Sleep(1000)

                        ' This flag stays True while this one file is handled and is cleared again
                        ' with the other two flags below.
                        bObtanixYT612906MarkingFileFound = True

                        OpenSpecificStartFile(filesToBeMarked(i))
                        ' These handlers set the flags that end the wait loop below. They are
                        ' attached after the file is opened and before the wait starts, and
                        ' detached once it ends.
                        AddHandler m_UC.MarkingComplete, AddressOf ObtanixMarkingCompleted
                        AddHandler m_UC.MarkingStopAcquited, AddressOf ObtanixMarkingStopped

                        ' The wait runs on the UI thread, and DoEvents lets the marking events,
                        ' the stop button and Disposed reach the flags. It ends when marking
                        ' completes or is stopped, or when the scan is stopped.
                        Do
                            Application.DoEvents()
                        Loop Until bObtanixYT612906MarkingCompleted = True OrElse bObtanixYT612906MarkingStopped = True OrElse bObtanixYT612906ScanStopped = True
                        RemoveHandler m_UC.MarkingComplete, AddressOf ObtanixMarkingCompleted
                        RemoveHandler m_UC.MarkingStopAcquited, AddressOf ObtanixMarkingStopped

                        ' Only after a stop, two commands are sent in this order. Each write is
                        ' followed by ThreadReadUntilCR(1000) before the next one goes out.
                        If bObtanixYT612906MarkingStopped = True Then
                            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("AM", "", False)
                            m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
                            m_UC.m_CommunicationPort.WriteWithESCAPE_CR("AD", "", False)
                            m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
                        End If

                        ' mnuCloseAll stays disabled outside this step. PerformClick raises Click
                        ' only on an enabled item, so it is enabled just long enough for the
                        ' click.
                        mnuCloseAll.Enabled = True
                        mnuCloseAll.PerformClick()
                        mnuCloseAll.Enabled = False

                        ' A file is deleted without asking only when marking completed and was not
                        ' stopped. If the control is disposed during the wait, all three flags are
                        ' True, so this branch is skipped and the prompt below runs.
                        If bObtanixYT612906MarkingCompleted = True AndAlso bObtanixYT612906MarkingStopped = False Then
                            If File.Exists(filesToBeMarked(i)) Then
                                File.Delete(filesToBeMarked(i))
                            End If
                        End If


                        If bObtanixYT612906MarkingStopped = True Then
                            ' The message box title is the file name. Answering No leaves the file
                            ' in the folder, so the next pass finds it and marks it again.
                            If MsgBox("Do you want to delete this marking file?", MsgBoxStyle.YesNo, Path.GetFileName(filesToBeMarked(i))) = MsgBoxResult.Yes Then
                                If File.Exists(filesToBeMarked(i)) Then
                                    File.Delete(filesToBeMarked(i))
                                End If
                            End If
                        End If


                        ' These must be False before the next wait begins. Otherwise the next
                        ' file's wait loop would exit at once.
                        bObtanixYT612906MarkingFileFound = False
                        bObtanixYT612906MarkingCompleted = False
                        bObtanixYT612906MarkingStopped = False

                        ' When the control no longer has a parent form, the loop leaves without
                        ' the frmMain cast and the minimize.
                        If Me.ParentForm Is Nothing Then Exit For

                        CType(Me.ParentForm, frmMain).WindowState = FormWindowState.Minimized
                        ' Only one .renrenia file is handled per pass. The folder is listed again
                        ' afterwards, so deleted or newly added files are picked up.
                        Exit For

                    End If

                Next

            End If


        Loop Until bObtanixYT612906ScanStopped = True
    End Sub

    ''' <summary>
    ''' In simulation mode the event is ignored. The wait loop then keeps running until a stop or a
    ''' dispose sets another flag.
    ''' </summary>
    Private Sub ObtanixMarkingCompleted()
        If m_UC.SimulationMode = SimulationEnum.No Then bObtanixYT612906MarkingCompleted = True
    End Sub

    Private Sub ObtanixMarkingStopped()
        If m_UC.SimulationMode = SimulationEnum.No Then bObtanixYT612906MarkingStopped = True
    End Sub

    ''' <summary>
    ''' Sets all three flags so that the marking wait and the outer scan loop both exit. A dispose
    ''' that DoEvents lets through during the scan ends the scan.
    ''' </summary>
    Private Sub CCUControl_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        bObtanixYT612906MarkingCompleted = True
        bObtanixYT612906ScanStopped = True
        bObtanixYT612906MarkingStopped = True
    End Sub
#End Region

#Region "WELVEDEX YT605661"

    ''' <summary>
    ''' The dialog opens with the current work folder. Only OK stores the new path, both in memory
    ''' and as the registry value "WorkFolderPath". Cancel changes nothing.
    ''' </summary>
    Private Sub mnuWELVEDEXCheminDossierTravail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWELVEDEXCheminDossierTravail.Click

        Dim frmWELVEDEXWorkFolder As New TorroZa.frmWELVEDEXWorkFolder
        frmWELVEDEXWorkFolder.Path = m_ApplicationParameters.AGCOYT605661.WorkFolderPath
        If frmWELVEDEXWorkFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.AGCOYT605661.WorkFolderPath = frmWELVEDEXWorkFolder.Path
            RegEdit.keyAGCOYT605661.SetValue("WorkFolderPath", frmWELVEDEXWorkFolder.Path)
        End If

    End Sub

#End Region

#Region "PRIDERIO ON 48805 personalized marking"

    ''' <summary>
    ''' Works as a toggle. When no cycle runs, it asks for confirmation, checks the folder, marks
    ''' the menu as running and then stays inside PriderioCycle until the cycle ends. A second
    ''' click, which DoEvents delivers while the cycle runs, takes the Else branch and clears
    ''' bInProgress.
    ''' </summary>
    Private Sub mnuPriderioStartCycle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPriderioStartCycle.Click

        If m_ApplicationParameters.JALDANIA48805.bInProgress = False Then
            If MsgBox("Are you sure you want to start the cycle?", MsgBoxStyle.YesNo, m_ApplicationParameters.SpecName) = MsgBoxResult.No Then Exit Sub

            If Not Directory.Exists(m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath) Then
                MsgBox("You need to specify a folder where the jobs are stored", MsgBoxStyle.Information, m_ApplicationParameters.SpecName)
                Exit Sub
            End If

            mnuPriderioCycle.BackColor = Color.LightGreen
            mnuPriderioStartCycle.Text = "Stop cycle"

            ' bInProgress must be set before PriderioCycle is called, because both of its loops
            ' stop as soon as it is False.
            m_ApplicationParameters.JALDANIA48805.bInProgress = True

            PriderioCycle()

        Else
            StopPriderioCycle()
        End If


    End Sub

    ''' <summary>
    ''' Same pattern as the work-folder dialog. Only OK changes the path, and the registry value
    ''' "ExchangeFolderPath" is written together with the in-memory field.
    ''' </summary>
    Private Sub mnuPriderioSetJobsFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPriderioSetJobsFolder.Click
        Dim frmPriderioExchangeFolder As New TorroZa.frmPriderioExchangeFolder
        frmPriderioExchangeFolder.ExchangeFolderPath = m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath
        If frmPriderioExchangeFolder.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath = frmPriderioExchangeFolder.ExchangeFolderPath
            RegEdit.keyJALDANIA48805.SetValue("ExchangeFolderPath", frmPriderioExchangeFolder.ExchangeFolderPath)
        End If
    End Sub

    Private Sub mnuPriderioInitialize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPriderioInitialize.Click
        ' Acts only when no cycle is running, a job name is remembered and the user answers Yes.
        ' AndAlso short-circuits, so no prompt appears in the other cases. It deletes every file
        ' in the exchange folder, not only the job file.
        If m_ApplicationParameters.JALDANIA48805.bInProgress = False AndAlso m_ApplicationParameters.JALDANIA48805.strCurrentJobName <> "" AndAlso MsgBox("A previous job hasn't finished." & vbCrLf & "Do you want to delete it?", MsgBoxStyle.YesNo, m_ApplicationParameters.SpecName) = MsgBoxResult.Yes Then
            ' Delete previous files and reset counter
            If Directory.Exists(m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath) Then
                For Each filePath As String In System.IO.Directory.GetFiles(m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath)
                    ' Each delete is tried on its own, so a file that cannot be deleted is skipped
                    ' and the rest are still removed.
                    Try
                        IO.File.Delete(filePath)
                    Catch Ex As Exception

                    End Try
                Next
            End If
            ' The job name and the position are reset through the setters so that the registry
            ' copies are reset too.
            SetPriderioCurrentJobName("")
            SetPriderioCurrentPosition(1)

            ' Clearing strData makes PriderioCycle load the data again the next time it finds a
            ' job.
            m_ApplicationParameters.JALDANIA48805.strData = Nothing
        End If
    End Sub

    Private Sub mnuPriderioParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPriderioParameters.Click
        ' The dialog gets the current parameters. On OK the whole m_ApplicationParameters
        ' reference is replaced by the object the dialog returns.
        Dim frmPriderioParameters As New TorroZa.frmPriderioParameters(m_ApplicationParameters)

        If frmPriderioParameters.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters = frmPriderioParameters.ApplicationParams
        End If
    End Sub

    ''' <summary>
    ''' This polls the exchange folder and turns each data line of the current job into a RENRENIA script
    ''' at strRENRENIALocalPath. It loads and marks that script and advances the registry-kept position
    ''' after each completed marking.
    ''' </summary>
    Private Sub PriderioCycle()
        Dim filesToBeMarked() As String = Nothing

        Do
' GoTo target used after a job's last line is marked: polling starts again without stopping the
' cycle.
PollExchangeFolder:
            Application.DoEvents()

            filesToBeMarked = System.IO.Directory.GetFiles(m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath)
            ' Polling goes on while the folder is empty and the cycle runs. When bInProgress is
            ' False this branch is entered, the in-progress block is skipped and the Exit Do below
            ' returns from the method.
            If filesToBeMarked.Length > 0 OrElse m_ApplicationParameters.JALDANIA48805.bInProgress = False Then

                ' Blocks the UI thread for 1000 ms on each pass that finds files.
                System.Threading.Thread.Sleep(1000)


                ' Check if current file is still available
                If m_ApplicationParameters.JALDANIA48805.bInProgress = True Then
                    Dim bFileStillAvailable As Boolean = False
                    ' Names are compared without extensions, so a job name stored without one
                    ' still matches its file whatever the extension is.
                    For i As Integer = 0 To filesToBeMarked.Length - 1
                        If Path.GetFileNameWithoutExtension(filesToBeMarked(i)) = Path.GetFileNameWithoutExtension(m_ApplicationParameters.JALDANIA48805.strCurrentJobName) Then
                            bFileStillAvailable = True
                        End If
                    Next

                    ' Check if first run
                    If bFileStillAvailable = False OrElse m_ApplicationParameters.JALDANIA48805.strData Is Nothing Then
                        ' Keeps the remembered job when its file is still present. Otherwise it
                        ' takes the first entry GetFiles returns, stored without extension.
                        SetPriderioCurrentJobName(IIf(bFileStillAvailable = True, m_ApplicationParameters.JALDANIA48805.strCurrentJobName, Path.GetFileNameWithoutExtension(filesToBeMarked(0))))
                        ' The position goes back to 1 only when a different job is taken. A
                        ' resumed job keeps its saved position.
                        If bFileStillAvailable = False Then SetPriderioCurrentPosition(1)

                        Dim re As IO.StreamReader = New IO.StreamReader(GetPriderioJobFilePath())
                        ' The first line holds the tag type. All later lines are data lines.
                        Dim strLine As String = re.ReadLine()

                        If strLine IsNot Nothing Then
                            ' Tag type
                            m_ApplicationParameters.JALDANIA48805.strTagType = strLine
                        End If

                        Dim iCount As Integer = 0
                        strLine = re.ReadLine()
                        While strLine IsNot Nothing
                            ' The array grows by one element for each line read, so its upper
                            ' bound ends at the number of data lines minus one.
                            ReDim Preserve m_ApplicationParameters.JALDANIA48805.strData(iCount)
                            ' Split on a plain comma, with no quoting. For example, "10,20,ABC"
                            ' gives three fields, and a comma inside a message adds a field and
                            ' fails the 21-field check.
                            m_ApplicationParameters.JALDANIA48805.strData(iCount) = strLine.Split(",")
                            iCount += 1
                            strLine = re.ReadLine()
                        End While

                        re.Close()
                    End If

                    Do
' GoTo target used when a malformed line is skipped. Each pass of this loop marks one data line.
MarkNext:
                        If m_ApplicationParameters.JALDANIA48805.bInProgress = False Then Exit Do
                        ' iCurrentPosition is 1-based, so the array index is position minus 1.
                        ' With 3 data lines the upper bound is 2: positions 1 to 3 are marked, and
                        ' position 4 gives 3 > 2 and goes to the Else branch.
                        If m_ApplicationParameters.JALDANIA48805.strData IsNot Nothing AndAlso (m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1) <= m_ApplicationParameters.JALDANIA48805.strData.GetUpperBound(0) Then
                            ' Check format of data
                            If m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1).Length <> 21 Then
                                ' The line must hold seven groups of X, Y and text (7 × 3 = 21
                                ' fields). Any other count is reported, and the position is
                                ' advanced and saved, so that line is skipped for good.
                                MsgBox("Job's data line #" & m_ApplicationParameters.JALDANIA48805.iCurrentPosition & " format is not correct", MsgBoxStyle.Information, m_ApplicationParameters.JALDANIA48805.strCurrentJobName)
                                SetPriderioCurrentPosition(m_ApplicationParameters.JALDANIA48805.iCurrentPosition + 1)
                                GoTo MarkNext
                            End If


                            ' Prepare text file
                            Dim CurrentJobFile As New StreamWriter(m_ApplicationParameters.JALDANIA48805.strRENRENIALocalPath, False)

                            ' RENRENIA() begining of renrenia file
                            CurrentJobFile.WriteLine("RENRENIA()")

                            CurrentJobFile.WriteLine("BH()")
                            ' Markings setup
                            CurrentJobFile.WriteLine("SP(" & m_ApplicationParameters.JALDANIA48805.iTextsMarkingSpeed & "," & m_ApplicationParameters.JALDANIA48805.iTextsMovementSpeed & "," & m_ApplicationParameters.JALDANIA48805.iTextsQuality & ")")
                            CurrentJobFile.WriteLine("OH(A,Y,2,1)")
                            CurrentJobFile.WriteLine("EH()")
                            CurrentJobFile.WriteLine("BM()")

                            ' Texts markings
                            ' Default Orient
                            Dim Orient As String = "0"
                            Dim CurrentPositionX As String
                            Dim CurrentPositionY As String
                            Dim CurrentMessage As String

                            ' NO/LUBE
                            CurrentPositionX = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(0)
                            CurrentPositionY = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(1)
                            CurrentMessage = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(2)

                            CurrentJobFile.WriteLine("BB(ON,L,,L2R)")
                            CurrentJobFile.WriteLine("MV(" & CurrentPositionX & "," & CurrentPositionY & ")")
                            CurrentJobFile.WriteLine("FO(" & Orient & "," & m_ApplicationParameters.JALDANIA48805.sngNOLUBESize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iNOLUBECompression & ",L,N,0,N)")
                            CurrentJobFile.WriteLine("MP(0)")
                            CurrentJobFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                            ' The message is written between double quotes exactly as read from
                            ' the job file.
                            CurrentJobFile.WriteLine("MK(""" & CurrentMessage & """)")
                            CurrentJobFile.WriteLine("EB(C)")

                            ' PN
                            CurrentPositionX = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(3)
                            CurrentPositionY = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(4)
                            CurrentMessage = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(5)

                            CurrentJobFile.WriteLine("BB(ON,L,,L2R)")
                            CurrentJobFile.WriteLine("MV(" & CurrentPositionX & "," & CurrentPositionY & ")")
                            CurrentJobFile.WriteLine("FO(" & Orient & "," & m_ApplicationParameters.JALDANIA48805.sngPNSize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iPNCompression & ",L,N,0,N)")
                            CurrentJobFile.WriteLine("MP(0)")
                            CurrentJobFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                            CurrentJobFile.WriteLine("MK(""" & CurrentMessage & """)")
                            CurrentJobFile.WriteLine("EB(C)")

                            ' Type Code
                            CurrentPositionX = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(6)
                            CurrentPositionY = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(7)
                            CurrentMessage = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(8)

                            CurrentJobFile.WriteLine("BB(ON,L,,L2R)")
                            CurrentJobFile.WriteLine("MV(" & CurrentPositionX & "," & CurrentPositionY & ")")
                            CurrentJobFile.WriteLine("FO(" & Orient & "," & m_ApplicationParameters.JALDANIA48805.sngTYPECODESize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iTYPECODECompression & ",L,N,0,N)")
                            CurrentJobFile.WriteLine("MP(0)")
                            CurrentJobFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                            CurrentJobFile.WriteLine("MK(""" & CurrentMessage & """)")
                            CurrentJobFile.WriteLine("EB(C)")

                            ' S/N
                            CurrentPositionX = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(9)
                            CurrentPositionY = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(10)
                            CurrentMessage = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(11)

                            CurrentJobFile.WriteLine("BB(ON,L,,L2R)")
                            CurrentJobFile.WriteLine("MV(" & CurrentPositionX & "," & CurrentPositionY & ")")
                            CurrentJobFile.WriteLine("FO(" & Orient & "," & m_ApplicationParameters.JALDANIA48805.sngSNSize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iSNCompression & ",L,N,0,N)")
                            CurrentJobFile.WriteLine("MP(0)")
                            CurrentJobFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                            CurrentJobFile.WriteLine("MK(""" & CurrentMessage & """)")
                            CurrentJobFile.WriteLine("EB(C)")

                            ' Manufactured in
                            CurrentPositionX = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(12)
                            CurrentPositionY = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(13)
                            CurrentMessage = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(14)

                            CurrentJobFile.WriteLine("BB(ON,L,,L2R)")
                            CurrentJobFile.WriteLine("MV(" & CurrentPositionX & "," & CurrentPositionY & ")")
                            CurrentJobFile.WriteLine("FO(" & Orient & "," & m_ApplicationParameters.JALDANIA48805.sngMANUFACTUREDINSize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iMANUFACTUREDINCompression & ",L,N,0,N)")
                            CurrentJobFile.WriteLine("MP(0)")
                            CurrentJobFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                            CurrentJobFile.WriteLine("MK(""" & CurrentMessage & """)")
                            CurrentJobFile.WriteLine("EB(C)")

                            ' Telephone
                            CurrentPositionX = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(15)
                            CurrentPositionY = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(16)
                            CurrentMessage = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(17)

                            CurrentJobFile.WriteLine("BB(ON,L,,L2R)")
                            CurrentJobFile.WriteLine("MV(" & CurrentPositionX & "," & CurrentPositionY & ")")
                            CurrentJobFile.WriteLine("FO(" & Orient & "," & m_ApplicationParameters.JALDANIA48805.sngTELEPHONESize & "," & m_ApplicationParameters.JALDANIA48805.iTextsSpacing & "," & m_ApplicationParameters.JALDANIA48805.iTELEPHONECompression & ",L,N,0,N)")
                            CurrentJobFile.WriteLine("MP(0)")
                            CurrentJobFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.iTextsStroke & ",1)")
                            CurrentJobFile.WriteLine("MK(""" & CurrentMessage & """)")
                            CurrentJobFile.WriteLine("EB(C)")

                            ' 2D Code
                            Dim A2DCodeSize As Single

                            ' The 2D code group uses the last three fields, 18 to 20.
                            CurrentPositionX = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(18)
                            CurrentPositionY = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(19)
                            CurrentMessage = m_ApplicationParameters.JALDANIA48805.strData(m_ApplicationParameters.JALDANIA48805.iCurrentPosition - 1)(20)

                            ' For format 0 the size is used as it is. Otherwise it is divided by
                            ' the number before "*" in that format's strDatamatrixDimensions
                            ' entry: an entry "12*12" with size 6 gives 0.5. IIf evaluates both
                            ' branches, so this lookup also runs for format 0, and the entry must
                            ' contain "*".
                            A2DCodeSize = CSng(IIf(m_ApplicationParameters.JALDANIA48805.i2DCODEFormat = 0, m_ApplicationParameters.JALDANIA48805.sng2DCODESize, m_ApplicationParameters.JALDANIA48805.sng2DCODESize / CDbl(m_UC.strDatamatrixDimensions(m_ApplicationParameters.JALDANIA48805.i2DCODEFormat).Substring(0, m_UC.strDatamatrixDimensions(m_ApplicationParameters.JALDANIA48805.i2DCODEFormat).IndexOf("*")))))

                            ' The text blocks are always written, even with empty text, but the 2D
                            ' block is left out when its text is empty.
                            If CurrentMessage <> "" Then
                                CurrentJobFile.WriteLine("BB(ON,D,,L2R)")
                                CurrentJobFile.WriteLine("MV(" & CurrentPositionX & "," & CurrentPositionY & ")")
                                ' FormatNumber rounds to two decimals, so 0.5 is written as
                                ' "0.50".
                                CurrentJobFile.WriteLine("MP(" & m_ApplicationParameters.JALDANIA48805.i2DCODEFormat & "," & FormatNumber(A2DCodeSize, 2) & ",S,0,1)")
                                CurrentJobFile.WriteLine("QL(" & m_ApplicationParameters.JALDANIA48805.i2DCodeStroke & ",1)")
                                CurrentJobFile.WriteLine("SP(" & m_ApplicationParameters.JALDANIA48805.i2DCodeMarkingSpeed & "," & m_ApplicationParameters.JALDANIA48805.i2DCodeMovementSpeed & "," & m_ApplicationParameters.JALDANIA48805.i2DCodeQuality & ")")
                                CurrentJobFile.WriteLine("MK(""" & CurrentMessage & """)")
                                CurrentJobFile.WriteLine("EB(C)")
                            End If

                            ' End of markings
                            CurrentJobFile.WriteLine("EM()")

                            ' Back to home
                            CurrentJobFile.WriteLine("BF()")
                            CurrentJobFile.WriteLine("OH(A,Y,0,)")
                            ' End of renrenia file
                            CurrentJobFile.WriteLine("EF()")

                            ' End of text file
                            CurrentJobFile.Close()
                        Else
                            ' No more positions
                            ' delete job file
                            mnuPriderioInitialize.PerformClick()

                            ' Deletes the file that GetPriderioJobFilePath finds for the current
                            ' job name.
                            IO.File.Delete(GetPriderioJobFilePath())

                            SetPriderioCurrentPosition(1)

                            ' Returns to polling with the cycle still running. The deleted job no
                            ' longer matches, so the next job file found triggers a fresh load.
                            GoTo PollExchangeFolder
                        End If


                        ' Load new job
                        OpenSpecificStartFile(m_ApplicationParameters.JALDANIA48805.strRENRENIALocalPath)

                        ' Give start command
                        mnuMarkOnce.PerformClick()

                        CloseFile()

                        ' check if stopped
                        Select Case m_UC.m_CUStatus.strCodeMessage
                            ' Only a completed marking advances the saved position, so a restart
                            ' resumes at the next line.
                            Case "MarkingComplete"
                                ' Increment current position counter
                                SetPriderioCurrentPosition(m_ApplicationParameters.JALDANIA48805.iCurrentPosition + 1)
                            ' After a stop the position is not advanced. Since job name, position
                            ' and strData are kept, the next start marks the same line again.
                            Case "MarkingStopAcquited"
                                Exit Do
                            ' Any other status leaves the loop and goes to the
                            ' StopPriderioCycle step below.
                            Case Else
                                Exit Do
                        End Select
                    Loop

                    ' Reached after any exit from the inner loop. It clears bInProgress, so the
                    ' Exit Do below ends the method.
                    StopPriderioCycle()

                End If

                Exit Do

            End If
        Loop

    End Sub

    ''' <summary>
    ''' Clears the flag that both cycle loops check and resets the menu appearance. Job name,
    ''' position and strData stay as they are, so the next start resumes where this one stopped.
    ''' </summary>
    Private Sub StopPriderioCycle()
        m_ApplicationParameters.JALDANIA48805.bInProgress = False

        mnuPriderioCycle.BackColor = System.Drawing.SystemColors.Control
        mnuPriderioStartCycle.Text = "Start cycle"
    End Sub

    ''' <summary>
    ''' Keeps the in-memory job name and the registry value "CurrentJobName" the same. All changes
    ''' to the name in this file go through here.
    ''' </summary>
    Private Sub SetPriderioCurrentJobName(ByVal JobName As String)
        m_ApplicationParameters.JALDANIA48805.strCurrentJobName = JobName
        RegEdit.keyJALDANIA48805.SetValue("CurrentJobName", JobName)
    End Sub

    ''' <summary>
    ''' Keeps the in-memory position and the registry value "CurrentPosition" the same, so every
    ''' advance survives a restart.
    ''' </summary>
    Private Sub SetPriderioCurrentPosition(ByVal Position As Integer)
        m_ApplicationParameters.JALDANIA48805.iCurrentPosition = Position
        RegEdit.keyJALDANIA48805.SetValue("CurrentPosition", Position)
    End Sub

    ''' <summary>
    ''' Returns the full path of the first exchange-folder file whose name without extension equals
    ''' the job name's. When none matches, it joins the folder path, a backslash and the stored
    ''' name, which has no extension when the name came from GetFileNameWithoutExtension.
    ''' </summary>
    Private Function GetPriderioJobFilePath() As String
        For Each filePath As String In System.IO.Directory.GetFiles(m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath)
            If Path.GetFileNameWithoutExtension(filePath) = Path.GetFileNameWithoutExtension(m_ApplicationParameters.JALDANIA48805.strCurrentJobName) Then Return filePath
        Next
        Return m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath & "\" & m_ApplicationParameters.JALDANIA48805.strCurrentJobName
    End Function

#End Region


End Class
