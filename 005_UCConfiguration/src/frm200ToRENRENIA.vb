Imports System.IO
Imports UCTranslation
Imports CommonStructure

Public Class frm200ToRENRENIA
    ''' <summary>
    ''' Set once in the constructor, and preselected in the output folder dialog on every Convert.
    ''' </summary>
    Private strDefaultSavingFolderPath As String
    Private Globalizer As New NorteDor.CGlobalize
    ''' <summary>
    ''' m_UC4G fills the row and tables from a source file path, and m_UC5G provides the table
    ''' templates and writes the output.
    ''' </summary>
    Private m_UC4G As New UCTranslation.UC4G
    Private m_UC5G As New UCTranslation.UC5G

    Public Sub New(ByVal DefaultSavingFolderPath As String)

        ' Cet appel est requis par le concepteur.
        InitializeComponent()

        ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
        strDefaultSavingFolderPath = DefaultSavingFolderPath
        Me.Text = ".200/.201 => RENRENIA"
        btnConvert.Text = Globalizer.GetString("Convert")
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim MyFolderSelectionDialog As New FolderBrowserDialog
        Dim MarkingFiles() As String
        Dim MarkingFile As String
        Dim iFileCount As Integer

        If MyFolderSelectionDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFolder.Text = MyFolderSelectionDialog.SelectedPath
            lstvMarkingFiles.Items.Clear()
            ' Only the top level of the folder is scanned, and the list keeps bare file names, not
            ' full paths.
            MarkingFiles = Directory.GetFiles(txtFolder.Text)
            For iFileCount = 0 To MarkingFiles.Length - 1
                MarkingFile = MarkingFiles(iFileCount)
                If Path.GetFileName(MarkingFile).EndsWith(".200") OrElse Path.GetFileName(MarkingFile).EndsWith(".201") Then
                    lstvMarkingFiles.Items.Add(Path.GetFileName(MarkingFile))
                End If
            Next
        End If
    End Sub

    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        Dim MyFolderSelectionDialog As FolderBrowserDialog
        Dim ChangeName As Boolean
        Dim ConversionError As Boolean
        Dim MyDataRowFiles As DataRow
        Dim MyTableBlocks As New DataTable
        Dim MyTableCounters As New DataTable
        Dim MyTableVariables As New DataTable
        Dim iItemCount As Integer
        Dim iItem As Integer
        Dim FileToConvert As String
        Dim FileName As String
        Dim ErrorsToReturn() As String
        Dim iErrors As Integer
        Dim oSWErrors As StreamWriter

        ChangeName = False
        ConversionError = False
        iItemCount = lstvMarkingFiles.SelectedItems.Count
        ' With nothing selected, no dialog is shown and nothing is written.
        If 0 = iItemCount Then
            Exit Sub
        End If
        pgbConversion.Minimum = 0
        ' Maximum equals the selected count, so one PerformStep per file fills the bar exactly.
        pgbConversion.Maximum = iItemCount
        pgbConversion.Step = 1
        pgbConversion.Value = pgbConversion.Minimum
        MyFolderSelectionDialog = New FolderBrowserDialog
        MyFolderSelectionDialog.SelectedPath = strDefaultSavingFolderPath
        If MyFolderSelectionDialog.ShowDialog = DialogResult.OK Then
            ' The Yes/No answer is asked once and sets Cn21xSp for the whole batch, before any
            ' file is read.
            m_UC4G.Cn21xSp = IIf(MsgBox(Globalizer.GetString("OldFilesCn21xSp"), MsgBoxStyle.YesNo) = MsgBoxResult.Yes, True, False)
            For iItem = 0 To iItemCount - 1
                ' Fresh copies are taken on each pass, so rows from one file are not carried into
                ' the next.
                MyDataRowFiles = m_UC5G.tbFilesInformations.Copy.NewRow()
                MyTableBlocks = m_UC5G.tbBlocks.Copy()
                MyTableCounters = m_UC5G.tbCounters.Copy()
                MyTableVariables = m_UC5G.tbVariables.Copy()
                FileToConvert = lstvMarkingFiles.SelectedItems(iItem).Text
                FileName = Path.GetFileNameWithoutExtension(FileToConvert)
                m_UC4G.ConvertToDatabaseFormat(String.Concat(txtFolder.Text, "\", FileToConvert), MyDataRowFiles, MyTableBlocks, MyTableCounters, MyTableVariables)
                If File.Exists(String.Concat(MyFolderSelectionDialog.SelectedPath, "\", FileName, ".renrenia")) Then
                    ' If the user cancels or leaves the box blank, InputBox gives an empty string,
                    ' and the loop below then names the file ConvertFile plus the loop index. For
                    ' example, the third selected file becomes ConvertFile2.
                    FileName = InputBox(Globalizer.GetString("Name"), String.Concat(FileName, ".renrenia ", Globalizer.GetString("AlreadyExists").ToLower), "")
                    ' The loop repeats until no .renrenia file with the current name exists,
                    ' including generated ConvertFile names.
                    Do
                        If FileName.Trim = "" Then
                            FileName = String.Concat("ConvertFile", iItem.ToString)
                        End If
                        If File.Exists(String.Concat(MyFolderSelectionDialog.SelectedPath, "\", FileName, ".renrenia")) Then
                            ChangeName = True
                            FileName = InputBox(Globalizer.GetString("Name"), String.Concat(FileName, ".renrenia ", Globalizer.GetString("AlreadyExists").ToLower), "")
                        Else
                            ChangeName = False
                        End If
                    Loop While ChangeName
                End If

                m_UC5G.m_Mode = RENRENIAWritingMode.Compact
                ' A return of Nothing means success, and any other array holds messages to log.
                ErrorsToReturn = m_UC5G.ConvertToTextFileFormat(MyDataRowFiles, MyTableBlocks, MyTableCounters, MyTableVariables, String.Concat(MyFolderSelectionDialog.SelectedPath, "\", FileName, ".renrenia"), False, False, -1)
                If ErrorsToReturn IsNot Nothing Then
                    ConversionError = True
                    ' The bar is reset on each failure, but stepping continues, so it ends short
                    ' of full.
                    pgbConversion.Value = pgbConversion.Minimum
                    ' Opened in append mode with UTF-8, so the log grows across runs. Each failing
                    ' file gets a separator and a header line before its messages.
                    oSWErrors = New StreamWriter(String.Concat(Application.StartupPath, "\ConversionErrors.rap"), True, System.Text.Encoding.UTF8)
                    oSWErrors.AutoFlush = True
                    oSWErrors.WriteLine("********************")
                    oSWErrors.WriteLine(String.Concat("Some errors occured while converting ", txtFolder.Text, "\", FileToConvert, " to ", MyFolderSelectionDialog.SelectedPath, "\", FileName, ".renrenia"))
                    For iErrors = 0 To ErrorsToReturn.GetUpperBound(0)
                        oSWErrors.WriteLine(ErrorsToReturn(iErrors))
                    Next iErrors
                    oSWErrors.Close()
                End If
                pgbConversion.PerformStep()
            Next iItem
            ' A success message appears only when every file converted. On failure nothing is
            ' shown, and the log holds the details.
            pgbConversion.Value = pgbConversion.Minimum
            If ConversionError Then
            Else
                MsgBox(Globalizer.GetString("btnOk").Trim(CChar("&")), MsgBoxStyle.Information, Me.Text)
            End If
        End If
    End Sub
End Class
