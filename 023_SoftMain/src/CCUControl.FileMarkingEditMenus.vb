#Region " Imports "

Imports System.IO

Imports Microsoft.VisualBasic.FileIO


Imports CommonStructure

#End Region

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

#Region " Variables declaration "


#Region " Public variables "
    Friend WithEvents DataTabControl As System.Windows.Forms.TabControl
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog

    ' function files
    Public MarkingFileControl As MarkingFile.MarkingFile
    Private m_ApplicationParameters As ApplicationParameters

    Public m_UC As UCTranslation.Uc

    ''' <summary>
    ''' Set to True when a marking stops, before the interface is reset.
    ''' </summary>
    Private m_bReInit As Boolean

    ''' <summary>
    ''' Holds -1 when no file tab is selected. The marking menus check for that value before
    ''' starting.
    ''' </summary>
    Dim iSelectedFile As Integer
    ''' <summary>
    ''' This is the file being marked, which can differ from the selected tab. The face updates
    ''' use it to pick tab iCurrentLoadedFile + 1.
    ''' </summary>
    Dim iCurrentLoadedFile As Integer
    Dim FileStatus As StructFileStatus


#Region " Marking parameters "

    ''' <summary>
    ''' Total is 1 for a single run, N for repeated runs and -1 for endless runs. Actual starts
    ''' at 1 in every menu.
    ''' </summary>
    Public MarkingParameters As StructMarkParameters

#End Region

#Region " Other configuration controls "

    Public ParametersConfigurationControl As ParametersConfiguration.ctrlParametersConfiguration

#End Region

#Region "Collection of marking files (datatables)"

    ''' <summary>
    ''' Index n in this collection, colTbFilesCounters, colTbFilesVariables and
    ''' colDtrFilesInformations is the same file n, shown on tab n+1 because tab 0 holds no
    ''' file. New and open therefore add to all four together.
    ''' </summary>
    Public colTbFilesBlocks As BlocksDataTablesCollection  ' Name : colTbFilesBlocks; Columns name : UM_MARK1,... ; Content : blocks, coordinates, laser parameters
    ''' <summary>
    ''' Outside admin mode, each opened file also gets a copy of its blocks table here. In admin
    ''' mode nothing is added, so the indexes here may not match colTbFilesBlocks.
    ''' </summary>
    Public colTbFilesBlocksSave As BlocksDataTablesCollection ' for graphic Mode.
    Public colTbFilesCounters As BlocksDataTablesCollection ' Name : colTbFilesCounters; Columns name : KCOUNTER0,... ; Content : counter parameters
    Public colTbFilesVariables As BlocksDataTablesCollection ' Name : colTbFilesVariables; Columns name : KVAR0,... ; Content : variables
    Public colDtrFilesInformations As FilesInformationsDataRowsCollection ' Name : colDtrFilesInformations; Columns name : Name,Path, Content : information on marking files
#End Region

#End Region

#End Region

#Region " Events declaration "

    ' -- CCUControl --
    ' raised when marking file path has changed
    ' raised when CCU control wants to save file !

#End Region

#Region " Global variables "

    Dim Globalizer As NorteDor.CGlobalize

    ' file transfer form to display

    Dim frmTransfer As frmFileTransfer

#End Region

#Region "Specific application configuration"

    Private m_ZodiacConf As ZodiacConfiguration

#Region "CCU Marking Current file changed"

    ' private path of the marking file
    Private strZodiacMarkingFilePath As String
#End Region
#End Region

