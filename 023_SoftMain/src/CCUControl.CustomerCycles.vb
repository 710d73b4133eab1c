' Menu and button handlers on the control that run customer-specific marking cycles and keep their
' folder and path settings in m_ApplicationParameters and the registry. The RalnoTiaBrazil cycle
' and the Obtanix exchange-folder scan are polling loops that call Application.DoEvents, so stop
' handlers can set the Boolean fields below while a loop runs. The RalnoTiaBrazil cycle waits for
' .txt data files, marks once for each one and then runs a batch script. The Obtanix scan opens
' each .renrenia file and waits for MarkingComplete or MarkingStopAcquited from m_UC. The Priderio
' handlers start or stop a cycle through the bInProgress flag and can clear an unfinished job.
Imports TorroZa
Imports CommonStructure
Imports System.Math
Imports System.IO
Imports System.Threading
Imports System.Drawing
Imports System.Data.OleDb
Imports ExternalData.BarCodeReader

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region "UC Dynamic"
#End Region

    ''' <summary>
    ''' Set by mnuStopCycleRalnoTiaBrazil_Click and read by the launch loop, which resets it to
    ''' False when it exits so the next launch can run.
    ''' </summary>
    Private bRalnoTiaBrazilCycleStopped As Boolean
    ''' <summary>
    ''' Cleared when StartExchangeFolderScan begins, and set by the password-protected stop button
    ''' and by disposal; the scan loop and its per-file wait both end when it is True.
    ''' </summary>
    Private bObtanixYT612906ScanStopped As Boolean
    ''' <summary>
    ''' Set while a found marking file is being handled, and cleared after that file is handled or
    ''' when the scan is stopped.
    ''' </summary>
    Private bObtanixYT612906MarkingFileFound As Boolean
    ''' <summary>
    ''' Set by ObtanixMarkingCompleted (outside simulation) and cleared after each file; when it is
    ''' True and the stopped flag is False, the file is deleted.
    ''' </summary>
    Private bObtanixYT612906MarkingCompleted As Boolean
    ''' <summary>
    ''' Set by ObtanixMarkingStopped (outside simulation) and cleared after each file; when True, AM
    ''' and AD are sent to the port and the user is asked whether to delete the file.
    ''' </summary>
    Private bObtanixYT612906MarkingStopped As Boolean

    Private Sub mnuBelbefen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBelbefen.Click
        Dim frm = New frmBelbefen

        frm.MarkingFilesFolder = m_ApplicationParameters.Belbefen.MarkingFilesFolder
        frm.ExcelFilePath = m_ApplicationParameters.Belbefen.ExcelFilePath
        ' The dialog is shown again after each marking, so the user can mark several files in a
        ' row; the loop ends only when the dialog returns anything other than OK.
        Do While frm.ShowDialog = Windows.Forms.DialogResult.OK
            'Save settings
            m_ApplicationParameters.Belbefen.MarkingFilesFolder = frm.MarkingFilesFolder
            RegEdit.keyBelbefen.SetValue("MarkingFilesFolder", frm.MarkingFilesFolder)
            m_ApplicationParameters.Belbefen.ExcelFilePath = frm.ExcelFilePath
            RegEdit.keyBelbefen.SetValue("ExcelFilePath", frm.ExcelFilePath)

            ' The data from the dialog are stored and handed to m_UC before the marking starts, so
            ' the marking run sees the current selection.
            m_ApplicationParameters.Belbefen.Datas = frm.Datas
            m_UC.BelbefenDatas = m_ApplicationParameters.Belbefen.Datas

            'Start marking
            OpenSpecificStartFile(m_ApplicationParameters.Belbefen.MarkingFilesFolder & "\" & frm.SelectedMarkingFile)
            mnuMarkOnce.PerformClick()
            SaveBeforeClosing(True)
            iSelectedFile = DataTabControl.SelectedIndex - 1
            MenuAccess()
        Loop
    End Sub

    Private Sub mnuCognexEvnerelMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCognexEvnerelMode.Click

    End Sub

    Private Sub mnuCognex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCognex.Click

    End Sub

    Private Sub mnuBladesLength_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBladesLength.Click
        Dim frm = New frmBladesLength
        If (frm.ShowDialog = Windows.Forms.DialogResult.OK) Then

        End If
    End Sub

    Private Sub mnuSN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSN.Click
        Dim frm = New frmSN
        If (frm.ShowDialog = Windows.Forms.DialogResult.OK) Then

        End If
    End Sub

    Private Sub mnuPNR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPNR.Click
        Dim frm = New frmPNR
        If (frm.ShowDialog = Windows.Forms.DialogResult.OK) Then

        End If
    End Sub

    Private Sub mnuLaunchCycleRalnoTiaBrazil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLaunchCycleRalnoTiaBrazil.Click
        ' The start file is checked first, then the data folder; any missing prerequisite shows a
        ' message and returns before the menu state changes.
        If Not IO.File.Exists(Application.StartupPath & "\MarkingFiles\symerio.renrenia") Then
            MsgBox(Application.StartupPath & "\MarkingFiles\symerio.renrenia", MsgBoxStyle.Exclamation, "Este arquivo não existe")
            Exit Sub
        End If
        ' An empty path and a path that does not exist are reported separately; both leave the
        ' cycle unstarted.
        If m_ApplicationParameters.RalnoTiaBrazil.DataFilePath = "" Then
            MsgBox("Configurar caminho para os arquivos", MsgBoxStyle.Exclamation, "SYMERIO Caminhões")
            Exit Sub
        ElseIf Not IO.Directory.Exists(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath) Then
            MsgBox(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath & vbNewLine & "Configurar caminho para os arquivos", MsgBoxStyle.Exclamation, "Este caminho não existe")
            Exit Sub
        End If

        ' While the cycle runs, only the stop item is enabled; mnuStopCycleRalnoTiaBrazil_Click
        ' restores both items.
        mnuLaunchCycleRalnoTiaBrazil.Enabled = False
        mnuStopCycleRalnoTiaBrazil.Enabled = True

        ' The start file is opened once before the loop; each pass reloads the database
        ' information and marks again with it.
        Me.OpenSpecificStartFile(Application.StartupPath & "\MarkingFiles\symerio.renrenia")

        Do
            System.Windows.Forms.Application.DoEvents()
            Me.lblSYMERIO.Visible = True
            Dim stFilePath As String
            ' Waits until at least one .txt file is in the data folder. DoEvents keeps the UI
            ' responsive, so a stop click can end the wait.
            Do
                System.Windows.Forms.Application.DoEvents()
            Loop While System.IO.Directory.GetFiles(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath, "*.txt").Length <= 0 AndAlso Not bRalnoTiaBrazilCycleStopped

            If bRalnoTiaBrazilCycleStopped Then Exit Do

            Dim index As Integer = 0
            ' If no profile is named "SYMERIOCaminhoesBrasil", index stays 0 and the first profile
            ' is used.
            For idx As Integer = 0 To m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)
                If m_ApplicationParameters.DatabaseProfiles(idx).Name = "SYMERIOCaminhoesBrasil" Then
                    index = idx
                    Exit For
                End If
            Next

            ' Only the first entry returned by GetFiles is handled in a pass; any other .txt files
            ' wait for later passes, after this one is deleted.
            Dim stFileName As String = System.IO.Directory.GetFiles(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath, "*.txt")(0)
            stFilePath = System.IO.Path.GetFileName(stFileName)

            ' The profile's table becomes the bare file name, for example "job.txt", so the
            ' database load reads that file inside the profile's folder.
            m_ApplicationParameters.DatabaseProfiles(index).Table = stFilePath

            ' Rewrites schema.ini in the data folder with a section named after the current file:
            ' semicolon-delimited, with a header row. This is the per-file format the text
            ' database driver reads; the file is overwritten on every pass.
            Dim swriter As New StreamWriter(m_ApplicationParameters.RalnoTiaBrazil.DataFilePath & "\schema.ini", False)
            swriter.WriteLine("[" & stFilePath & "]")
            swriter.WriteLine("Format=Delimited(;)")
            swriter.WriteLine("ColNameHeader=True")
            swriter.WriteLine("MaxScanRows=0")
            swriter.WriteLine("CharacterSet=")
            swriter.Close()

            Me.m_UC.LoadDatabaseInformations(m_ApplicationParameters.DatabaseProfiles(index).Name)
            Me.mnuMarkOnce.PerformClick()
            ' Anything other than the "MarkingComplete" status stops the cycle; the flag set by
            ' the stop handler ends the outer loop at its condition, and the .txt file is not
            ' deleted.
            If Me.m_UC.m_CUStatus.strCodeMessage = "MarkingComplete" Then
                Dim bPLTFExist As Boolean = False
                ' Every running process is checked; a process named pltf, compared in lower case,
                ' is required before the batch script is run.
                For Each objProcess As Diagnostics.Process In System.Diagnostics.Process.GetProcesses()
                    If objProcess.ProcessName.ToLower = "pltf" Then
                        bPLTFExist = True
                    End If
                Next
                If bPLTFExist Then
                    Dim SymerioLsProcessID As Integer
                    ' The first line is the header, so the command comes from the first field of
                    ' the second line. A file with only a header stops the cycle.
                    Dim reader As StreamReader = New StreamReader(stFileName)
                    reader.ReadLine()
                    Dim line As String = reader.ReadLine()
                    reader.Close()
                    If line Is Nothing Then
                        MsgBox(stFileName, MsgBoxStyle.Exclamation, "Arquivo sem dados")
                        mnuStopCycleRalnoTiaBrazil.PerformClick()
                        Exit Do
                    End If
                    ' Only the first semicolon-separated field of the data line is used; for
                    ' "ABC123;x;y" the command is "ABC123".
                    Dim values As String() = line.Split(New Char() {";"c})
                    Dim commande As String
                    commande = values(0)
                    ' A command containing any of these characters, including a space or a tab, is
                    ' rejected and the cycle stops without running the script.
                    If commande.IndexOfAny(New Char() {"&"c, "|"c, "<"c, ">"c, "^"c, "%"c, """"c, " "c, ControlChars.Tab, ","c, "="c, "("c, ")"c}) >= 0 Then
                        MsgBox(commande, MsgBoxStyle.Exclamation, "Comando inválido")
                        mnuStopCycleRalnoTiaBrazil.PerformClick()
                        Exit Do
                    End If
                    Dim labelPath As String
                    ' Keeps the part of the path before "\Exe\", for example "C:\LS\Exe\ls.exe"
                    ' gives "C:\LS". A path without "\Exe\" stops the cycle.
                    If m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath.IndexOf("\Exe\") < 0 Then
                        MsgBox(m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath, MsgBoxStyle.Exclamation, "Este caminho não existe")
                        mnuStopCycleRalnoTiaBrazil.PerformClick()
                        Exit Do
                    End If
                    labelPath = m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath.Substring(0, m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath.IndexOf("\Exe\"))
                    ' The script is expected under ShapeScript beside the folder derived above,
                    ' for example "C:\LS\ShapeScript\SymerioLs.bat".
                    If IO.File.Exists(labelPath & "\ShapeScript\SymerioLs.bat") Then
                        ' Shell with Wait set to False returns the new process ID at once; the
                        ' command and the literal "ABC" are passed as the two arguments.
                        SymerioLsProcessID = Shell(labelPath & "\ShapeScript\SymerioLs.bat " & commande & " " & "ABC", AppWinStyle.MinimizedFocus, False)
                        Dim bActiveProcess As Boolean = False
                        ' Polls until GetProcessById throws because the process has ended. This
                        ' loop has no DoEvents, so the UI does not respond until the script
                        ' finishes.
                        Do
                            Try
                                Diagnostics.Process.GetProcessById(SymerioLsProcessID)
                                bActiveProcess = True
                            Catch ex As Exception
                                bActiveProcess = False
                            End Try
                        Loop While bActiveProcess
                    Else
                        MsgBox(labelPath & "\ShapeScript\SymerioLs.bat", MsgBoxStyle.Exclamation, "Este arquivo não existe")
                        mnuStopCycleRalnoTiaBrazil.PerformClick()
                        Exit Do
                    End If
                Else
                    MsgBox("O LaserStyle não está funcionando", MsgBoxStyle.Exclamation, "SYMERIO Caminhões")
                    mnuStopCycleRalnoTiaBrazil.PerformClick()
                    Exit Do
                End If
                ' The data file is deleted only after the script has run, so the next pass picks
                ' up the next .txt file; every error path above exits first and leaves the file in
                ' place.
                System.IO.File.Delete(stFileName)
            Else
                mnuStopCycleRalnoTiaBrazil.PerformClick()
            End If
        Loop While Not bRalnoTiaBrazilCycleStopped

        ' Reset here rather than at the start, so the next launch is not ended at once by the stop
        ' that ended this one.
        bRalnoTiaBrazilCycleStopped = False

    End Sub

    ''' <summary>
    ''' Only sets the flag and restores menu and button states; the running loop notices the flag at
    ''' its next check, after any blocking wait on the script ends.
    ''' </summary>
    Private Sub mnuStopCycleRalnoTiaBrazil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStopCycleRalnoTiaBrazil.Click
        bRalnoTiaBrazilCycleStopped = True
        lblSYMERIO.Visible = False
        mnuStopCycleRalnoTiaBrazil.Enabled = False
        mnuLaunchCycleRalnoTiaBrazil.Enabled = True
        btnRalnoTiaBrazilStartCycle.Enabled = True
        btnRalnoTiaBrazilStopCycle.Enabled = False
    End Sub

    ''' <summary>
    ''' The chosen folder is written both to the RalnoTiaBrazil settings and to the database
    ''' profile, so the text files and the profile's FilePath match.
    ''' </summary>
    Private Sub mnuDataFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDataFilePath.Click
        Dim frm = New frmDataFilePath()
        frm.DataFilePath = m_ApplicationParameters.RalnoTiaBrazil.DataFilePath
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            m_ApplicationParameters.RalnoTiaBrazil.DataFilePath = frm.DataFilePath
            RegEdit.keyRalnoTiaBrazil.SetValue("DataFilePath", frm.DataFilePath)

            ' Same lookup as in the launch cycle: without a profile of that name, the first
            ' profile receives the path.
            Dim index As Integer = 0
            For idx As Integer = 0 To m_ApplicationParameters.DatabaseProfiles.GetUpperBound(0)
                If m_ApplicationParameters.DatabaseProfiles(idx).Name = "SYMERIOCaminhoesBrasil" Then
                    index = idx
                    Exit For
                End If
            Next
            m_ApplicationParameters.DatabaseProfiles(index).FilePath = frm.DataFilePath
            RegEdit.keyRalnoTiaBrazilDBProfile.SetValue("FilePath", frm.DataFilePath)
        End If
    End Sub

    ''' <summary>
    ''' The launch cycle requires this path to contain "\Exe\" and derives the script folder from
    ''' the part before it.
    ''' </summary>
    Private Sub mnuGravoStylePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLanveroStylePath.Click
        Dim frm = New frmLaserStylePath()
        frm.LaserStylePath = Me.m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            With New RegEdit.RalnoTiaBrazilValues()
                Me.m_ApplicationParameters.RalnoTiaBrazil.GravoSTylePath = frm.LaserStylePath
                RegEdit.keyRalnoTiaBrazil.SetValue("GravoStylePath", frm.LaserStylePath)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Both buttons go through the menu items, so the start checks and the enable and disable logic
    ''' live in one place.
    ''' </summary>
    Private Sub btnRalnoTiaBrazilStartCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRalnoTiaBrazilStartCycle.Click
        Me.mnuLaunchCycleRalnoTiaBrazil.PerformClick()
    End Sub

    Private Sub btnRalnoTiaBrazilStopCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRalnoTiaBrazilStopCycle.Click
        Me.mnuStopCycleRalnoTiaBrazil.PerformClick()
    End Sub

    ''' <summary>
    ''' ParentForm must be a SoftMain.frmMain; otherwise DirectCast throws InvalidCastException. The
    ''' same holds for the next handler.
    ''' </summary>
    Private Sub mnuObtanixExchangeFolderPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObtanixExchangeFolderPath.Click
        DirectCast(Me.ParentForm, SoftMain.frmMain).SetZalrinoExchangeFolderPath()
    End Sub

    Private Sub mnuObtanixScanPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObtanixScanPassword.Click
        DirectCast(Me.ParentForm, SoftMain.frmMain).SetZalrinoScanPassword()
    End Sub

    Private Sub mnuObtanixClearMarkingFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObtanixClearMarkingFiles.Click
        If System.IO.Directory.Exists(Me.m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath) Then
            Dim listOfFiles As String() = System.IO.Directory.GetFiles(Me.m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath)
            If listOfFiles.Length > 0 Then
                For i As Integer = 0 To listOfFiles.GetUpperBound(0) Step 1
                    ' Only .renrenia files are deleted, and the extension check ignores case. The
                    ' message is shown even when none were found.
                    If System.IO.Path.GetExtension(listOfFiles(i)).ToLower = ".renrenia" Then
                        System.IO.File.Delete(listOfFiles(i))
                    End If
                Next
            End If
            ' Deletion stops at the first file that cannot be removed, because File.Delete is not
            ' wrapped in Try here.
            MsgBox("All marking files have been deleted", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "OBTANIX YT612906 / YT639173")
        Else
            MsgBox("Exchanged folder path does not exist !" & vbNewLine & Me.m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "OBTANIX YT612906 / YT639173")
        End If
    End Sub

    ''' <summary>
    ''' Requires a connected machine and an existing exchange folder. Any open files are closed
    ''' before the scan starts, and the scan loop then runs inside this click handler.
    ''' </summary>
    Private Sub btnStartExchangeFolderScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartExchangeFolderScan.Click
        If Not Me.m_UC.m_Machine.Connected Then
            MsgBox("Machine not connected!", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "OBTANIX YT612906 / YT639173")
            Exit Sub
        End If

        If System.IO.Directory.Exists(Me.m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath) Then
            Me.mnuCloseAll.PerformClick()
            Me.StartExchangeFolderScan()
        Else
            MsgBox("Exchanged folder path does not exist !" & vbNewLine & Me.m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "OBTANIX YT612906 / YT639173")
        End If
    End Sub

    Private Sub btnStopExchangeFolderScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopExchangeFolderScan.Click
        ' Stopping requires the scan password. After OK, files are closed and the flags make the
        ' scan loop and any per-file wait end at their next check.
        With New frmAdminPasswordAsking(Me.m_ApplicationParameters.ObtanixYT612906.ScanPassword, "Scan password")
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Me.mnuCloseAll.PerformClick()
                Me.btnStartExchangeFolderScan.Enabled = True
                Me.btnStopExchangeFolderScan.Enabled = False
                Me.bObtanixYT612906ScanStopped = True
                Me.bObtanixYT612906MarkingFileFound = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' These four items route to the simulation menu items.
    ''' </summary>
    Private Sub mnuObtanixBlockGS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObtanixBlockGS.Click
        mnuSimulateBlock.PerformClick()
    End Sub

    Private Sub mnuObtanixFileGS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObtanixFileGS.Click
        mnuSimulateMarkingFile.PerformClick()
    End Sub

    Private Sub mnuObtanixBlockSS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObtanixBlockSS.Click
        mnuSimplifiedSimulateBlock.PerformClick()
    End Sub

    Private Sub mnuObtanixFileSS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObtanixFileSS.Click
        mnuSimplifiedSimulateFile.PerformClick()
    End Sub

    ''' <summary>
    ''' Polls the exchange folder until the scan is stopped; DoEvents lets the stop button and the
    ''' marking events run between checks.
    ''' </summary>
    Private Sub StartExchangeFolderScan()
        Me.btnStartExchangeFolderScan.Enabled = False
        Me.btnStopExchangeFolderScan.Enabled = True
        Me.bObtanixYT612906ScanStopped = False

        Do
            System.Windows.Forms.Application.DoEvents()
            ' The folder is listed again on every pass; if it is removed during the scan, GetFiles
            ' throws DirectoryNotFoundException.
            Dim listOfFiles As String() = System.IO.Directory.GetFiles(Me.m_ApplicationParameters.ObtanixYT612906.ExchangeFolderPath)
            If listOfFiles.Length > 0 Then
                For i As Integer = 0 To listOfFiles.GetUpperBound(0) Step 1
                    If System.IO.Path.GetExtension(listOfFiles(i)).ToLower = ".renrenia" Then
                        ' The main form is maximized and activated before the file opens, followed
                        ' by a one-second sleep during which the UI does not respond.
                        DirectCast(Me.ParentForm, SoftMain.frmMain).WindowState = System.Windows.Forms.FormWindowState.Maximized
                        DirectCast(Me.ParentForm, SoftMain.frmMain).Activate()
                        System.Threading.Thread.Sleep(1000)

                        Me.bObtanixYT612906MarkingFileFound = True
                        Me.OpenSpecificStartFile(listOfFiles(i))
                        ' Handlers are attached once per marking file found. The wait below ends
                        ' only when one of them sets its flag, when the scan is stopped, or when
                        ' disposal sets both. They are detached once the wait ends.
                        AddHandler Me.m_UC.MarkingComplete, AddressOf Me.ObtanixMarkingCompleted
                        AddHandler Me.m_UC.MarkingStopAcquited, AddressOf Me.ObtanixMarkingStopped
                        Do
                            System.Windows.Forms.Application.DoEvents()
                        Loop While Not Me.bObtanixYT612906MarkingCompleted AndAlso Not Me.bObtanixYT612906MarkingStopped AndAlso Not Me.bObtanixYT612906ScanStopped
                        RemoveHandler Me.m_UC.MarkingComplete, AddressOf Me.ObtanixMarkingCompleted
                        RemoveHandler Me.m_UC.MarkingStopAcquited, AddressOf Me.ObtanixMarkingStopped

                        If Me.bObtanixYT612906MarkingStopped Then
                            Dim strResponse As String = ""
                            ' After a stopped marking, AM and then AD are sent, and a reply is
                            ' read up to a carriage return after each command before the next one
                            ' is sent.
                            Me.m_UC.m_CommunicationPort.WriteWithESCAPE_CR("AM", "", False)
                            strResponse = Me.m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
                            Me.m_UC.m_CommunicationPort.WriteWithESCAPE_CR("AD", "", False)
                            strResponse = Me.m_UC.m_CommunicationPort.ThreadReadUntilCR(1000)
                        End If

                        ' Close-all is enabled only for this call and disabled again afterwards,
                        ' so it stays unavailable from the menu while the scan runs.
                        Me.mnuCloseAll.Enabled = True
                        Me.mnuCloseAll.PerformClick()
                        Me.mnuCloseAll.Enabled = False
                        ' A completed marking deletes its file without asking. A scan stop with
                        ' neither flag set keeps the file, and a marking stop leaves the choice to
                        ' the user below.
                        If Me.bObtanixYT612906MarkingCompleted AndAlso Not Me.bObtanixYT612906MarkingStopped Then
                            If System.IO.File.Exists(listOfFiles(i)) Then
                                System.IO.File.Delete(listOfFiles(i))
                            End If
                        End If

                        If Me.bObtanixYT612906MarkingStopped Then
                            If MsgBox("Do you want to delete this marking file?", MsgBoxStyle.YesNo, System.IO.Path.GetFileName(listOfFiles(i))) = MsgBoxResult.Yes Then
                                If System.IO.File.Exists(listOfFiles(i)) Then
                                    System.IO.File.Delete(listOfFiles(i))
                                End If
                            End If
                        End If

                        ' All per-file flags are cleared, so the next file's wait starts fresh;
                        ' ScanStopped is left alone so the outer loop can still end.
                        Me.bObtanixYT612906MarkingFileFound = False
                        Me.bObtanixYT612906MarkingCompleted = False
                        Me.bObtanixYT612906MarkingStopped = False

                        ' ParentForm is checked here because disposal can end the wait after the
                        ' control has left its form.
                        If Me.ParentForm IsNot Nothing Then
                            DirectCast(Me.ParentForm, SoftMain.frmMain).WindowState = System.Windows.Forms.FormWindowState.Minimized
                        End If

                        ' Only the first .renrenia found is handled per pass. The folder is listed
                        ' again, so files added during marking are seen.
                        Exit For
                    End If
                Next
            End If
        Loop While Not Me.bObtanixYT612906ScanStopped
    End Sub

    Private Sub ObtanixMarkingCompleted()
        ' Completion is ignored in simulation modes, so simulated marking ends the wait only when
        ' the scan is stopped and never deletes the file.
        If Me.m_UC.SimulationMode = SimulationEnum.No Then
            Me.bObtanixYT612906MarkingCompleted = True
        End If
    End Sub

    Private Sub ObtanixMarkingStopped()
        If Me.m_UC.SimulationMode = SimulationEnum.No Then
            Me.bObtanixYT612906MarkingStopped = True
        End If
    End Sub

    ''' <summary>
    ''' Setting all three flags ends both the per-file wait and the scan loop in
    ''' StartExchangeFolderScan if they are still running when the control is disposed.
    ''' </summary>
    Private Sub CCUControl_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Me.bObtanixYT612906MarkingCompleted = True
        Me.bObtanixYT612906ScanStopped = True
        Me.bObtanixYT612906MarkingStopped = True
    End Sub

    ''' <summary>
    ''' The folder is stored in the AGCOYT605661 settings and in the matching registry key only when
    ''' the dialog returns OK.
    ''' </summary>
    Private Sub mnuWELVEDEXCheminDossierTravail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWELVEDEXCheminDossierTravail.Click
        Dim frm As New frmWELVEDEXWorkFolder()
        frm.Path = Me.m_ApplicationParameters.AGCOYT605661.WorkFolderPath
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.m_ApplicationParameters.AGCOYT605661.WorkFolderPath = frm.Path
            RegEdit.keyAGCOYT605661.SetValue("WorkFolderPath", frm.Path)
        End If
    End Sub

    ''' <summary>
    ''' One menu item both starts and stops: bInProgress selects the branch, and the item text
    ''' becomes "Stop cycle" while the cycle runs.
    ''' </summary>
    Private Sub mnuPriderioStartCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPriderioStartCycle.Click
        If Not Me.m_ApplicationParameters.JALDANIA48805.bInProgress Then
            If MsgBox("Are you sure you want to start the cycle?", MsgBoxStyle.YesNo, Me.m_ApplicationParameters.SpecName) = MsgBoxResult.No Then
                Exit Sub
            End If
            ' Both checks come before bInProgress is set, so a refusal or a missing folder leaves
            ' the cycle not started.
            If Not Directory.Exists(Me.m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath) Then
                MsgBox("You need to specify a folder where the jobs are stored", MsgBoxStyle.Information, Me.m_ApplicationParameters.SpecName)
                Exit Sub
            End If

            Me.mnuPriderioCycle.BackColor = Color.LightGreen
            Me.mnuPriderioStartCycle.Text = "Stop cycle"
            Me.m_ApplicationParameters.JALDANIA48805.bInProgress = True
            Me.PriderioCycle()
        Else
            Me.StopPriderioCycle()
        End If
    End Sub

    Private Sub mnuPriderioSetJobsFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPriderioSetJobsFolder.Click
        Dim frm As New frmPriderioExchangeFolder()
        frm.ExchangeFolderPath = Me.m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath = frm.ExchangeFolderPath
            RegEdit.keyJALDANIA48805.SetValue("ExchangeFolderPath", frm.ExchangeFolderPath)
        End If
    End Sub

    Private Sub mnuPriderioInitialize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPriderioInitialize.Click
        If Not Me.m_ApplicationParameters.JALDANIA48805.bInProgress Then
            ' Applies only when no cycle is running and a job name is still stored; otherwise
            ' nothing happens.
            If Me.m_ApplicationParameters.JALDANIA48805.strCurrentJobName <> "" Then
                If MsgBox("A previous job hasn't finished." & vbNewLine & "Do you want to delete it?", MsgBoxStyle.YesNo, Me.m_ApplicationParameters.SpecName) = MsgBoxResult.Yes Then
                    If Directory.Exists(Me.m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath) Then
                        ' Every file in the exchange folder is removed, whatever its extension; a
                        ' file that cannot be deleted is skipped and the rest are still tried.
                        Dim listOfFiles As String() = Directory.GetFiles(Me.m_ApplicationParameters.JALDANIA48805.strExchangeFolderPath)
                        Dim fileToDelete As String
                        For i As Integer = 0 To listOfFiles.Length - 1
                            fileToDelete = listOfFiles(i)
                            Try
                                File.Delete(fileToDelete)
                            Catch ex As Exception

                            End Try

                        Next
                    End If

                    ' The job state is reset even if the folder no longer exists: no job name,
                    ' position 1, no data.
                    Me.SetPriderioCurrentJobName("")
                    Me.SetPriderioCurrentPosition(1)
                    Me.m_ApplicationParameters.JALDANIA48805.strData = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub mnuPriderioParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPriderioParameters.Click
        Dim frm As New frmPriderioParameters(Me.m_ApplicationParameters)
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' On OK, the whole parameters object is replaced by the one the dialog returns, not
            ' merged field by field.
            Me.m_ApplicationParameters = frm.ApplicationParams
        End If
    End Sub

End Class
