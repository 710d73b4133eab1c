' Runs several customer-specific marking cycles from CCUControl menu and button handlers, reusing
' the control's own menu items through PerformClick, such as close all, open, mark once and quit.
' Configuration handlers store each setting both in memory and under a RegEdit registry key. The
' cycles exchange data with other programs through files: a work-order file answered by a polled
' result file, an etiqu.txt queue consumed line by line, and text data files taken from a watched
' folder, marked, passed to a batch script and deleted. They run on the UI thread; the
' watched-folder cycle yields through DoEvents and ends when a shared Boolean flag is set.
Imports System.Threading
Imports System.IO
Imports CommonStructure
Imports CommonStructure.Seldelio_SP19074

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl


#Region "Purpose: Seldelio Sealing Products 19074 specs"

    ''' <summary>
    ''' Requests work-order data from an external ODBC module through ExchangeFolder. The work order
    ''' number is written to wo.tf, then result.tf is polled until it appears or
    ''' WaitingResultFileTimeout seconds pass. Runs only when mnuSeldelioODBCMode is checked and the
    ''' usage histories folder exists; otherwise the configuration dialog is opened instead.
    ''' </summary>
    Private Sub mnuSeldelioLaunchODBCMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSeldelioLaunchODBCMode.Click
        If mnuSeldelioODBCMode.Checked Then
            If Not Directory.Exists(Seldelio_SP19074.HistoFolder) Then
                If Seldelio_SP19074.HistoFolder = "" Then
                    MsgBox("The usage histories folder is not configured", MsgBoxStyle.Critical, mnuSeldelioGeneralConfiguration.Text)
                Else
                    MsgBox(Seldelio_SP19074.HistoFolder & ControlChars.CrLf & "The usage histories folder does not exist", MsgBoxStyle.Critical, mnuSeldelioGeneralConfiguration.Text)
                End If
                ' Opening the configuration lets the operator correct the folder; the request is
                ' not retried afterwards.
                mnuSeldelioGeneralConfiguration.PerformClick()
                Exit Sub
            End If
            ' Closes every open file so the file opened from the result starts from a clean state.
            mnuCloseAll.PerformClick()
            Dim ODBCWON As String = ExchangeFolder & "\wo.tf"
            Dim ODBCResult As String = ExchangeFolder & "\result.tf"
            Dim bFileExists As Boolean = False
            ' delete files if existing
            If File.Exists(ODBCWON) Then File.Delete(ODBCWON)
            If File.Exists(ODBCResult) Then File.Delete(ODBCResult)

            Dim newWON As New TorroZa.frmSeldelioWorkOrderNumberInput
            If newWON.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The work order number is upper-cased both in wo.tf and in CurrentWON, so both
                ' hold the same value.
                Dim swWON As New StreamWriter(ODBCWON, False)
                swWON.WriteLine(newWON.WON.ToUpper)
                swWON.Close()
                CurrentWON = newWON.WON.ToUpper

                ' Timer counts seconds since midnight, so the elapsed time is taken modulo 86400
                ' to survive the day rollover: started at 86390 and now at 10 gives (10 - 86390 +
                ' 86400) Mod 86400 = 20 seconds.
                Dim dStart As Double = DateAndTime.Timer
                Do
                    If (DateAndTime.Timer - dStart + 86400) Mod 86400 > WaitingResultFileTimeout Then
                        MsgBox("The data request against the database timed out." & ControlChars.CrLf & _
                               "Please ensure the ODBC module is currently connected to the database.", _
                               MsgBoxStyle.Critical, "ODBC tool results file")
                        Exit Sub
                    End If
                    ' Polls every 200 ms; the loop holds the UI thread until the file appears or
                    ' the timeout message is shown.
                    Thread.Sleep(200)
                    bFileExists = File.Exists(ODBCResult)
                Loop While Not bFileExists

                ' open result file and catch informations
                If bFileExists Then
                    Dim srInfos As New StreamReader(ODBCResult)
                    Dim parts() As String = Nothing
                    Dim i As Integer = -1
                    ' Reads every line into parts, growing the array by one each pass. Reading
                    ' stops at end of file or at the first blank line, since an empty VB string
                    ' compares equal to Nothing, so the last slot of parts is always that
                    ' terminator.
                    Do
                        i += 1
                        ReDim Preserve parts(i)
                        parts(i) = srInfos.ReadLine
                    Loop Until parts(i) = Nothing
                    srInfos.Close()

                    ' The first line selects the reply type: a header starting with @@WO@@
                    ' followed by one comma-separated line per item, or a line starting with
                    ' @@ERROR followed by the message on the second line.
                    If parts(0) IsNot Nothing Then
                        If parts(0).StartsWith("@@WO@@") Then
                            ' Header line
                            SNList = Nothing
                            SNInfos = Nothing
                            Headers = parts(0).Split(","c)
                            ' Column positions come from the header, so the columns may come in
                            ' any order; without both an S/N and a P/N column nothing is opened.
                            Dim iSNIndex As Integer = Array.IndexOf(Headers, "S/N")
                            Dim iPNIndex As Integer = Array.IndexOf(Headers, "P/N")
                            If iSNIndex < 0 OrElse iPNIndex < 0 Then Exit Sub
                            Dim fields() As String = Nothing
                            For i = 1 To parts.GetUpperBound(0)
                                If parts(i) IsNot Nothing Then
                                    fields = parts(i).Split(","c)
                                    ' Each non-empty data line is assigned to the AddToSNList,
                                    ' AddToPNList and AddToSNInfos properties, and fields keeps
                                    ' the split of the last data line afterwards.
                                    AddToSNList = fields(iSNIndex)
                                    AddToPNList = fields(iPNIndex)
                                    AddToSNInfos = parts(i)
                                End If
                            Next i
                            ' fields is still Nothing when the header had no data lines. Otherwise
                            ' the last line's P/N picks the marking file, e.g. P/N AB1 opens
                            ' OpeningFolder\AB1.renrenia.
                            If fields Is Nothing Then Exit Sub
                            ' open the corresponding file
                            If File.Exists(m_ApplicationParameters.OpeningFolder & "\" & fields(iPNIndex) & ".renrenia") Then
                                OpenSpecificStartFile(m_ApplicationParameters.OpeningFolder & "\" & fields(iPNIndex) & ".renrenia")
                            Else
                                ' Without a file for that P/N the operator chooses one; a tab
                                ' count below 2 is treated as no file having been opened, and the
                                ' request ends there.
                                mnuOpen.PerformClick()
                                If DataTabControl.TabCount < 2 Then Exit Sub
                            End If
                            ' Marks in infinite mode on the opened file, then closes everything
                            ' and deletes result.tf so the next request cannot see this reply.
                            mnuMarkInfinite.PerformClick()
                            mnuCloseAll.PerformClick()
                            If File.Exists(ODBCResult) Then File.Delete(ODBCResult)
                        ElseIf parts(0).StartsWith("@@ERROR") Then
                            ' parts(1) always exists here because the terminator slot follows the
                            ' first line; it is Nothing when the error line stands alone.
                            MsgBox(parts(1), MsgBoxStyle.Critical, "ERROR")
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub mnuSeldelioGeneralConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSeldelioGeneralConfiguration.Click
        ' Copies each accepted setting to the shared Seldelio_SP19074 member and to the
        ' keySeldelioSP19074 registry key. HistoFolder is stored under the value name
        ' HistoryFolder, so code loading it must use that name.
        Dim newSeldelioConfig As New TorroZa.frmSeldelioGeneralConfiguration(m_ApplicationParameters)
        If newSeldelioConfig.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Seldelio_SP19074.ODBCModuleName = newSeldelioConfig.txtODBCModuleName.Text
            RegEdit.keySeldelioSP19074.SetValue("ODBCModuleName", newSeldelioConfig.txtODBCModuleName.Text)
            ' The timeout is stored as given by the numeric control and is compared against
            ' seconds in the ODBC polling loop.
            Seldelio_SP19074.WaitingResultFileTimeout = newSeldelioConfig.nudTimeout.Value
            RegEdit.keySeldelioSP19074.SetValue("WaitingResultFileTimeout", newSeldelioConfig.nudTimeout.Value)
            Seldelio_SP19074.ExchangeFolder = newSeldelioConfig.txtExchangeFolder.Text
            RegEdit.keySeldelioSP19074.SetValue("ExchangeFolder", newSeldelioConfig.txtExchangeFolder.Text)
            Seldelio_SP19074.HistoFolder = newSeldelioConfig.txtUsageHisto.Text
            RegEdit.keySeldelioSP19074.SetValue("HistoryFolder", newSeldelioConfig.txtUsageHisto.Text)
        End If
    End Sub

#End Region

#Region "Purpose : menus to manage Brarovia marking technique"

    Private Sub mnuBraroviaLancerCycle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBraroviaLancerCycle.Click
        ' The cycle starts only when bVirtualCU is False, and all open files are closed first.
        If Not m_UC.bVirtualCU Then
            mnuCloseAll.PerformClick()
            DisplayBraroviaCycle()
        End If
    End Sub

    Private Sub mnuBraroviaConfiguration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBraroviaConfiguration.Click
        ' Saves the marking files folder, then rewrites keyBraroviaEtiquFileFolders from scratch.
        ' Every existing value is deleted and each folder in the dialog list becomes a value name
        ' with empty data, so the key holds exactly the current list.
        Dim newBrarovia As New TorroZa.frmBraroviaConfiguration(m_ApplicationParameters.Brarovia)
        If newBrarovia.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.Brarovia.MarkingFilesFolder = newBrarovia.MarkingFilesFolder
            RegEdit.keyBrarovia.SetValue("MarkingFilesFolder", m_ApplicationParameters.Brarovia.MarkingFilesFolder)

            ' enregistrement des chemins d'accès au fichier 'Etiqu.txt'
            Dim EtiquFoldersList() As String = RegEdit.keyBraroviaEtiquFileFolders.GetValueNames
            ' purge de la ruche de regisdtres
            For i As Integer = 0 To EtiquFoldersList.GetUpperBound(0)
                RegEdit.keyBraroviaEtiquFileFolders.DeleteValue(EtiquFoldersList(i))
            Next
            ' An empty list leaves EtiquFileFolders as Nothing, which makes DisplayBraroviaCycle
            ' return right after the pump type is chosen.
            If newBrarovia.EtiquFoldersList.Items.Count > 0 Then
                ReDim m_ApplicationParameters.Brarovia.EtiquFileFolders(newBrarovia.EtiquFoldersList.Items.Count - 1)
                For i As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileFolders.GetUpperBound(0)
                    m_ApplicationParameters.Brarovia.EtiquFileFolders(i) = newBrarovia.EtiquFoldersList.Items(i)
                    RegEdit.keyBraroviaEtiquFileFolders.SetValue(m_ApplicationParameters.Brarovia.EtiquFileFolders(i), "")
                Next
            Else
                m_ApplicationParameters.Brarovia.EtiquFileFolders = Nothing
            End If
        End If
    End Sub

    'Mode marquage en cours :
    'lancement des marquages successifs sans arrêt
    Public Sub DisplayBraroviaCycle()

        ' Marks one line of the chosen etiqu.txt after another. The pump type dialog picks the
        ' folder, and each pass reloads the file, marks its first line and, on success, removes
        ' that line and rewrites the file. Cancel or any unexpected dialog result ends the cycle,
        ' Abort also quits the application, and a stop acknowledged by the unit returns to the
        ' dialog.
        Dim newTypePompe As New TorroZa.frmChoixTypePompe(m_ApplicationParameters.Brarovia, m_ApplicationParameters.AdminPass)
        Dim strSelectedFile As String
        Do
            Select Case newTypePompe.ShowDialog
                Case Windows.Forms.DialogResult.OK
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
                Case Windows.Forms.DialogResult.Abort
                    mnuQuit.PerformClick()
                    Exit Sub
                Case Else
                    Exit Sub
            End Select

            ' recherche du chemin d'accès au fichier 'Etiqu.txt' correspondant selon le choix
            Dim index As Integer = -1
            ' The first folder whose path ends with the chosen pump type wins, e.g. type P2
            ' matches C:\Etiqu\P2; with no folders or no match the cycle ends without a message.
            If m_ApplicationParameters.Brarovia.EtiquFileFolders Is Nothing Then Exit Sub
            For i As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileFolders.GetUpperBound(0)
                If m_ApplicationParameters.Brarovia.EtiquFileFolders(i).EndsWith(newTypePompe.TypePompe) Then
                    index = i
                    Exit For
                End If
            Next
            If index = -1 Then Exit Sub

            ' lecture du fichier correspondant
            If File.Exists(m_ApplicationParameters.Brarovia.EtiquFileFolders(index) & "\etiqu.txt") Then
                Do
                    ' The file is reread into a fresh ListBox on every pass, so lines added to
                    ' etiqu.txt during the cycle are picked up; blank lines are not added.
                    m_ApplicationParameters.Brarovia.EtiquFileLines = New ListBox
                    Dim srEtiqu As New StreamReader(m_ApplicationParameters.Brarovia.EtiquFileFolders(index) & "\etiqu.txt")
                    Dim strLine As String = Nothing
                    Do
                        strLine = srEtiqu.ReadLine
                        If strLine <> Nothing Then m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Add(strLine)
                    Loop Until strLine Is Nothing
                    srEtiqu.Close()

                    If m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Count > 0 Then
                        If m_ApplicationParameters.Brarovia.EtiquFileLines.Items(0) <> String.Empty Then
                            ' marquage de la ligne courante
                            m_ApplicationParameters.Brarovia.CurrentLine = CStr(m_ApplicationParameters.Brarovia.EtiquFileLines.Items(0)).Split(","c)
                            ' A line needs at least two comma-separated fields. The first,
                            ' stripped of double quotes, names the marking file, e.g. "AB12",5
                            ' selects MarkingFilesFolder\AB12.renrenia.
                            If m_ApplicationParameters.Brarovia.CurrentLine.Length > 1 Then
                                strSelectedFile = m_ApplicationParameters.Brarovia.MarkingFilesFolder & "\" & m_ApplicationParameters.Brarovia.CurrentLine(0).Trim(""""c) & ".renrenia"
                                If File.Exists(strSelectedFile) Then
                                    OpenSpecificStartFile(strSelectedFile)
                                    ' m_UC receives the split line before mnuMarkOnce runs, so
                                    ' this assignment has to stay ahead of the marking.
                                    m_UC.BraroviaCurrentLine = m_ApplicationParameters.Brarovia.CurrentLine
                                    mnuMarkOnce.PerformClick()
                                    SaveBeforeClosing(True)
                                    ' iSelectedFile is set to the selected tab index minus one
                                    ' after the file is saved; MenuAccess then runs before the
                                    ' unit status is read.
                                    iSelectedFile = DataTabControl.SelectedIndex - 1

                                    'ici arret du cycle sur CTRL+Q ou arret MAP
                                    MenuAccess()
                                    ' The unit status decides the next step. MarkingComplete
                                    ' removes the line and continues with the next one,
                                    ' MarkingStopAcquited leaves the file loop and shows the pump
                                    ' type dialog again, and any other code ends the cycle with
                                    ' the line still in the file.
                                    Select Case m_UC.m_CUStatus.strCodeMessage
                                        Case "MarkingComplete"
                                            ' suppressions de la ligne traitée
                                            m_ApplicationParameters.Brarovia.EtiquFileLines.Items.RemoveAt(0)
                                            Dim swEtiqu As New StreamWriter(m_ApplicationParameters.Brarovia.EtiquFileFolders(index) & "\etiqu.txt", False)
                                            For i As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Count - 1
                                                swEtiqu.WriteLine(m_ApplicationParameters.Brarovia.EtiquFileLines.Items(i))
                                            Next
                                            swEtiqu.Close()
                                        Case "MarkingStopAcquited"
                                            Exit Do
                                        Case Else
                                            Exit Sub
                                    End Select
                                Else
                                    ' A line whose marking file is missing, a line with fewer than
                                    ' two fields and an empty first line are all removed, and the
                                    ' file is rewritten, so the cycle cannot stall on the same
                                    ' line.
                                    MsgBox("Cette fiche de marquage est inexistante dans le répertoire des fiches de marquage du cycle Brarovia", MsgBoxStyle.Exclamation, strSelectedFile)

                                    m_ApplicationParameters.Brarovia.EtiquFileLines.Items.RemoveAt(0)
                                    Dim swEtiqu As New StreamWriter(m_ApplicationParameters.Brarovia.EtiquFileFolders(index) & "\etiqu.txt", False)
                                    For i As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Count - 1
                                        swEtiqu.WriteLine(m_ApplicationParameters.Brarovia.EtiquFileLines.Items(i))
                                    Next
                                    swEtiqu.Close()
                                End If
                            Else
                                MsgBox("La ligne courante du fichier 'etiqu.txt' n'est pas correctement formatée, elle sera supprimée.", MsgBoxStyle.Exclamation, m_ApplicationParameters.Brarovia.EtiquFileLines.Items(0))

                                m_ApplicationParameters.Brarovia.EtiquFileLines.Items.RemoveAt(0)
                                Dim swEtiqu As New StreamWriter(m_ApplicationParameters.Brarovia.EtiquFileFolders(index) & "\etiqu.txt", False)
                                For i As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Count - 1
                                    swEtiqu.WriteLine(m_ApplicationParameters.Brarovia.EtiquFileLines.Items(i))
                                Next
                                swEtiqu.Close()
                            End If
                        Else
                            MsgBox("La ligne courante du fichier 'etiqu.txt' est vide, elle sera supprimée.", MsgBoxStyle.Exclamation, m_ApplicationParameters.Brarovia.EtiquFileLines.Items(0))

                            m_ApplicationParameters.Brarovia.EtiquFileLines.Items.RemoveAt(0)
                            Dim swEtiqu As New StreamWriter(m_ApplicationParameters.Brarovia.EtiquFileFolders(index) & "\etiqu.txt", False)
                            For i As Integer = 0 To m_ApplicationParameters.Brarovia.EtiquFileLines.Items.Count - 1
                                swEtiqu.WriteLine(m_ApplicationParameters.Brarovia.EtiquFileLines.Items(i))
                            Next
                            swEtiqu.Close()
                        End If
                    Else
                        ' An empty etiqu.txt leaves the file loop and returns to the pump type
                        ' dialog.
                        MsgBox("Le fichier 'etiqu.txt' est vide !", MsgBoxStyle.Exclamation, m_ApplicationParameters.Brarovia.EtiquFileFolders(index) & "\etiqu.txt")
                        Exit Do
                    End If
                Loop
            Else
                ' A missing etiqu.txt also returns to the pump type dialog after the message.
                MsgBox("Ce fichier 'etiqu.txt' est inexistant !", MsgBoxStyle.Exclamation, m_ApplicationParameters.Brarovia.EtiquFileFolders(index) & "\etiqu.txt")
            End If
        Loop
        mnuQuit.PerformClick()
    End Sub

#End Region

#Region "menus to manage Belbefen marking technique"

    Private Sub mnuBelbefen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBelbefen.Click
        ' Shows the dialog repeatedly, one marking per OK, until it is cancelled. The dialog
        ' starts with the stored folder and Excel path, and each OK saves both to
        ' m_ApplicationParameters and keyBelbefen before the chosen file is opened and marked
        ' once.
        Dim newBelbefen As New TorroZa.frmBelbefen
        ' create a local reference
        newBelbefen.MarkingFilesFolder = m_ApplicationParameters.Belbefen.MarkingFilesFolder
        newBelbefen.ExcelFilePath = m_ApplicationParameters.Belbefen.ExcelFilePath
        Do
            If newBelbefen.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' set the configuration
                m_ApplicationParameters.Belbefen.MarkingFilesFolder = newBelbefen.MarkingFilesFolder
                RegEdit.keyBelbefen.SetValue("MarkingFilesFolder", newBelbefen.MarkingFilesFolder)
                m_ApplicationParameters.Belbefen.ExcelFilePath = newBelbefen.ExcelFilePath
                RegEdit.keyBelbefen.SetValue("ExcelFilePath", newBelbefen.ExcelFilePath)
                m_ApplicationParameters.Belbefen.Datas = newBelbefen.Datas
                ' The dialog's Datas reaches m_UC before the file is opened and marked.
                m_UC.BelbefenDatas = m_ApplicationParameters.Belbefen.Datas
                OpenSpecificStartFile(m_ApplicationParameters.Belbefen.MarkingFilesFolder & "\" & newBelbefen.SelectedMarkingFile)
                mnuMarkOnce.PerformClick()
                SaveBeforeClosing(True)
                iSelectedFile = DataTabControl.SelectedIndex - 1
                MenuAccess()
            Else
                Exit Do
            End If
        Loop
    End Sub

#End Region

#Region "Cognex plugin"

    Private Sub mnuCognexEvnerelMode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCognexEvnerelMode.Click

    End Sub

    Private Sub mnuCognex_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCognex.Click

    End Sub

#End Region

#Region "Blade Length"

    Private Sub mnuBladesLength_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuBladesLength.Click

    End Sub

#End Region

    Private Sub mnuSN_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSN.Click

    End Sub

    Private Sub mnuPNR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPNR.Click

    End Sub

#Region "Cycle for SYMERIO Trucks Brazil"

    ''' <summary>
    ''' Watches DataFilePath for .txt data files and marks each with the fixed template under
    ''' MarkingFiles. Each file becomes the table of the matching database profile through a
    ''' generated schema.ini, the data is reloaded and marked once, then a batch script receives the
    ''' serial number and the file is deleted. The loop runs until the stop flag is set by the stop
    ''' menu or by an error path.
    ''' </summary>
    Private Sub mnuLaunchCycleRalnoTiaBrazil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLaunchCycleRalnoTiaBrazil.Click
        If Not File.Exists(Application.StartupPath & "\MarkingFiles\symerio.renrenia") Then
            MsgBox(Application.StartupPath & "\MarkingFiles\symerio.renrenia", MsgBoxStyle.Exclamation, "Este arquivo não existe")
            Exit Sub
        End If
        If m_ApplicationParameters.RalnoTiaBrazil.DataFilePath = "" Then
            MsgBox("Configurar caminho para os arquivos", MsgBoxStyle.Exclamation, "SYMERIO Caminhões")
            Exit Sub
        End If
        If Not Directory.Exists(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath) Then
            MsgBox(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath + ControlChars.CrLf + "Configurar caminho para os arquivos", MsgBoxStyle.Exclamation, "Este caminho não existe")
            Exit Sub
        End If
        ' Only the menus are toggled here; the stop handler resets both menus and both buttons.
        mnuLaunchCycleRalnoTiaBrazil.Enabled = False
        mnuStopCycleRalnoTiaBrazil.Enabled = True
        OpenSpecificStartFile(Application.StartupPath & "\MarkingFiles\symerio.renrenia")
        Do
            ' DoEvents lets the Stop menu or button run while this loop spins. That is the only
            ' way bRalnoTiaBrazilCycleStopped becomes True here.
            Application.DoEvents()
            lblSYMERIO.Visible = True
            Do
                Application.DoEvents()
                'Wait until there is a file to process in the DataFile Directory or the cycle is stopped
            Loop While Directory.GetFiles(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath, "*.txt").Length <= 0 AndAlso Not bRalnoTiaBrazilCycleStopped
            'Stop the cycle if it is requested
            If bRalnoTiaBrazilCycleStopped Then Exit Do
            'Find the GravoSTyle SYMERIO database
            Dim dbIndex As Integer = 0
            ' dbIndex stays 0 when no profile has the name "SYMERIOCaminhoesBrasil".
            For i As Integer = 0 To m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)
                If m_ApplicationParameters.DatabaseProfiles(i).Name = "SYMERIOCaminhoesBrasil" Then
                    dbIndex = i
                    Exit For
                End If
            Next
            'Find the SYMERIO data file to process
            Dim DataFilePath As String = Directory.GetFiles(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath, "*.txt")(0)
            'Set the table in the database profile
            Dim TableName As String = Path.GetFileName(DataFilePath)
            ' The table name is the file name with its .txt extension, which is also the section
            ' name schema.ini must use.
            m_ApplicationParameters.DatabaseProfiles(dbIndex).Table = TableName
            'Write the schema.ini file for the table
            Dim SchemaIni As New StreamWriter(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath & "\schema.ini", False)
            SchemaIni.WriteLine("[" & TableName & "]")
            SchemaIni.WriteLine("Format=Delimited(;)")
            SchemaIni.WriteLine("ColNameHeader=True")
            SchemaIni.WriteLine("MaxScanRows=0")
            SchemaIni.WriteLine("CharacterSet=")
            SchemaIni.Close()
            'Reload the SYMERIO database
            m_UC.LoadDatabaseInformations(m_ApplicationParameters.DatabaseProfiles(dbIndex).Name)
            mnuMarkOnce.PerformClick()
            'si pas de pb remontant du CCU faire ce qui suit
            If m_UC.m_CUStatus.strCodeMessage = "MarkingComplete" Then
                ' The cycle continues only while a process named pltf is running; names are
                ' compared in lower case.
                Dim bProcessFound As Boolean = False
                For Each oProcess As Process In System.Diagnostics.Process.GetProcesses
                    If oProcess.ProcessName.ToLower = "pltf" Then
                        bProcessFound = True
                    End If
                Next
                If bProcessFound Then
                    'Find the serial number in the marked data file
                    Dim srFile As New StreamReader(DataFilePath)
                    ' The first line is the header declared by ColNameHeader, so the serial number
                    ' is the first semicolon field of the second line; a file without a second
                    ' line stops the cycle.
                    srFile.ReadLine()
                    Dim strDataLine As String = srFile.ReadLine()
                    srFile.Close()
                    If strDataLine Is Nothing Then
                        MsgBox(DataFilePath, MsgBoxStyle.Exclamation, "Arquivo sem dados")
                        mnuStopCycleRalnoTiaBrazil.PerformClick()
                        Exit Do
                    End If
                    Dim smNumSerie As String() = strDataLine.Split(";")
                    Dim sNumSerie As String = smNumSerie(0)
                    'Find the SYMERIO root path
                    If m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath.IndexOf("\Exe\") < 0 Then
                        MsgBox(m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath, MsgBoxStyle.Exclamation, "Este caminho não existe")
                        mnuStopCycleRalnoTiaBrazil.PerformClick()
                        Exit Do
                    End If
                    ' The root is the configured path cut before \Exe\, e.g. C:\App\Exe\run.exe
                    ' gives C:\App, and the script is looked up under its ShapeScript folder.
                    Dim RootPath = m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath.Substring(0, m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath.IndexOf("\Exe\"))
                    If File.Exists(RootPath + "\ShapeScript\SymerioLs.bat") Then
                        'Refuse serial numbers that the command line would interpret
                        If sNumSerie.IndexOfAny("&|<>^""%".ToCharArray) >= 0 Then
                            MsgBox(sNumSerie, MsgBoxStyle.Exclamation, "Número de série inválido")
                            mnuStopCycleRalnoTiaBrazil.PerformClick()
                            Exit Do
                        End If
                        ' Shell returns the process ID of the started batch file. The loop then
                        ' polls GetProcessById until it throws, which happens once the process has
                        ' exited, so the data file is deleted only after the script finishes. This
                        ' polling does not call DoEvents, so the UI does not respond meanwhile.
                        Dim SymerioLsProcessID As Integer = Shell(RootPath + "\ShapeScript\SymerioLs.bat " + sNumSerie + " ABC", AppWinStyle.MinimizedFocus)
                        Dim bActiveProcess As Boolean = False
                        Do
                            Try
                                Process.GetProcessById(SymerioLsProcessID)
                                bActiveProcess = True
                            Catch ex As Exception
                                bActiveProcess = False
                            End Try
                        Loop While bActiveProcess
                        File.Delete(DataFilePath)
                        ' Continue Do goes to the Loop Until test, so a pending stop request still
                        ' ends the cycle here.
                        Continue Do
                    Else
                        MsgBox(RootPath + "\ShapeScript\SymerioLs.bat", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Este arquivo não existe")
                        mnuStopCycleRalnoTiaBrazil.PerformClick()
                        Exit Do
                    End If
                Else
                    MsgBox("O LaserStyle não está funcionando", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "SYMERIO Caminhões")
                    mnuStopCycleRalnoTiaBrazil.PerformClick()
                    Exit Do
                End If
            Else
                ' Any other unit status stops the cycle through the stop menu, which sets the flag
                ' tested below.
                mnuStopCycleRalnoTiaBrazil.PerformClick()
            End If

        Loop Until bRalnoTiaBrazilCycleStopped
        ' The flag is cleared on exit so the next launch does not stop at once.
        bRalnoTiaBrazilCycleStopped = False
    End Sub

    Private Sub mnuStopCycleRalnoTiaBrazil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStopCycleRalnoTiaBrazil.Click
        ' Only sets the flag and restores the menu and button states; the running cycle sees the
        ' flag on its next check after DoEvents.
        bRalnoTiaBrazilCycleStopped = True
        lblSYMERIO.Visible = False
        mnuStopCycleRalnoTiaBrazil.Enabled = False
        mnuLaunchCycleRalnoTiaBrazil.Enabled = True
        btnRalnoTiaBrazilStartCycle.Enabled = True
        btnRalnoTiaBrazilStopCycle.Enabled = False
    End Sub

    Private Sub mnuDataFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDataFilePath.Click
        Dim frm As New TorroZa.frmDataFilePath
        ' Saves the data folder and also sets it as FilePath of the database profile matched by
        ' name, falling back to the first profile when none matches, in both
        ' m_ApplicationParameters and keyRalnoTiaBrazilDBProfile.
        frm.DataFilePath = m_ApplicationParameters.RalnoTiaBrazil.DataFilePath
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.RalnoTiaBrazil.DataFilePath = frm.DataFilePath
            RegEdit.keyRalnoTiaBrazil.SetValue("DataFilePath", frm.DataFilePath)
            Dim dbIndex As Int32 = 0
            For i As Integer = 0 To m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)
                If m_ApplicationParameters.DatabaseProfiles(i).Name = "SYMERIOCaminhoesBrasil" Then
                    dbIndex = i
                    Exit For
                End If
            Next
            m_ApplicationParameters.DatabaseProfiles(dbIndex).FilePath = frm.DataFilePath
            RegEdit.keyRalnoTiaBrazilDBProfile.SetValue("FilePath", frm.DataFilePath)
        End If
    End Sub

    Private Sub mnuGravoStylePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGravoStylePath.Click
        Dim frm As New TorroZa.frmLaserStylePath
        frm.LaserStylePath = m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The launch cycle requires this path to contain \Exe\ in order to derive the script
            ' folder.
            m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath = frm.LaserStylePath
            RegEdit.keyRalnoTiaBrazil.SetValue("GravoStylePath", frm.LaserStylePath)
        End If
    End Sub

    Private Sub btnRalnoTiaBrazilStartCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRalnoTiaBrazilStartCycle.Click
        ' The buttons route through the menu handlers, so the start and stop logic each live in
        ' one place.
        mnuLaunchCycleRalnoTiaBrazil.PerformClick()
    End Sub

    Private Sub btnRalnoTiaBrazilStopCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRalnoTiaBrazilStopCycle.Click
        mnuStopCycleRalnoTiaBrazil.PerformClick()
    End Sub

#End Region

#Region "Obtanix YT612906 / YT639173"

    Private Sub mnuObtanixExchangeFolderPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObtanixExchangeFolderPath.Click
        ' Both Obtanix settings are handled by the parent form, which must be a frmMain; CType
        ' throws otherwise.
        CType(Me.ParentForm, frmMain).SetZalrinoExchangeFolderPath()
    End Sub

    Private Sub mnuObtanixScanPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObtanixScanPassword.Click
        CType(Me.ParentForm, frmMain).SetZalrinoScanPassword()
    End Sub

    Private Sub mnuObtanixClearMarkingFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObtanixClearMarkingFiles.Click
        ' Only .renrenia files are deleted, compared case-insensitively. The message is shown even when
        ' there was nothing to delete.
        If Directory.Exists(m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath) Then
            Dim sMarkingFilesToDelete As String() = Directory.GetFiles(m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath)
            If sMarkingFilesToDelete.Length > 0 Then
                For i As Integer = 0 To sMarkingFilesToDelete.GetUpperBound(0)
                    If Path.GetExtension(sMarkingFilesToDelete(i)).ToLower = ".renrenia" Then
                        File.Delete(sMarkingFilesToDelete(i))
                    End If
                Next
            End If
            MsgBox("All marking files have been deleted", MsgBoxStyle.Information, "OBTANIX YT612906 / YT639173")
        Else
            MsgBox("Exchanged folder path does not exist !" & ControlChars.CrLf & m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath, MsgBoxStyle.Critical, "OBTANIX YT612906 / YT639173")
        End If
    End Sub

    Private Sub btnStartExchangeFolderScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartExchangeFolderScan.Click
        ' A scan starts only with a connected machine and an existing exchange folder, and all
        ' open files are closed first.
        If m_UC.m_Machine.Connected Then
            If Directory.Exists(m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath) Then
                mnuCloseAll.PerformClick()
                StartExchangeFolderScan()
            Else
                MsgBox("Exchanged folder path does not exist !" & ControlChars.CrLf & m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath, MsgBoxStyle.Critical, "OBTANIX YT612906 / YT639173")
            End If
        Else
            MsgBox("Machine not connected!", MsgBoxStyle.Information, "OBTANIX YT612906 / YT639173")
        End If
    End Sub

    Private Sub btnStopExchangeFolderScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopExchangeFolderScan.Click
        ' Stopping the scan needs the scan password; only after OK are files closed, the buttons
        ' swapped and both scan flags set.
        Dim newAdminPasswordCheck As New CommonStructure.frmAdminPasswordAsking(m_ApplicationParameters.ObtanixYT612906.ScanPassword, "Scan password")
        If newAdminPasswordCheck.ShowDialog = Windows.Forms.DialogResult.OK Then
            mnuCloseAll.PerformClick()
            btnStartExchangeFolderScan.Enabled = True
            btnStopExchangeFolderScan.Enabled = False
            bObtanixYT612906ScanStopped = True
            bObtanixYT612906MarkingFileFound = False
        End If
    End Sub

    ''' <summary>
    ''' These four items only forward to the matching simulation menus.
    ''' </summary>
    Private Sub mnuObtanixBlockGS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObtanixBlockGS.Click
        mnuSimulateBlock.PerformClick()
    End Sub

    Private Sub mnuObtanixFileGS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObtanixFileGS.Click
        mnuSimulateMarkingFile.PerformClick()
    End Sub

    Private Sub mnuObtanixBlockSS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObtanixBlockSS.Click
        mnuSimplifiedSimulateBlock.PerformClick()
    End Sub

    Private Sub mnuObtanixFileSS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuObtanixFileSS.Click
        mnuSimplifiedSimulateFile.PerformClick()
    End Sub

#End Region

End Class