#Region " General CCU controlling procedures "

    ' set the interface when a file is marking
    Private Sub CUMarking()
        ' transform the file view face to display the mark according to the simulation state
        DataTabControl.TabPages(iCurrentLoadedFile + 1).ImageIndex = CCUControl.MarkingFaceEnum.Marking

        ' The toolbar is refreshed after the tab face changes, so the buttons match the
        ' marking state.
        UpdateToolbar()

    End Sub

    ' set the interface when the marking files stop
    Private Sub PauseFromMarking()

        ' simulation in progress
        DataTabControl.TabPages(iCurrentLoadedFile + 1).ImageIndex = CCUControl.MarkingFaceEnum.Paused

        ' The paused face is set first, and the toolbar then shows the paused state.
        UpdateToolbar()
    End Sub

    Private Sub ResumeMarkingSignal()
        ' simulation in progress
        DataTabControl.TabPages(iCurrentLoadedFile + 1).ImageIndex = CCUControl.MarkingFaceEnum.Marking

        UpdateToolbar()

    End Sub

    ' set the interface when the CCU control begins to make a marking
    Private Sub MarkingLaunched()
        ' Only the toolbar changes at launch. The tab face changes later in CUMarking.
        UpdateToolbar()
    End Sub

    ' set the interface when the marking terminates a marking
    Private Sub FileMarkingStopped()

        ' reinitialisation is desired
        m_bReInit = True


        ' set the general marking interface
        Call SetInterfaceAfterMarking()


    End Sub


#End Region

