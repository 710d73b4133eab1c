Imports System.IO
Imports CommonStructure

Partial Public Class CCUControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' One control per machine: frmMain hands in the machine's controller and the parameters.
    ''' The tables and collections that the file and production code fill are created here.
    ''' </summary>
    Public Sub New(ByVal UC As UCTranslation.Uc, ByVal ApplicationParameters As ApplicationParameters, ByVal MainForm As frmMain)
        m_UC = UC
        m_ApplicationParameters = ApplicationParameters
        Globalizer = New NorteDor.CGlobalize()
        Resources = New System.Resources.ResourceManager("NorteDor.T500WStrings", System.Reflection.Assembly.Load("NorteDor"))

        InitializeComponent()
        ' Tab 0 holds the machine's parameters; each file tab sits at its file index plus one.
        DataTabControl.TabPages.Add(New TabPage(Globalizer.GetString("Settings")))

        colTbFilesBlocks = New BlocksDataTablesCollection
        colTbFilesBlocksSave = New BlocksDataTablesCollection
        colTbFilesCounters = New BlocksDataTablesCollection
        colTbFilesVariables = New BlocksDataTablesCollection
        colDtrFilesInformations = New FilesInformationsDataRowsCollection
        iSelectedFile = -1

        MyDataBase = New Database.CDatabase(Database.CDatabase.DatabaseConnections(""))
        tbExternalDatabase = New DataTable
        tbKeysUsed = New DataTable

        ConnectionStateDisplaying()
        MenuAccess()
    End Sub

    ''' <summary>
    ''' The marking file control of the selected tab (Nothing on the parameters tab or before
    ''' its control is created).
    ''' </summary>
    Private ReadOnly Property CurrentMarkingFileControl() As MarkingFile.MarkingFile
        Get
            If DataTabControl.SelectedTab Is Nothing Then Return Nothing
            Return TryCast(DataTabControl.SelectedTab.Tag, MarkingFile.MarkingFile)
        End Get
    End Property

    ' set the interface when a file is marking
    Private Sub CUMarking()
        EventRaisedCUMarking()
        UpdateToolbar()
    End Sub

    ' set the interface when the marking files stop
    Private Sub PauseFromMarking()
        tmrChrono.Stop()
        btnStartMarking.Enabled = True
        UpdateToolbar()
    End Sub

    Private Sub ResumeMarkingSignal()
        btnStartMarking.Enabled = False
        UpdateToolbar()
    End Sub

    ''' <summary>
    ''' Shows the production entries that the current selection mode offers: orders (PO) for
    ''' Access and Excel, free selection for the three data files.
    ''' </summary>
    Private Sub RefreshProductionMenu()
        Dim iMode As Integer = m_ApplicationParameters.ProductionMode.iSelectionMode
        Dim bDatabase As Boolean = iMode = SelectionModeEnum.Access OrElse iMode = SelectionModeEnum.Excel
        Dim bDataFile As Boolean = bDatabase OrElse iMode = SelectionModeEnum.ASCII

        mnuProductionPO.Visible = bDatabase
        mnuProductionPOEnteredBatch.Visible = bDatabase
        mnuProductionPOIntegratedBatch.Visible = bDatabase
        mnuProductionPODuplicates.Visible = bDatabase
        mnuSelectionPO.Visible = bDatabase
        mnuSelectionPOIntegratedBatch.Visible = bDatabase
        mnuSelectionPODuplicate.Visible = bDatabase
        mnuSeparatorPOProduction.Visible = bDatabase

        mnuProductionFreeSelection.Visible = bDataFile
        mnuProductionFreeSelectionEnteredBatch.Visible = bDataFile
        mnuProductionFreeSelectionIntegratedBatch.Visible = bDataFile
        mnuProductionFreeSelectionDuplicates.Visible = bDatabase
        mnuSelectionRecords.Visible = bDataFile
        mnuSelectionFreeSelectionIntegratedBatch.Visible = bDataFile
        mnuSelectionFreeSelectionDuplicate.Visible = bDatabase
        mnuReinitSelection.Visible = bDataFile
        mnuSeparatorFreeSelectionProduction.Visible = bDataFile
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

        ' A cancelled dialog saved nothing: False keeps a closing file open.
        Return FileName <> ""
    End Function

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

    ''' <summary>
    ''' On OK, the count confirmed in the dialog replaces MarkingParameters.Total. On cancel, the
    ''' production marking file is closed and False tells the caller not to mark.
    ''' </summary>
    Private Function ValidationBox(ByVal strMarkingFile As String, ByVal iNumberOfMarkings As Integer) As Boolean
        Dim frmValidationBox As New ProductionMode.frmValidationBox(Me.m_ApplicationParameters.ProductionMode, strMarkingFile, iNumberOfMarkings)
        If frmValidationBox.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.MarkingParameters.Total = frmValidationBox.NumberOfMarkings
            Return True
        Else
            CloseProductionMarkingFile()
            Return False
        End If
    End Function

    ''' <summary>
    ''' bFreeSelection defaults to False, so a caller that omits it clears free selection rather
    ''' than keeping the previous value.
    ''' </summary>
    Private Sub SetProductionFlags(ByVal bIntegratedBatch As Boolean, ByVal bSemiAutoProduction As Boolean, Optional ByVal bFreeSelection As Boolean = False)
        Me.m_ApplicationParameters.ProductionMode.bIntegratedBatch = bIntegratedBatch
        Me.m_ApplicationParameters.ProductionMode.bSemiAutoProduction = bSemiAutoProduction
        Me.m_ApplicationParameters.ProductionMode.bFreeSelection = bFreeSelection
    End Sub

End Class
