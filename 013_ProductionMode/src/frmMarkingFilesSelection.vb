' Lets the user edit the list of marking file paths held in the ProductionModeConfiguration given
' to the constructor, shown in a two-column grid. On load, each path appears with a trailing "|"
' meaning "already processed". That state is kept only as the cell background colour while the
' form is open. Rows can be added from .renrenia files, removed one at a time or all at once,
' reset to not processed, or loaded from and saved to a plain-text .mfl library. OK rebuilds the
' configuration's path list from the grid, adding "|" back for green rows, and writes each entry
' to the registry. Cancel changes nothing.
Imports CommonStructure
Imports System.IO

Public Class frmMarkingFilesSelection

#Region "Private members"

    Private Globalizer As New NorteDor.CGlobalize           ' Library of translations
    Private m_ProductionModeConfig As ProductionModeConfiguration
    ''' <summary>
    ''' These two colours are the only record of the processed state: btnOk_Click compares each
    ''' cell's BackColor with clrAlreadyProcessed to decide whether to append "|". Changing either
    ''' value changes what is saved.
    ''' </summary>
    Private clrNotProcessed As Color = Color.CadetBlue             ' Set cell color as "not processed"
    Private clrAlreadyProcessed As Color = Color.LightGreen        ' Set cell color as "already processed"

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The configuration is kept so the load step can read its path list and btnOk_Click can
    ''' replace it.
    ''' </summary>
    Public Sub New(ByVal pProductionModeConfig As ProductionModeConfiguration)

        MyBase.New()

        'Permet de placer la forme
        InitializeComponent()

        ' Affect member
        m_ProductionModeConfig = pProductionModeConfig
    End Sub

#End Region

#Region "Form load"

    Private Sub frmMarkingFilesSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The texts are translated before the grid is filled. The load step then sets colours and
        ' widths, and fills the list last.
        SetInterfaceLanguage()

        ' Set cell colors
        pctNotProcessed.BackColor = clrNotProcessed
        pctAlreadyProcessed.BackColor = clrAlreadyProcessed

        ' Set cells width
        GridMarkingFiles.Col(0).Width = 15
        ' Column 1 takes the rest of the grid width. For a 400-pixel grid it is 400 - 15 - 5 =
        ' 380. Column 0 is only a narrow status swatch.
        GridMarkingFiles.Col(1).Width = GridMarkingFiles.Width - GridMarkingFiles.Col(0).Width - 5

        ReadIniAndFillList()

    End Sub

    Private Sub SetInterfaceLanguage()
        ' Set interface language
        Globalizer.Globalize(Me)
        Me.Text = Globalizer.GetString("mnuSelectionMarkingFiles")
    End Sub

#End Region

#Region "Reading .ini file and fill data list"

    ' Read .ini file and fill data list
    Private Sub ReadIniAndFillList()

        ' A list entry ending in "|" is already processed. Trim removes "|" from both ends, so
        ' "C:\a.renrenia|" shows as "C:\a.renrenia" in green.
        If Not m_ProductionModeConfig.strMarkingFilesPathList Is Nothing Then

            ' One row per array entry, in array order. When the list is Nothing, the grid starts
            ' empty.
            For i As Integer = 0 To m_ProductionModeConfig.strMarkingFilesPathList.GetUpperBound(0)

                GridMarkingFiles.AddRow()

                ' A new row is always the last one, so RowsCount - 1 is its index.
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 1).StringFormat = GridMarkingFiles.CellFormatType(StringAlignment.Near, StringAlignment.Center)

                ' Fill cell text
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 1).Text = m_ProductionModeConfig.strMarkingFilesPathList(i).Trim(CChar("|"))

                ' If marking file already processed
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 1).BackColor = IIf(m_ProductionModeConfig.strMarkingFilesPathList(i).EndsWith("|"), clrAlreadyProcessed, clrNotProcessed)
                ' Both cells get the same colour, so column 0 shows the state even when the path
                ' text is long.
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 0).BackColor = IIf(m_ProductionModeConfig.strMarkingFilesPathList(i).EndsWith("|"), clrAlreadyProcessed, clrNotProcessed)

            Next

        End If

    End Sub

#End Region

#Region "Adding/Deleting marking files from the list"

    ' Add marking files
    Private Sub btnAddMarkingFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMarkingFiles.Click

        ofdMarkingFiles.DefaultExt = "renrenia"
        ofdMarkingFiles.Filter = "(*.renrenia)|*.renrenia"
        ' Clearing FileName stops the previous selection from being offered again.
        ofdMarkingFiles.FileName = Nothing
        ofdMarkingFiles.InitialDirectory = m_ProductionModeConfig.strMarkingFilesFolder
        ofdMarkingFiles.Multiselect = True

        If ofdMarkingFiles.ShowDialog() = DialogResult.OK Then

            ' The chosen files are appended to the existing rows without checking for paths
            ' already listed, so the same path can appear twice. Added rows always start as not
            ' processed.
            For i As Integer = 0 To ofdMarkingFiles.FileNames.GetUpperBound(0)

                GridMarkingFiles.AddRow()

                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 1).StringFormat = GridMarkingFiles.CellFormatType(StringAlignment.Near, StringAlignment.Center)

                ' Fill cell text
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 1).Text = ofdMarkingFiles.FileNames(i)
                ' Set cell color
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 1).BackColor = clrNotProcessed
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 0).BackColor = clrNotProcessed

            Next

        End If

    End Sub

    ' Delete marking files
    Private Sub btnDeleteMarkingFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteMarkingFiles.Click
        ' A row is removed only when CurrentRow is not negative. Otherwise the click does nothing.
        If GridMarkingFiles.CurrentRow >= 0 Then
            GridMarkingFiles.RemoveRow(GridMarkingFiles.CurrentRow)
        End If
    End Sub

    ' Delete all files from the list
    Private Sub btnDeleteAllSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAllSelection.Click

        ' The confirmation is asked only when there is something to delete.
        If GridMarkingFiles.RowsCount > 0 Then

            If MsgBox(Globalizer.GetString("AreYouSure"), MsgBoxStyle.YesNo, btnDeleteAllSelection.Text) = MsgBoxResult.Yes Then
                ClearMarkingFilesList()
            End If

        End If

    End Sub

    ' Init list 
    Private Sub btnReinitSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReinitSelection.Click

        ' The rows stay in the list. Only their colours are reset, so OK will save every path
        ' without "|".
        If MsgBox(Globalizer.GetString("AreYouSure"), MsgBoxStyle.YesNo, btnReinitSelection.Text) = MsgBoxResult.Yes Then

            For i As Integer = 0 To GridMarkingFiles.RowsCount - 1
                GridMarkingFiles.Cell(i, 0).BackColor = clrNotProcessed
                GridMarkingFiles.Cell(i, 1).BackColor = clrNotProcessed
            Next

        End If

    End Sub

#End Region

#Region "Marking files library"

    ' Import marking files library
    Private Sub btnImportMarkingFilesLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportMarkingFilesLibrary.Click

        ofdMarkingFilesLibrary.DefaultExt = "mfl"
        ofdMarkingFilesLibrary.Filter = "(*.mfl)|*.mfl"
        ofdMarkingFilesLibrary.InitialDirectory = m_ProductionModeConfig.strMarkingFilesFolder
        ofdMarkingFilesLibrary.Multiselect = False

        If ofdMarkingFilesLibrary.ShowDialog() = DialogResult.OK Then

            ' First step : clear list
            ClearMarkingFilesList()

            ' Second step : fill list from files path line
            Dim srLibraryFile As New StreamReader(ofdMarkingFilesLibrary.FileName)
            Dim strFilePathLine As String = srLibraryFile.ReadLine()

            ' In VB, a string compared with Nothing is treated as an empty string. The loop
            ' therefore ends at the end of the file and also at the first blank line, so any lines
            ' after a blank line are not loaded. Every imported line counts as not processed and
            ' its text is used as it stands.
            While strFilePathLine <> Nothing

                GridMarkingFiles.AddRow()
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 1).StringFormat = GridMarkingFiles.CellFormatType(StringAlignment.Near, StringAlignment.Center)

                ' Fill cell text
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 1).Text = strFilePathLine
                ' Set cell color
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 1).BackColor = clrNotProcessed
                GridMarkingFiles.Cell(GridMarkingFiles.RowsCount - 1, 0).BackColor = clrNotProcessed

                strFilePathLine = srLibraryFile.ReadLine()

            End While

            ' Closing the reader releases the library file.
            srLibraryFile.Close()

        End If

    End Sub

    ' Export marking files library
    Private Sub btnExportMarkingFilesLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportMarkingFilesLibrary.Click

        ' Only the path text of column 1 is written, one per line, so the processed state is not
        ' kept in a library. The export is skipped when the grid is empty.
        If GridMarkingFiles.RowsCount > 0 Then

            sfdMarkingFilesLibrary.DefaultExt = "mfl"
            sfdMarkingFilesLibrary.Filter = "(*.mfl)|*.mfl"
            sfdMarkingFilesLibrary.InitialDirectory = m_ProductionModeConfig.strMarkingFilesFolder

            If sfdMarkingFilesLibrary.ShowDialog() = DialogResult.OK Then

                Dim swLibraryFile As New StreamWriter(sfdMarkingFilesLibrary.FileName)

                For i As Integer = 0 To GridMarkingFiles.RowsCount - 1
                    swLibraryFile.WriteLine(GridMarkingFiles.Cell(i, 1).Text)
                Next

                swLibraryFile.Close()

            End If

        End If

    End Sub

#End Region

#Region "Clear marking files list"

    Private Sub ClearMarkingFilesList()

        ' The current row is set to 0 and the row at CurrentRow is removed until the count reaches
        ' zero.
        GridMarkingFiles.CurrentRow = 0

        ' this operation will clear the list
        Do While GridMarkingFiles.RowsCount > 0
            ' The count is tested before each removal.
            GridMarkingFiles.RemoveRow(GridMarkingFiles.CurrentRow)
        Loop

    End Sub

#End Region

#Region "Ok and cancel"

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        ' The array is resized to exactly one entry per row. With zero rows, ReDim to -1 gives an
        ' empty array, not Nothing.
        ReDim m_ProductionModeConfig.strMarkingFilesPathList(GridMarkingFiles.RowsCount() - 1)

        For i As Integer = 0 To GridMarkingFiles.RowsCount() - 1
            m_ProductionModeConfig.strMarkingFilesPathList(i) = CStr(GridMarkingFiles.Cell(i, 1).Text)
            ' The colours are compared through their ToString text. With clrAlreadyProcessed, a
            ' green cell matches "Color [LightGreen]".
            If GridMarkingFiles.Cell(i, 1).BackColor.ToString() = clrAlreadyProcessed.ToString() Then
                m_ProductionModeConfig.strMarkingFilesPathList(i) += "|"
            End If

            ' Update register for traceability
            RegEdit.keyproductionManualMarkingFiles.SetValue("MarkingFile" & i + 1, m_ProductionModeConfig.strMarkingFilesPathList(i))

        Next

        ' The caller reads DialogResult to tell whether the configuration was updated.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Only btnOk_Click writes to the configuration, so cancelling leaves its path list as it
        ' was when the form opened.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

#End Region

End Class