#Region " Menu items management "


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

    ' open file specified in start parameters
    Public Sub OpenSpecificStartFile(ByVal SpecificStartFilePath As String)

        ' This follows the same loading order as mnuOpen_Click but has no dialog, no BRARITIA
        ' conversion and no serial-number prompt, so the path must already be a file the
        ' converter can read.
        Dim i As Integer

        ' Test if CCU has already oppenned the file
        For i = 1 To DataTabControl.TabCount - 1
            If DataTabControl.TabPages(i).ToolTipText.Replace("/", "\") = SpecificStartFilePath.Replace("/", "\") Then
                ' select the existing tab page
                DataTabControl.SelectedTab = DataTabControl.TabPages(i)
                ' quit the function
                Exit Sub
            End If
        Next

        ' set all collection of datatables to save new file opened
        colDtrFilesInformations.Add(m_UC.tbFilesInformations.Copy.NewRow)
        colTbFilesBlocks.Add(m_UC.tbBlocks.Copy)
        colTbFilesCounters.Add(m_UC.tbCounters.Copy)
        colTbFilesVariables.Add(m_UC.tbVariables.Copy)
        'nuova caricatzione tabelle 
        m_UC.ConvertToDatabaseFormat(SpecificStartFilePath, colDtrFilesInformations(colDtrFilesInformations.Count - 1), colTbFilesBlocks(colTbFilesBlocks.Count - 1), colTbFilesCounters(colTbFilesCounters.Count - 1), colTbFilesVariables(colTbFilesVariables.Count - 1))
        colTbFilesBlocks(colTbFilesBlocks.Count - 1).AcceptChanges()
        colTbFilesCounters(colTbFilesCounters.Count - 1).AcceptChanges()
        colTbFilesVariables(colTbFilesVariables.Count - 1).AcceptChanges()

        ' setup new sets
        If Not m_ApplicationParameters.AdminMode Then colTbFilesBlocksSave.Add(colTbFilesBlocks(colTbFilesBlocks.Count - 1).Copy)
        If m_ApplicationParameters.SpecName = "MELLARO" AndAlso DataTabControl.TabCount > 1 Then
            DataTabControl.TabPages.RemoveAt(1)
        End If

        ' case of specific application : create a new file marking control
        AddNewMarkingFile()

        ' raise the event for the file path changed
        RaiseEvent FilePathChange(SpecificStartFilePath, True)

        colDtrFilesInformations(iSelectedFile)("FilePath") = Path.GetDirectoryName(SpecificStartFilePath)

        If Not m_ApplicationParameters.AdminMode Then
            ' case of specific application : the database informations must be loaded after a file change
            If m_ApplicationParameters.SpecName = "MELLARO" Then m_UC.LoadMellaroDatabaseInformations(Path.GetFileNameWithoutExtension(SpecificStartFilePath))
        End If


        ' general interface shortcuts
        Call MainShortcuts()

    End Sub

    ' save file as
    Private Sub mnuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click

        SaveFile(True)

    End Sub

    ' save file
    Private Sub mnuSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSave.Click

        SaveFile()

    End Sub

    ' save file automatic
    Private Function SaveFile(Optional ByVal bAsk As Boolean = False) As Boolean

        Dim FileName As String = ""
        Dim structStatus As StructFileStatus  ' modification on the file

        ' modify physically text/file, put file.renrenia


        ' see what is the current file to save

        If colDtrFilesInformations(iSelectedFile)("FilePath") = "" Or colDtrFilesInformations(iSelectedFile)("FilePath") = "\" Then
            ' A FilePath of "" or "\" means the file has no folder yet. The empty name then
            ' forces the save dialog below.
            FileName = ""
        ElseIf System.Convert.ToString(colDtrFilesInformations(iSelectedFile)("FilePath")).EndsWith("\") Then
            ' A drive root returned by GetDirectoryName, such as "C:\", already ends with a
            ' backslash, so none is added. "C:\" + "P1" gives "C:\P1.renrenia" when the machine
            ' extension is "renrenia", and "C:\marks" + "P1" gives "C:\marks\P1.renrenia".
            FileName = colDtrFilesInformations(iSelectedFile)("FilePath") & colDtrFilesInformations(iSelectedFile)("FileName") & "." & m_UC.m_Machine.FileExtension
        Else
            ' create the path and file name variable, for saving
            FileName = colDtrFilesInformations(iSelectedFile)("FilePath") & "\" & colDtrFilesInformations(iSelectedFile)("FileName") & "." & m_UC.m_Machine.FileExtension
        End If

        ' Save As passes bAsk = True, so the dialog appears even when the file already has a
        ' path.
        If FileName = "" Or bAsk Then
            ' case where the file has never been saved

            ' ultimo formato su file-->oggettolayout

            If Not MarkingFileControl Is Nothing Then MarkingFileControl.SelectNextBlockControl()


            ' The extension comes from the machine, not from the file that was opened, so the
            ' saved extension follows the current controller generation.
            SaveFileDialog.DefaultExt = m_UC.m_Machine.FileExtension


            ' AddExtension = true pour ajouter l'extension de fichier au fichier si l'utilisateur souhaite sauvegarder

            SaveFileDialog.AddExtension = True
            SaveFileDialog.Filter = "(*." & m_UC.m_Machine.FileExtension & " )|*." & m_UC.m_Machine.FileExtension
            ' set initial directory for specific applications
            Select Case m_ApplicationParameters.SpecName
                Case "ZODIAC", "ZODIAC ESPAGNE YT479710"
                    SaveFileDialog.InitialDirectory = Me.strZodiacMarkingFilePath

                Case "BRAROVIA"
                    SaveFileDialog.InitialDirectory = Me.m_ApplicationParameters.Brarovia.MarkingFilesFolder

                Case Else
                    SaveFileDialog.InitialDirectory = m_ApplicationParameters.SavingFolder

            End Select

            ' always ask the user to overwrite the file


            SaveFileDialog.OverwritePrompt = True
            ' show the dialog box
            If SaveFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' save the file
                FileName = SaveFileDialog.FileName

                If m_ApplicationParameters.SaveOnlyOnModifications Then
                    ' The status is copied out, changed and assigned back, so the cleared flag
                    ' reaches the marking file control.
                    FileStatus = Me.CurrentMarkingFileControl.FileStatus
                    FileStatus.bModified = False
                    Me.CurrentMarkingFileControl.FileStatus = FileStatus
                    ' remove the previous text (* notation)

                    Me.DataTabControl.TabPages(DataTabControl.SelectedIndex).Text = DataTabControl.TabPages(DataTabControl.SelectedIndex).Text.Trim("*")
                End If

                ' raise the event to change the saving file menu activation

                RaiseEvent MarkingFileSave(FileName)
            Else
                ' a cancelled dialog saves nothing
                FileName = ""
            End If
        End If

        If FileName <> "" Then

            ' Save the file

            ' set the simulation mode to convert the file well
            m_UC.SimulationMode = SimulationEnum.No

            ' For SELDELIO, the blocks table of the current control replaces the stored one, so
            ' its marking dates are saved with the file.
            If m_ApplicationParameters.SpecName = "SELDELIO YT439537" AndAlso Not Me.MarkingFileControl Is Nothing Then
                ' in this specific application, update the marking dates to save them !
                Me.colTbFilesBlocks(iSelectedFile) = Me.CurrentMarkingFileControl.tbBlock

            End If

            ' save the file
            m_UC.ConvertToTextFileFormat(Me.colDtrFilesInformations(iSelectedFile), Me.colTbFilesBlocks(iSelectedFile), Me.colTbFilesCounters(iSelectedFile), Me.colTbFilesVariables(iSelectedFile), FileName, True, False, -1)
            ' The chosen name and folder are stored back, so the next plain Save writes to the
            ' same place without asking.
            Me.colDtrFilesInformations(iSelectedFile)("FileName") = System.IO.Path.GetFileNameWithoutExtension(FileName)
            Me.colDtrFilesInformations(iSelectedFile)("FilePath") = System.IO.Path.GetDirectoryName(FileName)  'metto questa riga così mi prende nomefile con percorso nazionale


            ' set the tab page text to the file name
            Me.DataTabControl.SelectedTab.Text = colDtrFilesInformations(iSelectedFile)("FileName")

            ' raise the event to change the file path
            RaiseEvent FilePathChange(FileName, False)

            ' change the value controled
            If m_ApplicationParameters.SaveOnlyOnModifications Then
                ' update modifications status
                FileStatus = Me.CurrentMarkingFileControl.FileStatus
                FileStatus.bModified = False
                Me.CurrentMarkingFileControl.FileStatus = FileStatus
            End If
        End If

        ' A cancelled dialog leaves FileName empty: False, so the file is not closed unsaved.
        Return FileName <> ""
    End Function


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
    Private Sub mnuCycle_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuCreateList_Click(ByVal sender As Object, ByVal e As System.EventArgs)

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

    Private Sub mnuChrono_Click(ByVal sender As Object, ByVal e As System.EventArgs)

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

#End Region

#Region " Configuration menu "


    Private Sub mnuAdjustment_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        MarkingFileControl.AdjustmentWizard()

    End Sub

    ''' <summary>
    ''' The refresh runs only in graphics mode. In table mode the block change is not redrawn.
    ''' </summary>
    Private Sub RefreshPreviewAfterModificationsOnBlock()
        'cambiato valore perchè refresha blocco non file
        If Me.CurrentMarkingFileControl.GraphicsMode Then
            ' refresh the preview twice to avoid bad display
            mnuPreview.PerformClick()
            ' Each click toggles Checked and GraphicsMode, so the second click returns them to
            ' True after the first turned them off.
            mnuPreview.PerformClick()
        End If
    End Sub

    Private Sub mnuWizard_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' launch the text wizard
        MarkingFileControl.TextWizard()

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

    Private Sub mnuDisplayHisto_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


#End Region

#Region " List menu "

    Private Sub mnuStandardList_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuOpenList_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuMarkList_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub mnuStopAllMarkings_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


#End Region

#Region " Tools "
    ' Edit the comments on the marking file (used if file metaline is not available in the selected file )
    Private Sub mnuFileComments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMarkingFileComment.Click

        Me.CurrentMarkingFileControl.EditFileComments()
        Call Me.FileModified()
    End Sub

    Private Sub mnuConvertFromDxf_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


#End Region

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

#End Region

#Region " Private control procedures "


#End Region

End Class
