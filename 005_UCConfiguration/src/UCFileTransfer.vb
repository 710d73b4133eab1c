' Lets the operator copy marking files, logos, fonts and CSV files between folders on the PC and
' the controller reached through m_Uc's communication port, and delete files from the controller.
' Each tab pairs a list of PC files with a checked list of controller files. A Refresh method
' fills the PC list from a chosen folder, and the controller lists are filled once from the
' controller's "LS" listing. Download handlers send each PC file's content in a "PF" command,
' upload handlers send "GF" and write the reply to a PC file, and delete handlers send "RM" for
' each checked item. Every command is written and then answered through a blocking read with a
' timeout, one file at a time, while the control is disabled.
Imports CommonStructure
Imports ValsaRia
Imports TFLogo

Public Class UCFileTransfer
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Shared link to the controller. Every command goes through its m_CommunicationPort, and the
    ''' logo and font download handlers also append to its m_Machine number and name arrays.
    ''' </summary>
    Private m_Uc As UCTranslation.Uc
    ''' <summary>
    ''' Supplies the start folders, the tab color, the operator access rights, the admin flag and
    ''' the DataPath where local copies of sent logos and fonts are kept for previews.
    ''' </summary>
    Private m_ApplicationParameters As ApplicationParameters
    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' Scratch arrays refilled by each listing. The Refresh methods store the full paths returned
    ''' by Directory.GetFiles, and CCUFiles keeps the lines of the controller's "LS" answer.
    ''' </summary>
    Private PCMarkingFiles, PCLogos, PCFonts, CCUFiles, PCCSV As String()
    Private Images As New System.Resources.ResourceManager("UCConfiguration.Images", Me.GetType.Assembly)

    ''' <summary>
    ''' Probes the controller with "st" before anything else is set up. An empty reply within 500 ms
    ''' leaves the control disabled, hidden and without file lists. Otherwise the PC lists are
    ''' filled only for configured folders that exist, the controller lists are filled once, and
    ''' tabs the operator may not use are removed unless admin mode is on.
    ''' </summary>
    Public Sub New(ByVal oUc As UCTranslation.Uc, ByVal pApplicationParams As ApplicationParameters)
        MyBase.New()
        InitializeComponent()
        m_Uc = oUc
        m_ApplicationParameters = pApplicationParams
        m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
        ' The reply text itself is discarded; only whether any text arrived before the timeout
        ' matters.
        If m_Uc.m_CommunicationPort.ThreadReadUntilCR(500) = "" Then
            MsgBox(Globalizer.GetString("CCUNotInSlaveMode"), MsgBoxStyle.Exclamation, m_Uc.m_Machine.Name)
            Me.Enabled = False
            Me.Visible = False
            Exit Sub
        End If

        ' The control stays hidden while lists and tabs are prepared and is shown only as the last
        ' step.
        Me.Dock = DockStyle.Fill
        Me.Visible = False
        SetInterfaceLangage()

        If IO.Directory.Exists(m_ApplicationParameters.SavingFolder) Then
            txtMarkingFileFolder.Text = m_ApplicationParameters.SavingFolder
            RefreshPCMarkingFiles()
        End If
        If IO.Directory.Exists(m_ApplicationParameters.LogosFolder) Then
            txtLogoFolder.Text = m_ApplicationParameters.LogosFolder
            RefreshPCLogos()
        End If
        If IO.Directory.Exists(m_ApplicationParameters.FontsFolder) Then
            txtFontFolder.Text = m_ApplicationParameters.FontsFolder
            RefreshPCFonts()
        End If
        ' Passing False leaves .csv names out of the controller listing, so the CSV checked list
        ' starts empty.
        GetAndFillCCUFilesLogosFonts(False)

        tabMarkingFiles.BackColor = m_ApplicationParameters.MainColor
        tabFonts.BackColor = m_ApplicationParameters.MainColor
        tabLogos.BackColor = m_ApplicationParameters.MainColor
        tabCSV.BackColor = m_ApplicationParameters.MainColor

        If Not m_ApplicationParameters.AdminMode AndAlso Not m_ApplicationParameters.OperatorAccess.MarkingFilesTransfer Then tcFile.TabPages.Remove(tabMarkingFiles)
        If Not m_ApplicationParameters.AdminMode AndAlso Not m_ApplicationParameters.OperatorAccess.LogosTransfer Then tcFile.TabPages.Remove(tabLogos)
        If Not m_ApplicationParameters.AdminMode AndAlso Not m_ApplicationParameters.OperatorAccess.FontsTransfer Then tcFile.TabPages.Remove(tabFonts)
        ' The CSV tab is removed for every user, admin included, so the CSV handlers are reached
        ' only if that tab is added back elsewhere.
        tcFile.TabPages.Remove(tabCSV)
        Me.Visible = True
    End Sub

#Region "Interface language"

    Private Sub SetInterfaceLangage()
        ' Globalize runs first so that the captions set below replace whatever it assigned to
        ' these buttons and menu items.
        Globalizer.Globalize(Me)
        ' Each caption is looked up once and then copied to the matching buttons of the other
        ' tabs.
        btnDownloadMarkingFile.Text = Globalizer.GetString("Download")
        btnDownloadLogo.Text = btnDownloadMarkingFile.Text
        btnDownloadFont.Text = btnDownloadMarkingFile.Text
        btnDownloadCSV.Text = btnDownloadMarkingFile.Text
        btnUploadMarkingFile.Text = Globalizer.GetString("Upload")
        btnUploadLogo.Text = btnUploadMarkingFile.Text
        btnUploadFont.Text = btnUploadMarkingFile.Text
        btnUploadCSV.Text = btnUploadMarkingFile.Text
        btnDeleteCCUMarkingFile.Text = Globalizer.GetString("Delete")
        btnDeleteLogo.Text = btnDeleteCCUMarkingFile.Text
        btnDeleteFont.Text = btnDeleteCCUMarkingFile.Text
        btnDeleteCCUCSV.Text = btnDeleteCCUMarkingFile.Text
        mnuSelectAll.Text = Globalizer.GetString("SelectAll")
        mnuUnselectAll.Text = Globalizer.GetString("UnselectAll")
    End Sub

#End Region

