Imports System.IO
Imports CommonStructure

''' <summary>
''' File, marking, edit and view menu handlers and the file tab change, as 023's CCUControl has
''' them (CCUControl.FileMarkingEditMenus.vb and CCUControl.ToolsAndFileTabs.vb there).
''' </summary>
Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region " File menu "

    ' new marking file creation
    Private Sub mnuNew_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click

        ' Create new blocks, counters and variables tables
        Dim tbTempVariables As New DataTable
        Dim iVarIndex As Integer

        'ultimo formato letto
        If Not MarkingFileControl Is Nothing Then MarkingFileControl.SelectNextBlockControl()


        ' add a default value to the file name and file path
        m_UC.tbBlocks.Columns("FILEPATH").DefaultValue = ""
        ' The default name counts the files already open plus one, so with two files open the
        ' new one is called "File3".
        m_UC.tbBlocks.Columns("FILENAME").DefaultValue = "File" & Convert.ToString(colTbFilesBlocks.Count + 1)

        ' add these defaults also to the counter table
        ' reloading nome e percorso unificato tra blocchi e contatori
        'Attenzione i contatori veri e propri non hanno un nome, sono solo valori
        'id contatore attuali solo K0,ecc..(lunghezza e ind scritture)
        m_UC.tbCounters.Columns("KFILEPATH").DefaultValue = m_UC.tbBlocks.Columns("FILEPATH").DefaultValue
        ' Counters take the same default path and name as blocks, so both tables name the same
        ' file.
        m_UC.tbCounters.Columns("KFILENAME").DefaultValue = m_UC.tbBlocks.Columns("FILENAME").DefaultValue


        ' create the thw new file
        ' tbTempVariables is a copy of tbVariables
        tbTempVariables = m_UC.tbVariables.Clone

        ' Clone copies only the schema, so this table is always empty here and every new file
        ' gets the five variables FV0 to FV4 with empty values.
        If tbTempVariables.Rows.Count = 0 Then

            ' Each row gets the variable name in column 0 and an empty value in column 1, so
            ' the table needs at least two columns.
            Dim sValues(1) As String
            For iVarIndex = 0 To 4
                sValues(0) = "FV" & iVarIndex.ToString
                sValues(1) = ""
                tbTempVariables.Rows.Add(sValues)

            Next
        End If

        'fine init variabili

        ' add the default to the information table (strings, not modified)
        m_UC.tbFilesInformations.Columns("FilePath").DefaultValue = m_UC.tbBlocks.Columns("FILEPATH").DefaultValue
        m_UC.tbFilesInformations.Columns("FileName").DefaultValue = m_UC.tbBlocks.Columns("FILENAME").DefaultValue

        ' add the file to the list of files (the blocks table and the counters table)

        'nuove tabelle per salvare i dati del file aperto
        colTbFilesBlocks.Add(m_UC.tbBlocks.Clone)
        colTbFilesCounters.Add(m_UC.tbCounters.Clone)
        colTbFilesVariables.Add(tbTempVariables)
        ' The row comes from a cloned table, so it is detached and carries the defaults set
        ' above: FilePath "" and FileName "FileN". An empty FilePath later makes SaveFile show
        ' the dialog.
        colDtrFilesInformations.Add(m_UC.tbFilesInformations.Clone.NewRow)
        ' create the file marking control

        'setup del blocco file
        Call AddNewMarkingFile()


        ' general interface shortcuts

        Call MainShortcuts()

    End Sub

    ' opening different files

    Private Sub mnuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpen.Click

        ' sicurezza-- rilasciata se solo uno
        If m_ApplicationParameters.SpecName = "TELLERIX" AndAlso m_ApplicationParameters.AdminMode = False Then
            'controllo apertura unico file
            If DataTabControl.TabCount >= 2 Then Exit Sub
        End If

        Dim i As Integer


        Dim OpenedFileName As String
        Dim TmpDataRow As DataRow
        Dim UC4GConverter As UCTranslation.UC4G


        Dim tbTempBlocks As DataTable
        Dim tbTempCounters As DataTable
        Dim tbTempVariables As DataTable
        Dim sTempFileName As String
        Dim uc As String = ""

        Dim NbTotalFilesOpened As Integer




        ' ultimo formato letto
        If Not MarkingFileControl Is Nothing Then MarkingFileControl.SelectNextBlockControl()

        ' Open file Dialog to choose a renrenia file
        OpenFileDialog.DefaultExt = "renrenia"

        ' open file filter
        Select Case m_UC.m_Machine.CUGeneration
            ' The dialog starts on the first filter entry, so UC200 defaults to *.200
            ' and UC201 defaults to *.201.
            Case CUGeneration.UC200
                OpenFileDialog.Filter = "(*.200)|*.200|(*.201)|*.201|(*.renrenia)|*.renrenia"
            Case CUGeneration.UC201
                OpenFileDialog.Filter = "(*.201)|*.201|(*.200)|*.200|(*.renrenia)|*.renrenia"
            Case CUGeneration.UC4G
                If m_ApplicationParameters.SpecName = "BRARITIA YT731256" Then
                    OpenFileDialog.Filter = "(*.200)|*.200|(*.renrenia)|*.renrenia"
                Else
                    OpenFileDialog.Filter = "(*.renrenia)|*.renrenia"
                End If

        End Select


        ' Clearing the name stops the previous selection from being offered again.
        OpenFileDialog.FileName = Nothing

        ' set initial directory for specific applications
        Select Case m_ApplicationParameters.SpecName

            Case "ZODIAC", "ZODIAC ESPAGNE YT479710"

                OpenFileDialog.InitialDirectory = Me.strZodiacMarkingFilePath

            Case "BRAROVIA"

                OpenFileDialog.InitialDirectory = Me.m_ApplicationParameters.Brarovia.MarkingFilesFolder

            Case Else

                OpenFileDialog.InitialDirectory = m_ApplicationParameters.OpeningFolder

        End Select

        ' open file dialog
        If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            OpenedFileName = OpenFileDialog.FileName
            If m_ApplicationParameters.SpecName = "BRARITIA YT731256" Then
                ' For BRARITIA, controller files ending in .200 or .201 are first converted
                ' through UC4G. Any other extension is opened directly.
                If OpenedFileName.EndsWith(".200") OrElse OpenedFileName.EndsWith(".201") Then


                    tbTempBlocks = New DataTable
                    tbTempCounters = New DataTable
                    tbTempVariables = New DataTable

                    UC4GConverter = New UCTranslation.UC4G

                    TmpDataRow = m_UC.tbFilesInformations.Copy.NewRow


                    tbTempBlocks = m_UC.tbBlocks.Copy
                    tbTempCounters = m_UC.tbCounters.Copy
                    tbTempVariables = m_UC.tbVariables.Copy
                    If m_ApplicationParameters.SpecName = "BRARITIA YT731256" Then
                        UC4GConverter.Cn21xSp = True
                    End If
                    UC4GConverter.ConvertToDatabaseFormat(OpenedFileName, TmpDataRow, tbTempBlocks, tbTempCounters, tbTempVariables)


                    m_UC.m_Mode = CommonStructure.RENRENIAWritingMode.Compact

                    ' The converted copy gets the same base name in the same folder, so
                    ' "D:\jobs\A1.200" becomes "D:\jobs\A1.renrenia". Loading then continues from
                    ' that .renrenia file.
                    sTempFileName = Path.GetDirectoryName(OpenedFileName) & "\" & Path.GetFileNameWithoutExtension(OpenedFileName) & ".renrenia"
                    m_UC.ConvertToTextFileFormat(TmpDataRow, tbTempBlocks, tbTempCounters, tbTempVariables, sTempFileName, False, False, -1)

                    OpenedFileName = sTempFileName
                End If
            End If
            ' Test if CCU has already oppenned the file
            NbTotalFilesOpened = DataTabControl.TabCount - 1 'Nombre de fichiers ouverts 
            ' The loop starts at 1 because tab 0 is not a marking file. A file counts as
            ' already open only if a tab's ToolTipText matches the chosen path, with "\" and "/" alike,
            ' and then no second copy is loaded.
            For i = 1 To NbTotalFilesOpened
                If DataTabControl.TabPages(i).ToolTipText.Replace("/", "\") = OpenedFileName.Replace("/", "\") Then
                    ' select the existing tab page
                    DataTabControl.SelectedTab = DataTabControl.TabPages(i)
                    ' quit the function
                    Exit Sub
                End If
            Next

            ' set all collection of datatables to save new file opened
            colDtrFilesInformations.Add(m_UC.tbFilesInformations.Copy.NewRow)
            ' All four entries are appended before conversion so that Count - 1 points to the
            ' same new file in every collection.
            colTbFilesBlocks.Add(m_UC.tbBlocks.Copy)
            colTbFilesCounters.Add(m_UC.tbCounters.Copy)
            colTbFilesVariables.Add(m_UC.tbVariables.Copy)
            m_UC.ConvertToDatabaseFormat(OpenedFileName, colDtrFilesInformations(colDtrFilesInformations.Count - 1), colTbFilesBlocks(colTbFilesBlocks.Count - 1), colTbFilesCounters(colTbFilesCounters.Count - 1), colTbFilesVariables(colTbFilesVariables.Count - 1))

            ' AcceptChanges marks the rows just read from disk as unchanged, so loading alone
            ' does not count as a modification.
            colTbFilesBlocks(colTbFilesBlocks.Count - 1).AcceptChanges()
            colTbFilesCounters(colTbFilesCounters.Count - 1).AcceptChanges()


            colTbFilesVariables(colTbFilesVariables.Count - 1).AcceptChanges()

            ' setup new sets
            If Not m_ApplicationParameters.AdminMode Then colTbFilesBlocksSave.Add(colTbFilesBlocks(colTbFilesBlocks.Count - 1).Copy)
            ' For MELLARO, the first file tab is removed before the new file's tab is added.
            If m_ApplicationParameters.SpecName = "MELLARO" AndAlso DataTabControl.TabCount > 1 Then
                DataTabControl.TabPages.RemoveAt(1)
            End If

            ' case of specific application : create a new file marking control
            AddNewMarkingFile()

            ' raise the event for the file path changed
            RaiseEvent FilePathChange(OpenedFileName, True)

            ' Only the folder is stored here, and the name is kept in FileName. SaveFile joins
            ' the two when it builds the save path.
            colDtrFilesInformations(iSelectedFile)("FilePath") = Path.GetDirectoryName(OpenedFileName)

            If Not m_ApplicationParameters.AdminMode Then
                ' case of specific application : the database informations must be loaded after a file change
                If m_ApplicationParameters.SpecName = "MELLARO" Then m_UC.LoadMellaroDatabaseInformations(Path.GetFileNameWithoutExtension(OpenedFileName))

                ' case of specific application : read the serial number
                If m_ApplicationParameters.SpecName = "TELLERIX" Then
                    ' When the serial-number prompt returns False, the file that was just
                    ' opened is closed through the Close menu.
                    If Tellerix.SNAsking(m_ApplicationParameters.AdminPass) = False Then mnuClose.PerformClick()
                    If m_UC.m_Machine.Connected Then
                        Tellerix.bNewSN = True
                        ' The serial number is sent to the controller as VS 9 followed by the
                        ' quoted value, and the reply is read up to CR with a 2000.0 wait.
                        m_UC.m_CommunicationPort.WriteWithESCAPE_CR("VS 9 """ & Tellerix.SerialNumber & """", "", False)
                        uc = m_UC.m_CommunicationPort.ThreadReadUntilCR(2000.0)

                    End If
                End If
            End If

            ' general interface shortcuts
            Call MainShortcuts()

        End If

    End Sub

    ' save file as
    Private Sub mnuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click

        SaveFile(True)

    End Sub

    ' save file
    Private Sub mnuSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSave.Click

        SaveFile()

    End Sub

#End Region

#Region " Marking menu "

    Private Sub mnuStandardOne_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMarkOnce.Click

        ' -1 means no file tab is selected, so there is nothing to mark.
        If iSelectedFile = -1 Then Exit Sub


        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' standard marking one
        MarkingParameters.Total = 1 ' one marking
        MarkingParameters.Actual = 1


        StandardMarking(SimulationEnum.No, False)

    End Sub

    Private Sub mnuStandardN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMarkNTimes.Click

        If iSelectedFile = -1 Then Exit Sub

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' standard marking one
        ' get the number of marking

        Dim oResult As Object
        Dim strText, strTitle, strDefault As String

        strText = Globalizer.GetString("lblFillInValue")
        strTitle = Globalizer.GetString("NumberOfMarkings")
        strDefault = "1"

        oResult = InputBox(strText, strTitle, strDefault)
        ' An empty answer from InputBox, including Cancel, leaves without marking.
        If oResult = "" Then Exit Sub

        MarkingParameters.Total = CInt(oResult)
        MarkingParameters.Actual = 1

        StandardMarking(SimulationEnum.No, False)


    End Sub

    Private Sub mnuStandardInfinite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMarkInfinite.Click

        If iSelectedFile = -1 Then Exit Sub

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' standard marking one
        MarkingParameters.Total = -1 ' infinite marking
        MarkingParameters.Actual = 1

        StandardMarking(SimulationEnum.No, False)

    End Sub

    Private Sub mnuIndependentInfinite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIndependentMarkInfinite.Click

        If iSelectedFile = -1 Then Exit Sub


        ' Independent marking starts only after the slave-mode check passes.
        If CheckCCUIsInSlaveMode() = False Then Exit Sub

        ' send the command to the CCU
        m_UC.m_CUStatus.strCodeMessage = "AutonomousMode"
        ' set the autonomous mode active
        m_UC.m_Machine.AutonomousModeActive = True

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' update the current opened file
        iCurrentLoadedFile = Me.iSelectedFile

        ' enable the menu access
        MenuAccess()

        ' launch the file transfer
        Me.frmTransfer = New frmFileTransfer(Me)
        ' Show is modeless, so IndependentMarking starts while the transfer form is still
        ' open.
        Me.frmTransfer.Show()

        Me.CurrentMarkingFileControl.IndependentMarking(0)


    End Sub

    Private Sub mnuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuClose.Click

        ' save all the files
        If m_ApplicationParameters.SpecName = "SELDELIO YT439537" Then
            ' SELDELIO always passes True. Other applications pass True only when the current
            ' file has no unsaved changes.
            SaveBeforeClosing(True)
        Else
            SaveBeforeClosing(Not CurrentMarkingFileControl.FileStatus.bModified)
        End If
        ' The file index is the tab index minus one, so selecting tab 0 or having no file tab
        ' gives -1.
        iSelectedFile = DataTabControl.SelectedIndex - 1

        ' enable the menu access
        MenuAccess()
    End Sub

    Private Sub mnuIndependentCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuIndependentCancel.Click

        ' set the autonomous mode inactive
        m_UC.m_Machine.AutonomousModeActive = False

        ' make the error leave if there is one


        m_UC.ExitErrorMode()

        ' make the CCU go to the default face
        Call m_UC.AcquitDefault()

        ' make all information tab visible

        Me.ParametersConfigurationControl.Visible = True

        MsgBox(Globalizer.GetString("IndependentModeCancelled"), MsgBoxStyle.Exclamation, m_ApplicationParameters.SoftwareName)

        ' change the connection mode
        m_UC.m_Machine.Connected = True

        ' display the connexion status
        ConnectionStateDisplaying()


        ' enable the menu access
        MenuAccess()
    End Sub
#End Region

#Region " Edit menu "


    Private Sub mnuBlockActivation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBlockActivation.Click

        Me.CurrentMarkingFileControl.ChangeActivation()
        Call Me.FileModified()

        ' refresh the preview
        Call RefreshPreviewAfterModificationsOnBlock()

    End Sub

    Private Sub mnuInsertBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsertBlock.Click

        ' A block is inserted only while the file is below the machine's block limit.
        If Me.CurrentMarkingFileControl.NumberOfBlocks < m_UC.m_Machine.Block.MaxNumberOfBlocks Then
            Me.CurrentMarkingFileControl.InsertBlock()
            Call Me.FileModified()

            ' refresh the preview
            Call RefreshPreviewAfterModificationsOnBlock()
        End If

    End Sub

    Private Sub mnuInsertBlockBottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsertBlockBottom.Click

        Me.CurrentMarkingFileControl.InsertBlockOnBottom()
        Call Me.FileModified()

        ' refresh the preview
        Call RefreshPreviewAfterModificationsOnBlock()
    End Sub

    Private Sub mnuRepeatBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepeatBlock.Click

        Me.CurrentMarkingFileControl.RepeatBlock()
        Call Me.FileModified()

        ' refresh the preview
        Call RefreshPreviewAfterModificationsOnBlock()

    End Sub
    Private Sub mnuRepeatBlockTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepeatBlockTop.Click

        Me.CurrentMarkingFileControl.RepeatBlockOnTop()

        Call Me.FileModified()

        ' refresh the preview
        Call RefreshPreviewAfterModificationsOnBlock()

    End Sub

    Private Sub mnuDeleteBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteBlock.Click

        Dim BlockPosition As Integer
        ' Delete does nothing on a file with a single block, so every file keeps at least one
        ' block.
        If Me.CurrentMarkingFileControl.NumberOfBlocks > 1 Then

            ' In graphics mode the selected position comes from the graphics status, otherwise
            ' from the table status.
            BlockPosition = CType(IIf(Me.CurrentMarkingFileControl.GraphicsMode, Me.CurrentMarkingFileControl.FileGraphics.FileStatus.iBlockPosition, Me.CurrentMarkingFileControl.FileStatus.iBlockPosition), Integer)
            ' A negative position means no block is selected.
            If BlockPosition < 0 Then Exit Sub

            ' The title shows the 1-based number, so position 0 appears as "#1".
            If MsgBox(Globalizer.GetString("DeleteBlock"), MsgBoxStyle.YesNo, "#" & BlockPosition + 1) = MsgBoxResult.Yes Then

                Me.CurrentMarkingFileControl.DeleteBlock()
                Call Me.FileModified()

                ' refresh the preview
                Call RefreshPreviewAfterModificationsOnBlock()
            End If
        End If
    End Sub

    Private Sub mnuAddBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAddBlock.Click

        If Me.CurrentMarkingFileControl.NumberOfBlocks < m_UC.m_Machine.Block.MaxNumberOfBlocks Then
            Me.CurrentMarkingFileControl.AddBlock("", "", "")
            Call Me.FileModified()

            ' refresh the preview
            Call RefreshPreviewAfterModificationsOnBlock()
        End If
    End Sub

    Private Sub mnuCloseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCloseAll.Click

        SaveAllFilesBeforeClosing()

    End Sub

#End Region

#Region " View menu "

    Private Sub mnuPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPreview.Click

        ' Checked is toggled first, and GraphicsMode and the toolbar button then copy it.
        mnuPreview.Checked = Not mnuPreview.Checked

        ' update the MarkingFileControl

        If m_ApplicationParameters.SpecName = "ZODIAC" OrElse m_ApplicationParameters.SpecName = "ZODIAC ESPAGNE YT479710" Then
            ' The ZODIAC configuration is handed to the control before GraphicsMode changes
            ' below.
            CurrentMarkingFileControl.ZodiacConf = m_ZodiacConf
        End If

        If mnuPreview.Checked = True Then
            ' These keys are listed only while the preview is checked. Unchecking restores the
            ' main shortcut list.
            Dim shortcuts() As String = {"F2", "F3", _
                           "F4", "F9", _
                           "F10", "F12", _
                           "Left/Up/Down/Right", "Shift+Up/Down", _
                           "Ctrl+Up/Down"}


            DisplayShortcuts(shortcuts)
        Else
            MainShortcuts()
        End If

        ' enable and disable the modification ability

        Me.CurrentMarkingFileControl.GraphicsMode = Me.mnuPreview.Checked

        btnPreview.Checked = Me.mnuPreview.Checked

    End Sub

#End Region

    Private Sub mnuFileComments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMarkingFileComment.Click

        Me.CurrentMarkingFileControl.EditFileComments()
        Call Me.FileModified()
    End Sub

#Region " Simulation "

    Private Sub mnuFileSimulation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSimulateMarkingFile.Click

        If iSelectedFile = -1 Then Exit Sub

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' standard marking one
        MarkingParameters.Total = 1 ' one marking
        MarkingParameters.Actual = 1

        StandardMarking(SimulationEnum.File, False)

    End Sub

    Private Sub mnuBlockSimulation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSimulateBlock.Click

        If iSelectedFile = -1 Then Exit Sub

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' standard marking one
        MarkingParameters.Total = 1 ' one marking
        MarkingParameters.Actual = 1

        StandardMarking(SimulationEnum.Block, False)

    End Sub

    ' simulation with delay for a block
    Private Sub mnuSimulationWithDelayBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSimulationWithDelayBlock.Click

        If iSelectedFile = -1 Then Exit Sub

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' standard marking one
        MarkingParameters.Total = 1 ' one marking
        MarkingParameters.Actual = 1

        StandardMarking(SimulationEnum.BlockWithDelay, False)

    End Sub

    ' simulation with delay for the complete file
    Private Sub mnuSimulationWithDelayFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSimulationWithDelayFile.Click

        If iSelectedFile = -1 Then Exit Sub

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' standard marking one
        MarkingParameters.Total = 1 ' one marking
        MarkingParameters.Actual = 1

        StandardMarking(SimulationEnum.FileWithDelay, False)

    End Sub

    ' Simplified simulation procedure
    Private Sub mnuSimplifiedSimulateBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSimplifiedSimulateBlock.Click

        If iSelectedFile = -1 Then Exit Sub

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' standard marking one
        MarkingParameters.Total = 1 ' one marking
        MarkingParameters.Actual = 1

        StandardMarking(SimulationEnum.BlockSimplified, False)

    End Sub

#End Region

#Region " Marking file control "

    Private Sub mnuSimplifiedSimulateFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSimplifiedSimulateFile.Click
        If iSelectedFile = -1 Then Exit Sub

        Cursor.Current = Cursors.WaitCursor


        ' Simulation always runs as a single item, 1 of 1.
        MarkingParameters.Total = 1
        MarkingParameters.Actual = 1
        StandardMarking(CommonStructure.SimulationEnum.FileSimplified, False)
    End Sub

    Private Sub mnuPause_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPause.Click
        ' ChangePause is followed by FileModified, so pausing marks the file as changed.
        CurrentMarkingFileControl.ChangePause()
        FileModified()
    End Sub

    Private Sub mnuBlockCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCopyBlock.Click
        ' Copy, cut and paste do nothing outside admin mode or when no file is selected.
        If m_ApplicationParameters.AdminMode = True Then
            If iSelectedFile = -1 Then Exit Sub
            CopyMode.mode = Mode.Copy
            ' IIf evaluates both branches, so FileGraphics.FileStatus is read even when
            ' GraphicsMode is False, and FileGraphics must exist outside graphics mode too.
            CopyMode.rowSelected = IIf(CurrentMarkingFileControl.GraphicsMode = True, CurrentMarkingFileControl.FileGraphics.FileStatus.iBlockPosition, CurrentMarkingFileControl.FileStatus.iBlockPosition)
            ' ItemArray returns a new array of the row's values, so later edits to the row do not
            ' change what gets pasted.
            objCopy = colTbFilesBlocks(iSelectedFile).Rows(CopyMode.rowSelected).ItemArray
        End If
    End Sub

    Private Sub mnuBlockCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCutBlock.Click
        If m_ApplicationParameters.AdminMode = True Then
            If iSelectedFile = -1 Then Exit Sub
            CopyMode.mode = Mode.Cut
            CopyMode.rowSelected = IIf(CurrentMarkingFileControl.GraphicsMode = True, CurrentMarkingFileControl.FileGraphics.FileStatus.iBlockPosition, CurrentMarkingFileControl.FileStatus.iBlockPosition)
            ' The row values are captured before DeleteBlock removes the row, so the cut block can
            ' still be pasted afterwards.
            objCopy = colTbFilesBlocks(iSelectedFile).Rows(CopyMode.rowSelected).ItemArray

            CurrentMarkingFileControl.DeleteBlock()
            FileModified()

        End If
    End Sub

    Private Sub mnuBlockPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPasteBlock.Click
        If m_ApplicationParameters.AdminMode = True Then
            If iSelectedFile = -1 Then Exit Sub
            If CopyMode.mode = Mode.Copy Or CopyMode.mode = Mode.Cut Then
                CurrentMarkingFileControl.PasteBlock(objCopy, False)
                ' A cut block can be pasted once. A copied block stays pasteable until the next
                ' copy or cut.
                If CopyMode.mode = Mode.Cut Then CopyMode.mode = Mode.None
                FileModified()
            End If
        End If
    End Sub

    Private Sub mnuBlockInsertPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPasteInsertBlock.Click
        If m_ApplicationParameters.AdminMode = True Then
            If iSelectedFile = -1 Then Exit Sub
            If CopyMode.mode = Mode.Copy Or CopyMode.mode = Mode.Cut Then
                ' This is the same as the plain paste except that it passes True to PasteBlock.
                CurrentMarkingFileControl.PasteBlock(objCopy, True)
                If CopyMode.mode = Mode.Cut Then CopyMode.mode = Mode.None
                FileModified()
            End If
        End If
    End Sub
    Private Sub mnuFileParameters_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMarkingFileProperties.Click
        If iSelectedFile = -1 Then Exit Sub
        ' The dialog result is ignored. The database profile is reloaded and the file is flagged
        ' as modified even after a cancel.
        Dim frmFileParameters As New MarkingFile.frmUC5GFileParameters(m_UC, m_ApplicationParameters, colDtrFilesInformations(iSelectedFile), colTbFilesVariables(iSelectedFile), colTbFilesCounters(iSelectedFile))
        frmFileParameters.ShowDialog(Me)
        m_UC.LoadDatabaseInformations(frmFileParameters.DatabaseProfile)
        frmFileParameters.Dispose()
        CurrentMarkingFileControl.RefreshCurrentBlockFileSpeed()
        FileModified()

    End Sub

    Private Sub DataTabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataTabControl.SelectedIndexChanged
        ' This handler can run before m_UC is assigned, so it does nothing until then.
        If m_UC Is Nothing Then Exit Sub
        ' The page is recorded before any file switch so that the status can later be stored on
        ' it.
        ActualSelectedTabPage = DataTabControl.SelectedTab
        If iSelectedFile <> -1 Then
            If DataTabControl.SelectedIndex = 0 Then
                If m_UC.m_Machine.Connected = True AndAlso m_UC.m_Machine.AutonomousModeActive = False Then
                End If
                ' Going back to tab 0 clears the selection and reports an empty path before the
                ' shortcuts are rebuilt.
                iSelectedFile = -1
                MenuAccess()
                RaiseEvent FilePathChange("", False)

                MainShortcuts()
                Exit Sub
            End If

        Else
            If DataTabControl.SelectedIndex <> 0 Then
                If m_UC.m_Machine.Connected = True Then
                End If
            End If
        End If

        ' Tab 0 is not a file, so the file index is the tab index minus one. For example, tab 2
        ' selects entry 1 of the per-file collections.
        iSelectedFile = DataTabControl.SelectedIndex - 1
        MainShortcuts()
        Cursor.Current = Cursors.WaitCursor
        CreateMarkingFileControl()
        ' Both preview controls follow the graphics mode of the newly selected file.
        btnPreview.Checked = CurrentMarkingFileControl.GraphicsMode
        mnuPreview.Checked = CurrentMarkingFileControl.GraphicsMode

        Cursor.Current = Cursors.Arrow
    End Sub
#End Region



End Class