#Region "Common"

    ''' <summary>
    ''' Sends "LS", waits up to one second, then sorts each returned name by its lowercase extension
    ''' into the marking file, logo, font and, on request, CSV checked lists. Items are appended
    ''' without clearing, so each list must be empty before the call or its names appear twice.
    ''' </summary>
    Private Sub GetAndFillCCUFilesLogosFonts(Optional ByVal bGetAlsoCSV As Boolean = False)
        m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("LS", "", False)
        m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
        ' The lines are taken from UC5GAnswer after the read returns, not from the read's return
        ' value.
        CCUFiles = m_Uc.m_CommunicationPort.UC5GAnswer
        Dim sFileName As String = ""
        For i As Integer = 1 To CCUFiles.GetUpperBound(0) 'CCUFiles begins Line Feed + CR !
            sFileName = CCUFiles(i).Trim(ControlChars.Cr).Trim(ControlChars.Lf)
            ' The extension tests are case-sensitive, so only lowercase extensions from the
            ' controller are listed. A name matching none of the tests is ignored.
            If sFileName.EndsWith(".renrenia") Then
                chklbCCUMarkingFile.BeginUpdate()
                chklbCCUMarkingFile.Items.Add(sFileName, False)
                chklbCCUMarkingFile.EndUpdate()
            End If
            If sFileName.EndsWith(".lo3") Then
                chklbCCULogo.BeginUpdate()
                chklbCCULogo.Items.Add(sFileName, False)
                chklbCCULogo.EndUpdate()
            End If
            If sFileName.EndsWith(".po3") Then
                chklbCCUFont.BeginUpdate()
                chklbCCUFont.Items.Add(sFileName, False)
                chklbCCUFont.EndUpdate()
            End If
            If bGetAlsoCSV Then
                If sFileName.EndsWith(".csv") Then
                    chklbCCUCSV.BeginUpdate()
                    ' Substring(5) drops the first five characters. This matches the
                    ' five-character "/csv/" prefix that the CSV upload and delete handlers put
                    ' back in front of the listed name.
                    chklbCCUCSV.Items.Add(sFileName.Substring(5), False)
                    chklbCCUCSV.EndUpdate()
                End If
            End If
        Next
    End Sub

#End Region

#Region "Marking files"

    Private Sub btnBrowseMarkingFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseMarkingFile.Click
        ' The folder dialog opens at the current folder when one is already set.
        If txtMarkingFileFolder.Text <> "" Then fbdMarkingFile.SelectedPath = txtMarkingFileFolder.Text
        If fbdMarkingFile.ShowDialog(Me) = DialogResult.OK Then
            txtMarkingFileFolder.Text = fbdMarkingFile.SelectedPath
            RefreshPCMarkingFiles()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the PC list from scratch. Directory.GetFiles throws when the folder does not exist,
    ''' which is why the constructor refreshes only after an existence check and Browse refreshes
    ''' only after the dialog returns OK.
    ''' </summary>
    Private Sub RefreshPCMarkingFiles()
        PCMarkingFiles = IO.Directory.GetFiles(txtMarkingFileFolder.Text)
        lstvPCMarkingFile.Items.Clear()
        For i As Integer = 0 To PCMarkingFiles.GetUpperBound(0)
            ' Only all-lower or all-upper extensions match. The item text drops the extension and
            ' ".renrenia" is added back when reading. Icon index 0 is the "renrenia.png" image.
            If PCMarkingFiles(i).EndsWith(".renrenia") OrElse PCMarkingFiles(i).EndsWith(".RENRENIA") Then
                Dim item As New System.Windows.Forms.ListViewItem(IO.Path.GetFileNameWithoutExtension(PCMarkingFiles(i)), 0)
                lstvPCMarkingFile.Items.Add(item)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Double-clicking sends the selected PC files exactly as the download button would.
    ''' </summary>
    Private Sub lstvPCMarkingFile_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvPCMarkingFile.DoubleClick
        btnDownloadMarkingFile.PerformClick()
    End Sub


    ''' <summary>
    ''' Sends each selected PC marking file to the controller. The file is read as UTF-8, lines
    ''' whose trimmed text starts with "!" are left out, and the rest are joined with CRLF and sent
    ''' as uppercase hex after the fixed prefix " H EFBBBF". A name already in the controller list
    ''' prompts for a new one, and a blank answer skips that file.
    ''' </summary>
    Private Sub btnDownloadMarkingFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownloadMarkingFile.Click
        Me.Enabled = False
        pbMarkingFile.Value = 0
        pbMarkingFile.Refresh()

        Dim sMarkingFile As String = ""
        Dim srFile As IO.StreamReader
        If lstvPCMarkingFile.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            ' The bar's Maximum is the selected count. Skipped files never advance it, and it is
            ' reset to 0 at the end either way.
            pbMarkingFile.Maximum = lstvPCMarkingFile.SelectedItems.Count
            For i As Integer = 0 To lstvPCMarkingFile.SelectedItems.Count - 1
                sMarkingFile = lstvPCMarkingFile.SelectedItems(i).Text
                'On va lire le fichier
                srFile = New IO.StreamReader(txtMarkingFileFolder.Text & "\" & sMarkingFile & ".renrenia", System.Text.Encoding.UTF8)

                Dim sbMarkingFile As New System.Text.StringBuilder
                Dim sLine As String
                While (srFile.Peek() >= 0)
                    sLine = srFile.ReadLine()
                    ' Example: the lines "A", "  !note" and "B" become "A" CRLF "B" CRLF. Indented
                    ' "!" lines are dropped too, because the test runs on the trimmed text.
                    If Not sLine.Trim.StartsWith("!") Then
                        sbMarkingFile.Append(sLine + ControlChars.CrLf)
                    End If
                End While
                srFile.Close()

                ' Each byte becomes two uppercase hex digits, so "A" CRLF turns into "410D0A" and
                ' the payload is twice the byte count.
                Dim bytUTF8 As Byte() = System.Text.Encoding.UTF8.GetBytes(sbMarkingFile.ToString)
                sbMarkingFile = New System.Text.StringBuilder
                Dim j As Integer
                For j = 0 To bytUTF8.GetUpperBound(0)
                    sbMarkingFile.AppendFormat("{0:X2}", bytUTF8(j))
                Next

                ' The comparison includes the extension and is case-sensitive. After a rename, the
                ' remaining items are compared with the new name.
                For j = 0 To chklbCCUMarkingFile.Items.Count - 1
                    If sMarkingFile & ".renrenia" = chklbCCUMarkingFile.Items(j).ToString Then
                        sMarkingFile = InputBox(Globalizer.GetString("MarkingFile"), sMarkingFile & " : " & Globalizer.GetString("FileAlreadyExistsEnterNewName"))
                        ' The jump goes to the end of the loop body, skipping both the send and
                        ' the progress step for this file.
                        If sMarkingFile.Trim = String.Empty Then GoTo Suivant
                    End If
                Next
                ' The name is quoted so that spaces survive, and the hex text follows the H marker
                ' on the same command line.
                m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("PF " & Chr(34) & sMarkingFile & ".renrenia" & Chr(34) & " H EFBBBF" & sbMarkingFile.ToString, "", False)
                ' Any reply beginning "PF 1", in any letter case, counts as accepted and adds the
                ' name to the controller list. Otherwise the list is left unchanged.
                If m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000).ToUpper.StartsWith("PF 1") Then
                    chklbCCUMarkingFile.Items.Add(sMarkingFile & ".renrenia", False)
                End If
                pbMarkingFile.Increment(1)
                pbMarkingFile.Refresh()
Suivant:
            Next
        Else
            MsgBox(Globalizer.GetString("SelectPCMarkingFileDownload"), MsgBoxStyle.Exclamation, btnDownloadMarkingFile.Text)
        End If
        pbMarkingFile.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies each checked controller marking file to the PC folder. "GF" is sent with R, and the
    ''' full answer text minus its first character is written as UTF-8. The file is named after the
    ''' controller name without extension, and the user is asked for another name while that file
    ''' already exists.
    ''' </summary>
    Private Sub btnUploadMarkingFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUploadMarkingFile.Click
        Me.Enabled = False
        pbMarkingFile.Value = 0
        pbMarkingFile.Refresh()

        Dim sMarkingFile As String = "", sMarkingFileNumber As String = ""
        If chklbCCUMarkingFile.CheckedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            pbMarkingFile.Maximum = chklbCCUMarkingFile.CheckedItems.Count
            For i As Integer = 0 To chklbCCUMarkingFile.CheckedItems.Count - 1
                ' The PC name is the controller name without extension, e.g. "12.renrenia" gives
                ' "12".
                sMarkingFileNumber = IO.Path.GetFileNameWithoutExtension(chklbCCUMarkingFile.CheckedItems(i).ToString)
                m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("GF " & Chr(34) & chklbCCUMarkingFile.CheckedItems(i).ToString & Chr(34) & " R", "", False)
                m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                ' The content comes from UC5GTotalAnswer, not from the return value of the read
                ' just before.
                sMarkingFile = m_Uc.m_CommunicationPort.UC5GTotalAnswer
                sMarkingFile = sMarkingFile.Remove(0, 1) 'Delete CR
                If IO.File.Exists(txtMarkingFileFolder.Text & "\" & sMarkingFileNumber & ".renrenia") Then
                    ' The prompt repeats until the name is free in the folder. A blank answer
                    ' skips this file, so nothing is written and the progress bar does not move.
                    Do
                        sMarkingFileNumber = InputBox(Globalizer.GetString("MarkingFile"), sMarkingFileNumber & " : " & Globalizer.GetString("FileAlreadyExistsEnterNewName"))
                        If sMarkingFileNumber.Trim = String.Empty Then Continue For
                    Loop Until Not IO.File.Exists(txtMarkingFileFolder.Text & "\" & sMarkingFileNumber & ".renrenia")
                End If
                Dim srMarkingFile As New IO.StreamWriter(txtMarkingFileFolder.Text & "\" & sMarkingFileNumber & ".renrenia", False, System.Text.Encoding.UTF8)
                ' WriteLine adds a line end after the received text, and the writer's UTF-8
                ' encoding applies to the whole file.
                srMarkingFile.WriteLine(sMarkingFile)
                srMarkingFile.Close()
                pbMarkingFile.Increment(1)
                pbMarkingFile.Refresh()
                ' The PC list is rebuilt after each file so the new file shows up at once.
                RefreshPCMarkingFiles()
            Next
        Else
            MsgBox(Globalizer.GetString("SelectCCUMarkingFileUpload"), MsgBoxStyle.Exclamation, btnUploadMarkingFile.Text)
        End If
        pbMarkingFile.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes the checked marking files from the controller, but only after the controlled-mode
    ''' check passes and the user answers Yes.
    ''' </summary>
    Private Sub btnDeleteCCUMarkingFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCCUMarkingFile.Click
        If CheckControlledMode() = False Then Exit Sub

        Me.Enabled = False
        pbMarkingFile.Value = 0
        pbMarkingFile.Refresh()
        If chklbCCUMarkingFile.CheckedItems.Count > 0 Then
            If MsgBox(Globalizer.GetString("DeleteCCUMarkingFile"), MsgBoxStyle.YesNo, btnDeleteCCUMarkingFile.Text) = MsgBoxResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                pbMarkingFile.Maximum = chklbCCUMarkingFile.CheckedItems.Count
                For i As Integer = 0 To chklbCCUMarkingFile.CheckedItems.Count - 1
                    ' Index 0 is used on every pass because removing an entry from Items also
                    ' drops it from CheckedItems. The For bound was fixed at the starting count,
                    ' so each checked item is handled once.
                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("RM " & Chr(34) & chklbCCUMarkingFile.CheckedItems(0).ToString & Chr(34), "", False)
                    m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                    ' The entry leaves the list after the read, whatever the reply says.
                    chklbCCUMarkingFile.Items.Remove(chklbCCUMarkingFile.CheckedItems(0))
                    pbMarkingFile.Increment(1)
                    pbMarkingFile.Refresh()
                Next
            End If
        Else
            MsgBox(Globalizer.GetString("SelectCCUMarkingFileDelete"), MsgBoxStyle.Exclamation, btnDeleteCCUMarkingFile.Text)
        End If
        pbMarkingFile.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

#End Region

#Region "Logos"

    Private Sub btnBrowseLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseLogo.Click
        If txtLogoFolder.Text <> "" Then fbdLogo.SelectedPath = txtLogoFolder.Text
        If fbdLogo.ShowDialog(Me) = DialogResult.OK Then
            txtLogoFolder.Text = fbdLogo.SelectedPath
            RefreshPCLogos()
        End If
    End Sub

    ''' <summary>
    ''' Follows the marking file refresh, but lists .lo3 or .LO3 files with image index 1.
    ''' </summary>
    Private Sub RefreshPCLogos()
        PCLogos = IO.Directory.GetFiles(txtLogoFolder.Text)
        lstvPCLogo.Items.Clear()
        For i As Integer = 0 To PCLogos.GetUpperBound(0)
            If PCLogos(i).EndsWith(".lo3") OrElse PCLogos(i).EndsWith(".LO3") Then
                Dim item As New System.Windows.Forms.ListViewItem(IO.Path.GetFileNameWithoutExtension(PCLogos(i)), 1)
                lstvPCLogo.Items.Add(item)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws a preview of the first selected PC logo into a new bitmap the size of the picture box.
    ''' If CLO3 cannot load the file, the bitmap stays blank and is shown anyway.
    ''' </summary>
    Private Sub lstvPCLogo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvPCLogo.SelectedIndexChanged
        If lstvPCLogo.SelectedItems.Count > 0 Then
            Dim bpImage As New Bitmap(pctPCLogo.Width, pctPCLogo.Height)
            Me.Cursor = Cursors.WaitCursor
            Dim oLogo3 As New CLO3()
            If oLogo3.Load(txtLogoFolder.Text & "\" & lstvPCLogo.SelectedItems(0).Text & ".lo3") = True Then
                oLogo3.GetPreview(bpImage, pctPCLogo.Width - 60)
            End If
            ' The old image is disposed only after the picture box holds the new one, so it is
            ' never painted after disposal.
            Dim oldImage As Image = pctPCLogo.Image
            pctPCLogo.Image = bpImage
            If oldImage IsNot Nothing Then oldImage.Dispose()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub lstvPCLogo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvPCLogo.DoubleClick
        btnDownloadLogo.PerformClick()
    End Sub

    ''' <summary>
    ''' Previews a controller logo from the local copy under DataPath "Logos\LO3\" made by the logo
    ''' download handler; the controller's own file is not read. A missing copy clears the preview,
    ''' and a copy that fails to load leaves the previous image in place.
    ''' </summary>
    Private Sub chklbCCULogo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklbCCULogo.SelectedIndexChanged
        If chklbCCULogo.SelectedItems.Count > 0 Then
            Dim sLogoPath As String = m_ApplicationParameters.DataPath & "Logos\LO3\" & chklbCCULogo.SelectedItems(0).ToString
            If IO.File.Exists(sLogoPath) Then
                Dim oLogo3 As New CLO3()
                If oLogo3.Load(sLogoPath) = True Then
                    Me.Cursor = Cursors.WaitCursor
                    Dim bpImage As New Bitmap(pctCCULogo.Width, pctCCULogo.Height)
                    oLogo3.GetPreview(bpImage, pctCCULogo.Width - 60)
                    pctCCULogo.Image = bpImage
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                pctCCULogo.Image = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps items whose number is below 100 from being checked, so they never reach the upload or
    ''' delete loops that walk CheckedItems. The text before the first dot must parse as an integer.
    ''' For example, "42.lo3" gives 42 and stays unchecked, while "150.lo3" can be checked.
    ''' </summary>
    Private Sub chklbCCULogo_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chklbCCULogo.ItemCheck
        If e.CurrentValue = CheckState.Unchecked Then
            Dim sNb As String = chklbCCULogo.GetItemText(chklbCCULogo.Items(e.Index))
            If CInt(sNb.Substring(0, sNb.IndexOf("."))) < 100 Then
                e.NewValue = CheckState.Unchecked
                Exit Sub
            End If
        End If
    End Sub


    ''' <summary>
    ''' Sends each selected PC logo of up to 199,999 bytes to the controller, under a number chosen
    ''' in frmLogoFontNumber. The content goes as uppercase hex after " H ". On a "PF 1" reply the
    ''' logo is added to the controller list, copied into the local data folder and appended to the
    ''' machine's logo arrays.
    ''' </summary>
    Private Sub btnDownloadLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownloadLogo.Click
        Me.Enabled = False
        pbLogo.Value = 0
        pbLogo.Refresh()

        Dim sLogoNumber As String = "", fsLogo As IO.FileStream, sLogoPath As String = ""
        Dim i As Integer
        If lstvPCLogo.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            pbLogo.Maximum = lstvPCLogo.SelectedItems.Count
            For i = 0 To lstvPCLogo.SelectedItems.Count - 1
                sLogoNumber = lstvPCLogo.SelectedItems(i).Text
                sLogoPath = txtLogoFolder.Text & "\" & sLogoNumber & ".lo3"
                fsLogo = IO.File.Open(sLogoPath, IO.FileMode.Open, IO.FileAccess.Read)
                Dim iLogoFileSize As Integer = CInt(fsLogo.Length)
                ' A file of 200000 bytes or more is refused with a message and skipped. The check
                ' runs before reading, so oversized files are never loaded.
                If iLogoFileSize >= 200000 Then ' Let's verify the file size (05.06.2011: new power board: limit set to 200K !)
                    MsgBox(Globalizer.GetString("FileSizeTooBig"), MsgBoxStyle.Exclamation, sLogoNumber & ".lo3")
                    fsLogo.Close()
                    GoTo Suivant
                End If
                Dim brLogo As New IO.BinaryReader(fsLogo)
                Dim bytesLogo As Byte() = brLogo.ReadBytes(iLogoFileSize)
                brLogo.Close()
                fsLogo.Close()
                Dim sbLogo As New System.Text.StringBuilder

                sbLogo = New System.Text.StringBuilder
                Dim j As Integer
                For j = 0 To bytesLogo.GetUpperBound(0)
                    sbLogo.AppendFormat("{0:X2}", bytesLogo(j))
                Next
' The jump back here comes when the chosen number already exists on the controller, and it shows
' the number dialog again. Cancel leaves this logo unsent and the progress bar unchanged.
REsaisie:
                Dim NumFrm As New frmLogoFontNumber
                NumFrm.Text = lstvPCLogo.SelectedItems(i).Text
                If NumFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The number becomes the controller file name, e.g. 105 gives "105.lo3".
                    sLogoNumber = NumFrm.Number & ".lo3"
                    For j = 0 To chklbCCULogo.Items.Count - 1
                        If sLogoNumber = chklbCCULogo.Items(j).ToString Then
                            MsgBox(Globalizer.GetString("LogoNumberAlreadyExistsCCU"), MsgBoxStyle.Critical, NumFrm.Number)
                            GoTo REsaisie
                        End If
                    Next
                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("PF " & Chr(34) & sLogoNumber & Chr(34) & " H " & sbLogo.ToString, "", False)
                    ' The read waits up to 30 s. Only a reply equal to "PF 1" after uppercasing
                    ' counts, unlike the marking file test on the start of the reply.
                    If m_Uc.m_CommunicationPort.ThreadReadUntilCR(30000).ToUpper = "PF 1" Then
                        chklbCCULogo.Items.Add(sLogoNumber, False)
                        ' The local copy overwrites any earlier copy with the same number, and it
                        ' is the file the controller logo preview reads.
                        IO.File.Copy(sLogoPath, m_ApplicationParameters.DataPath & "\Logos\LO3\" & sLogoNumber, True)

                        ' Number and Name are each grown by one, so the same new index pairs the
                        ' logo number with the name CLO3 reads from the PC file.
                        ReDim Preserve m_Uc.m_Machine.Logos.Number(m_Uc.m_Machine.Logos.Number.GetUpperBound(0) + 1)
                        m_Uc.m_Machine.Logos.Number(m_Uc.m_Machine.Logos.Number.GetUpperBound(0)) = NumFrm.Number
                        ReDim Preserve m_Uc.m_Machine.Logos.Name(m_Uc.m_Machine.Logos.Name.GetUpperBound(0) + 1)
                        m_Uc.m_Machine.Logos.Name(m_Uc.m_Machine.Logos.Name.GetUpperBound(0)) = CLO3.GetLogoName(sLogoPath)
                    End If
                    pbLogo.Increment(1)
                    pbLogo.Refresh()
                End If
Suivant:
            Next
        Else
            MsgBox(Globalizer.GetString("SelectPCLogoDownload"), MsgBoxStyle.Exclamation, btnDownloadLogo.Text)
        End If

        pbLogo.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies each checked controller logo to the PC. "GF" with H returns the content as hex in the
    ''' read's return value. The user picks a PC name not yet used in the folder, and the hex is
    ''' decoded into a new .lo3 file.
    ''' </summary>
    Private Sub btnUploadLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUploadLogo.Click
        Me.Enabled = False
        pbLogo.Value = 0
        pbLogo.Refresh()

        Dim sLogo As String = "", sLogoNumber As String = "", sPCLogoName As String = ""
        If chklbCCULogo.CheckedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            pbLogo.Maximum = chklbCCULogo.CheckedItems.Count
            For i As Integer = 0 To chklbCCULogo.CheckedItems.Count - 1
                sLogoNumber = chklbCCULogo.CheckedItems(i).ToString
                m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("GF " & Chr(34) & sLogoNumber & Chr(34) & " H", "", False)
                sLogo = m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                Do
                    ' The suggested name is the controller name without extension, e.g. "105.lo3"
                    ' offers "105". A blank answer skips this logo without writing anything.
                    sPCLogoName = InputBox(sLogoNumber, Globalizer.GetString("EnterLogoFilenamePC"), IO.Path.GetFileNameWithoutExtension(sLogoNumber))
                    If sPCLogoName.Trim = String.Empty Then Continue For
                Loop Until Not IO.File.Exists(txtLogoFolder.Text & "\" & sPCLogoName & ".lo3")
                Dim iLogoHexLength As Integer = sLogo.Length
                Dim fsLogoFile As New IO.FileStream(txtLogoFolder.Text & "\" & sPCLogoName & ".lo3", IO.FileMode.Create)
                Dim bwLogoFile As New IO.BinaryWriter(fsLogoFile)
                ' Each pair of hex characters becomes one byte, so "0A1F" writes 0x0A then 0x1F. A
                ' trailing odd character is ignored, and a non-hex pair drops the partial file.
                Try
                    For j As Integer = 0 To iLogoHexLength - 2 Step 2
                        bwLogoFile.Write(System.Convert.ToByte(sLogo.Substring(j, 2), 16))
                    Next
                Catch ex As Exception
                    bwLogoFile.Close()
                    fsLogoFile.Close()
                    IO.File.Delete(txtLogoFolder.Text & "\" & sPCLogoName & ".lo3")
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, sLogoNumber)
                Finally
                    bwLogoFile.Close()
                    fsLogoFile.Close()
                End Try
                pbLogo.Increment(1)
                pbLogo.Refresh()
                RefreshPCLogos()
            Next
        Else
            MsgBox(Globalizer.GetString("SelectCCULogoUpload"), MsgBoxStyle.Exclamation, btnUploadLogo.Text)
        End If

        pbLogo.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes the checked logos from the controller after the controlled-mode check and a Yes
    ''' answer, always taking CheckedItems(0) as the marking file delete does.
    ''' </summary>
    Private Sub btnDeleteLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteLogo.Click
        If CheckControlledMode() = False Then Exit Sub

        Me.Enabled = False
        pbLogo.Value = 0
        pbLogo.Refresh()

        If chklbCCULogo.CheckedItems.Count > 0 Then
            If MsgBox(Globalizer.GetString("DeleteCCULogo"), MsgBoxStyle.YesNo, btnDeleteLogo.Text) = MsgBoxResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                pbLogo.Maximum = chklbCCULogo.CheckedItems.Count
                For i As Integer = 0 To chklbCCULogo.CheckedItems.Count - 1
                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("RM " & Chr(34) & chklbCCULogo.CheckedItems(0).ToString & Chr(34), "", False)
                    m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                    chklbCCULogo.Items.Remove(chklbCCULogo.CheckedItems(0))
                    pbLogo.Increment(1)
                    pbLogo.Refresh()
                Next
                ' The preview is cleared because the logo it shows may be one that was just
                ' deleted.
                pctCCULogo.Image = Nothing
            End If

        Else
            MsgBox(Globalizer.GetString("SelectCCULogoDelete"), MsgBoxStyle.Exclamation, btnDeleteLogo.Text)
        End If

        pbLogo.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

#End Region

#Region "Fonts"

    Private Sub btnBrowseFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseFont.Click
        If fbdFont.ShowDialog(Me) = DialogResult.OK Then
            txtFontFolder.Text = fbdFont.SelectedPath
            RefreshPCFonts()
        End If
    End Sub

    ''' <summary>
    ''' Follows the logo refresh, but lists .po3 or .PO3 files with image index 2.
    ''' </summary>
    Private Sub RefreshPCFonts()
        PCFonts = IO.Directory.GetFiles(txtFontFolder.Text)
        lstvPCFont.Items.Clear()
        For i As Integer = 0 To PCFonts.GetUpperBound(0)
            If PCFonts(i).EndsWith(".po3") OrElse PCFonts(i).EndsWith(".PO3") Then
                Dim item As New System.Windows.Forms.ListViewItem(IO.Path.GetFileNameWithoutExtension(PCFonts(i)), 2)
                lstvPCFont.Items.Add(item)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the font viewer only for a single selection, and only if the file still exists. The
    ''' control is disabled while the modal viewer is open.
    ''' </summary>
    Private Sub lstvPCFont_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvPCFont.DoubleClick
        If lstvPCFont.SelectedItems.Count = 1 Then
            Me.Enabled = False
            If IO.File.Exists(txtFontFolder.Text & "\" & lstvPCFont.SelectedItems(0).Text & ".po3") Then
                Dim PO3 As New frmPO3Viewer(txtFontFolder.Text & "\" & lstvPCFont.SelectedItems(0).Text & ".po3")
                PO3.ShowDialog(Me)
            End If
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A controller font is shown through the local copy under DataPath "Fonts\PO3\" made by the
    ''' font download handler. Without that copy, nothing opens.
    ''' </summary>
    Private Sub chklbCCUFont_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklbCCUFont.DoubleClick
        If chklbCCUFont.SelectedItems.Count = 1 Then
            Me.Enabled = False
            If IO.File.Exists(m_ApplicationParameters.DataPath & "Fonts\PO3\" & chklbCCUFont.SelectedItems(0).ToString) Then
                Dim PO3 As New frmPO3Viewer(m_ApplicationParameters.DataPath & "Fonts\PO3\" & chklbCCUFont.SelectedItems(0).ToString)
                PO3.ShowDialog(Me)
            End If
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same below-100 rule as the logo list. For example, "7.po3" cannot be checked,
    ''' while "120.po3" can.
    ''' </summary>
    Private Sub chklbCCUFont_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chklbCCUFont.ItemCheck
        If e.CurrentValue = CheckState.Unchecked Then
            Dim sNb As String = chklbCCUFont.GetItemText(chklbCCUFont.Items(e.Index))
            If CInt(sNb.Substring(0, sNb.IndexOf("."))) < 100 Then
                e.NewValue = CheckState.Unchecked
                Exit Sub
            End If
        End If
    End Sub


    ''' <summary>
    ''' Follows the logo download flow with the same 200000-byte limit, hex payload and number
    ''' dialog, but waits only one second for the reply. The machine's font name is set to the
    ''' number itself, since no name is read from the font file.
    ''' </summary>
    Private Sub btnDownloadFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownloadFont.Click
        Me.Enabled = False
        pbFont.Value = 0
        pbFont.Refresh()

        Dim sFontNumber As String = "", fsFont As IO.FileStream, sFontPath As String = ""
        Dim i As Integer
        If lstvPCFont.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            pbFont.Maximum = lstvPCFont.SelectedItems.Count
            For i = 0 To lstvPCFont.SelectedItems.Count - 1
                sFontNumber = lstvPCFont.SelectedItems(i).Text
                sFontPath = txtFontFolder.Text & "\" & sFontNumber & ".po3"
                fsFont = IO.File.Open(sFontPath, IO.FileMode.Open, IO.FileAccess.Read)
                If fsFont.Length >= 200000 Then ' Let's verify the file size (05.06.2011: new power board: limit set to 200K !)
                    MsgBox(Globalizer.GetString("FileSizeTooBig"), MsgBoxStyle.Exclamation, sFontNumber & ".po3")
                    fsFont.Close()
                    GoTo Suivant
                End If
                Dim iFontFileSize As Integer = CInt(fsFont.Length)
                Dim brFont As New IO.BinaryReader(fsFont)
                Dim bytesFont As Byte() = brFont.ReadBytes(iFontFileSize)
                brFont.Close()
                fsFont.Close()
                Dim sbFont As New System.Text.StringBuilder

                sbFont = New System.Text.StringBuilder
                Dim j As Integer
                For j = 0 To bytesFont.GetUpperBound(0)
                    sbFont.AppendFormat("{0:X2}", bytesFont(j))
                Next
REsaisie:
                Dim NumFrm As New frmLogoFontNumber
                NumFrm.Text = lstvPCFont.SelectedItems(i).Text
                If NumFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    sFontNumber = NumFrm.Number & ".po3"
                    For j = 0 To chklbCCUFont.Items.Count - 1
                        If sFontNumber = chklbCCUFont.Items(j).ToString Then
                            MsgBox(Globalizer.GetString("FontNumberAlreadyExistsCCU"), MsgBoxStyle.Critical, NumFrm.Number)
                            GoTo REsaisie
                        End If
                    Next
                    ' The whole font travels as one hex line after " H ", two characters per byte,
                    ' so a 1000-byte font sends 2000 characters.
                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("PF " & Chr(34) & sFontNumber & Chr(34) & " H " & sbFont.ToString, "", False)
                    If m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000).ToUpper = "PF 1" Then
                        chklbCCUFont.Items.Add(sFontNumber, False)
                        IO.File.Copy(sFontPath, m_ApplicationParameters.DataPath & "\Fonts\PO3\" & sFontNumber, True)

                        ReDim Preserve m_Uc.m_Machine.Fonts.Number(m_Uc.m_Machine.Fonts.Number.GetUpperBound(0) + 1)
                        m_Uc.m_Machine.Fonts.Number(m_Uc.m_Machine.Fonts.Number.GetUpperBound(0)) = NumFrm.Number
                        ReDim Preserve m_Uc.m_Machine.Fonts.Name(m_Uc.m_Machine.Fonts.Name.GetUpperBound(0) + 1)
                        ' Name receives the number, so Fonts.Number and Fonts.Name hold the same
                        ' value at the new index.
                        m_Uc.m_Machine.Fonts.Name(m_Uc.m_Machine.Fonts.Name.GetUpperBound(0)) = NumFrm.Number
                    End If
                    pbFont.Increment(1)
                    pbFont.Refresh()
                End If
Suivant:
            Next
        Else
            MsgBox(Globalizer.GetString("SelectPCFontDownload"), MsgBoxStyle.Exclamation, btnDownloadFont.Text)
        End If

        pbFont.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Mirrors the logo upload: "GF" with H, a prompt for a free PC name, and hex decoding into a
    ''' new .po3 file that is deleted again if the decoding fails.
    ''' </summary>
    Private Sub btnUploadFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUploadFont.Click
        Me.Enabled = False
        pbFont.Value = 0
        pbFont.Refresh()

        Dim sFont As String = "", sFontNumber As String = "", sPCFontName As String = ""
        If chklbCCUFont.CheckedItems.Count > 0 Then
            pbFont.Maximum = chklbCCUFont.CheckedItems.Count
            Me.Cursor = Cursors.WaitCursor
            For i As Integer = 0 To chklbCCUFont.CheckedItems.Count - 1
                sFontNumber = chklbCCUFont.CheckedItems(i).ToString
                m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("GF " & Chr(34) & sFontNumber & Chr(34) & " H", "", False)
                sFont = m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                Do
                    sPCFontName = InputBox(sFontNumber, Globalizer.GetString("EnterFontFilenamePC"), IO.Path.GetFileNameWithoutExtension(sFontNumber))
                    If sPCFontName.Trim = String.Empty Then Continue For
                Loop Until Not IO.File.Exists(txtFontFolder.Text & "\" & sPCFontName & ".po3")
                Dim iFontHexLength As Integer = sFont.Length
                Dim fsFontFile As New IO.FileStream(txtFontFolder.Text & "\" & sPCFontName & ".po3", IO.FileMode.Create)
                Dim bwFontFile As New IO.BinaryWriter(fsFontFile)
                Try
                    ' Convert.ToByte with base 16 throws on any pair that is not hex, and the
                    ' Catch then removes the partly written font.
                    For j As Integer = 0 To iFontHexLength - 2 Step 2
                        bwFontFile.Write(System.Convert.ToByte(sFont.Substring(j, 2), 16))
                    Next
                Catch ex As Exception
                    bwFontFile.Close()
                    fsFontFile.Close()
                    IO.File.Delete(txtFontFolder.Text & "\" & sPCFontName & ".po3")
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, sFontNumber)
                Finally
                    bwFontFile.Close()
                    fsFontFile.Close()
                End Try
                pbFont.Increment(1)
                pbFont.Refresh()
                RefreshPCFonts()
            Next
        Else
            MsgBox(Globalizer.GetString("SelectCCUFontUpload"), MsgBoxStyle.Exclamation, btnUploadFont.Text)
        End If

        pbFont.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes the checked fonts from the controller after the controlled-mode check and a Yes
    ''' answer, removing CheckedItems(0) on each pass.
    ''' </summary>
    Private Sub btnDeleteFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteFont.Click
        If CheckControlledMode() = False Then Exit Sub

        Me.Enabled = False
        pbFont.Value = 0
        pbFont.Refresh()

        If chklbCCUFont.CheckedItems.Count > 0 Then
            If MsgBox(Globalizer.GetString("DeleteCCUFont"), MsgBoxStyle.YesNo, btnDeleteFont.Text) = MsgBoxResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                pbFont.Maximum = chklbCCUFont.CheckedItems.Count
                For i As Integer = 0 To chklbCCUFont.CheckedItems.Count - 1
                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("RM " & Chr(34) & chklbCCUFont.CheckedItems(0).ToString & Chr(34), "", False)
                    m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                    chklbCCUFont.Items.Remove(chklbCCUFont.CheckedItems(0))
                    pbFont.Increment(1)
                    pbFont.Refresh()
                Next
            End If
        Else
            ' The caption reuses the marking file delete button text, which SetInterfaceLangage
            ' sets to the same localized string as this tab's delete button.
            MsgBox(Globalizer.GetString("SelectCCUFontDelete"), MsgBoxStyle.Exclamation, btnDeleteCCUMarkingFile.Text)
        End If

        pbFont.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

#End Region

#Region "CSV"

    Private Sub btnBrowseCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowseCSV.Click
        If txtCSVFolder.Text <> "" Then fbdCSV.SelectedPath = txtCSVFolder.Text
        If fbdCSV.ShowDialog(Me) = DialogResult.OK Then
            txtCSVFolder.Text = fbdCSV.SelectedPath
            RefreshPCCSV()
        End If
    End Sub

    ''' <summary>
    ''' Follows the other refreshes, but lists .csv or .CSV files with image index 3.
    ''' </summary>
    Private Sub RefreshPCCSV()
        PCCSV = IO.Directory.GetFiles(txtCSVFolder.Text)
        lstvPCCSV.Items.Clear()
        For i As Integer = 0 To PCCSV.GetUpperBound(0)
            If PCCSV(i).EndsWith(".csv") OrElse PCCSV(i).EndsWith(".CSV") Then
                Dim item As New System.Windows.Forms.ListViewItem(IO.Path.GetFileNameWithoutExtension(PCCSV(i)), 3)
                lstvPCCSV.Items.Add(item)
            End If
        Next
    End Sub

    Private Sub lstvPCCSV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvPCCSV.DoubleClick
        btnDownloadCSV.PerformClick()
    End Sub


    ''' <summary>
    ''' Sends the selected PC CSV files as plain text after " R " rather than as hex. Lines are read
    ''' with StreamReader's default encoding detection and rejoined with CRLF, so the whole file
    ''' goes in one command. A name clash prompts for a new name, and a blank answer skips the file.
    ''' </summary>
    Private Sub btnDownloadCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownloadCSV.Click
        Me.Enabled = False
        pbCSV.Value = 0
        pbCSV.Refresh()

        Dim sCSVNumber As String = "", srFile As IO.StreamReader
        If lstvPCCSV.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            pbCSV.Maximum = lstvPCCSV.SelectedItems.Count
            For i As Integer = 0 To lstvPCCSV.SelectedItems.Count - 1
                sCSVNumber = lstvPCCSV.SelectedItems(i).Text
                'On va lire le fichier
                srFile = New IO.StreamReader(txtCSVFolder.Text & "\" & sCSVNumber & ".csv")

                Dim sCSV As String = ""
                Dim sbCSV As New System.Text.StringBuilder
                While (srFile.Peek() >= 0)
                    sCSV &= srFile.ReadLine() + ControlChars.CrLf
                End While
                srFile.Close()

                ' The clash test compares against the listed names, which have already lost the
                ' five-character prefix removed during listing.
                For j As Integer = 0 To chklbCCUCSV.Items.Count - 1
                    If sCSVNumber & ".csv" = chklbCCUCSV.Items(j).ToString Then
                        sCSVNumber = InputBox("CSV", sCSVNumber & " : " & "CSV already exists, enter a new name")
                        If sCSVNumber.Trim = String.Empty Then GoTo Suivant
                    End If
                Next
                m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("PF " & Chr(34) & sCSVNumber & ".csv" & Chr(34) & " R " & sCSV, "", False)
                ' Only a reply equal to "PF 1" after uppercasing adds the name to the controller
                ' list.
                If m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000).ToUpper = "PF 1" Then
                    chklbCCUCSV.Items.Add(sCSVNumber & ".csv", False)
                End If

                pbCSV.Increment(1)
                pbCSV.Refresh()
Suivant:
            Next
        Else
            MsgBox("Select any PC CSV to download", MsgBoxStyle.Exclamation, btnDownloadCSV.Text)
        End If
        pbCSV.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Copies the checked CSV files from the controller. "/csv/" is put in front of the listed
    ''' name, the text is taken from UC5GTotalAnswer without removing any leading character, and it
    ''' is written as UTF-8 under a name not yet used in the folder.
    ''' </summary>
    Private Sub btnUploadCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUploadCSV.Click
        Me.Enabled = False
        pbCSV.Value = 0
        pbCSV.Refresh()

        Dim sCSV As String = "", sCSVNumber As String = ""
        If chklbCCUCSV.CheckedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            pbCSV.Maximum = chklbCCUCSV.CheckedItems.Count
            For i As Integer = 0 To chklbCCUCSV.CheckedItems.Count - 1
                sCSVNumber = IO.Path.GetFileNameWithoutExtension(chklbCCUCSV.CheckedItems(i).ToString)
                m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("GF " & Chr(34) & "/csv/" & chklbCCUCSV.CheckedItems(i).ToString & Chr(34) & " R", "", False)
                m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                sCSV = m_Uc.m_CommunicationPort.UC5GTotalAnswer
                If IO.File.Exists(txtCSVFolder.Text & "\" & sCSVNumber & ".csv") Then
                    Do
                        sCSVNumber = InputBox("CSV", sCSVNumber & " : " & "CSV already exists, enter a new name")
                        If sCSVNumber.Trim = String.Empty Then Continue For
                    Loop Until Not IO.File.Exists(txtCSVFolder.Text & "\" & sCSVNumber & ".csv")
                End If
                Dim srCSVFile As New IO.StreamWriter(txtCSVFolder.Text & "\" & sCSVNumber & ".csv", False, System.Text.Encoding.UTF8)
                srCSVFile.WriteLine(sCSV)
                srCSVFile.Close()
                pbCSV.Increment(1)
                pbCSV.Refresh()
                RefreshPCCSV()
            Next
        Else
            MsgBox("Select any CCU CSV to upload", MsgBoxStyle.Exclamation, btnUploadCSV.Text)
        End If
        pbCSV.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Deletes the checked CSV files on the controller by their "/csv/" path, after the
    ''' controlled-mode check and a Yes answer.
    ''' </summary>
    Private Sub btnDeleteCCUCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteCCUCSV.Click
        If CheckControlledMode() = False Then Exit Sub

        Me.Enabled = False
        pbCSV.Value = 0
        pbCSV.Refresh()
        If chklbCCUCSV.CheckedItems.Count > 0 Then
            If MsgBox("Delete CCU CSV?", MsgBoxStyle.YesNo, btnDeleteCCUCSV.Text) = MsgBoxResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                pbCSV.Maximum = chklbCCUCSV.CheckedItems.Count
                For i As Integer = 0 To chklbCCUCSV.CheckedItems.Count - 1
                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("RM " & Chr(34) & "/csv/" & chklbCCUCSV.CheckedItems(0).ToString & Chr(34), "", False)
                    m_Uc.m_CommunicationPort.ThreadReadUntilCR(1000)
                    chklbCCUCSV.Items.Remove(chklbCCUCSV.CheckedItems(0))
                    pbCSV.Increment(1)
                    pbCSV.Refresh()
                Next
            End If
        Else
            MsgBox("Select any CCU CSV to delete", MsgBoxStyle.Exclamation, btnDeleteCCUCSV.Text)
        End If
        pbCSV.Value = 0
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

#End Region

#Region "Select"

    ''' <summary>
    ''' Checks every item in the controller list of the current tab, which is matched by its Name.
    ''' On the logo and font tabs, only items whose number is above 100 are checked. For example,
    ''' "100.lo3" is left unchecked here, although ItemCheck lets the user check it by hand.
    ''' </summary>
    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Dim sSel As String = tcFile.SelectedTab.Name
        If sSel = tabMarkingFiles.Name Then   'Marking files
            If chklbCCUMarkingFile.Items.Count > 0 Then
                For i As Integer = 0 To chklbCCUMarkingFile.Items.Count - 1
                    chklbCCUMarkingFile.SetItemChecked(i, True)
                Next
                chklbCCUMarkingFile.Refresh()
                Exit Sub
            End If
        ElseIf sSel = tabLogos.Name Then   'Logos
            If chklbCCULogo.Items.Count > 0 Then
                For i As Integer = 0 To chklbCCULogo.Items.Count - 1
                    If CInt(chklbCCULogo.Items(i).ToString.Substring(0, chklbCCULogo.Items(i).ToString.IndexOf("."))) > 100 Then
                        chklbCCULogo.SetItemChecked(i, True)
                    End If
                Next
                chklbCCUMarkingFile.Refresh()
                Exit Sub
            End If
        ElseIf sSel = tabFonts.Name Then   'Fonts
            If chklbCCUFont.Items.Count > 0 Then
                For i As Integer = 0 To chklbCCUFont.Items.Count - 1
                    If CInt(chklbCCUFont.Items(i).ToString.Substring(0, chklbCCUFont.Items(i).ToString.IndexOf("."))) > 100 Then
                        chklbCCUFont.SetItemChecked(i, True)
                    End If
                Next
                chklbCCUFont.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unchecks the items of the current tab. On the logo and font tabs, only numbers above 100 are
    ''' touched, since items below 100 can never be checked.
    ''' </summary>
    Private Sub mnuUnselectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUnselectAll.Click
        Dim sSel As String = tcFile.SelectedTab.Name
        If sSel = tabMarkingFiles.Name Then   'Marking files
            If chklbCCUMarkingFile.Items.Count > 0 Then
                For i As Integer = 0 To chklbCCUMarkingFile.Items.Count - 1
                    chklbCCUMarkingFile.SetItemChecked(i, False)
                Next
                chklbCCUMarkingFile.Refresh()
                Exit Sub
            End If
        ElseIf sSel = tabLogos.Name Then   'Logos
            If chklbCCULogo.Items.Count > 0 Then
                For i As Integer = 0 To chklbCCULogo.Items.Count - 1
                    If CInt(chklbCCULogo.Items(i).ToString.Substring(0, chklbCCULogo.Items(i).ToString.IndexOf("."))) > 100 Then
                        chklbCCULogo.SetItemChecked(i, False)
                    End If
                Next
                chklbCCUMarkingFile.Refresh()
                Exit Sub
            End If
        ElseIf sSel = tabFonts.Name Then   'Fonts
            If chklbCCUFont.Items.Count > 0 Then
                For i As Integer = 0 To chklbCCUFont.Items.Count - 1
                    If CInt(chklbCCUFont.Items(i).ToString.Substring(0, chklbCCUFont.Items(i).ToString.IndexOf("."))) > 100 Then
                        chklbCCUFont.SetItemChecked(i, False)
                    End If
                Next
                chklbCCUFont.Refresh()
            End If
        End If
    End Sub

#End Region

#Region "Delete (UC8)"

    ''' <summary>
    ''' Returns False only for a UC8 machine whose "st" reply starts with "ST " and which
    ''' StatusIO.ControlledMode reports as not controlled. Any other reply, including none within
    ''' 500 ms, and any machine that is not UC8 lets the delete go ahead.
    ''' </summary>
    Private Function CheckControlledMode() As Boolean
        If m_Uc.m_Machine.bUC8 Then
            m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("st", "", False)
            Dim sStatusLine As String = m_Uc.m_CommunicationPort.ThreadReadUntilCR(500)
            If sStatusLine.StartsWith("ST ") AndAlso Not CommonStructure.StatusIO.ControlledMode(sStatusLine) Then
                MsgBox(Globalizer.GetString("CCUNotInControlledMode"), MsgBoxStyle.Exclamation, m_Uc.m_Machine.Name)
                Return False    'Not in controlled mode
            Else
                Return True     'In controlled mode
            End If
        Else
            Return True
        End If
    End Function

#End Region

End Class
