' Edits the counters of one file in a grid, showing each counter's stored integer values as
' numeric, alphabetic, alphanumeric or hexadecimal text and turning that text back into integers
' on save. The constructor builds the digit tables and then calls LoadValues, which renames the
' DataTable columns, fills label arrays on m_UC and fills the grid so that grid row n+1 shows data
' row n. CellEnter saves a cell's old value, and CellLeave checks the new one against the
' counter's type and its start, current and end values, putting the old value back when a check
' fails. Apply calls SaveValues to write the grid into the caller's DataTable; OK closes without
' saving.
Imports System.Text.RegularExpressions
Imports TorroZa
Imports NorteDor
Imports UCConfiguration

Public Class frmFileCountersParameters

    Private MyDataTable As New DataTable
    Private m_tbSpecificCounters As DataTable
    ''' <summary>
    ''' Made in the constructor on btnApply with an interval of 500. Key presses and reset changes
    ''' start it, and Apply or Cancel stops it, as a sign that grid edits have not yet been written
    ''' to the table.
    ''' </summary>
    Private BlinkButton As CBlinkControl
    Private m_UC As UCTranslation.Uc
    ''' <summary>
    ''' Row describing the file. nupCountersCount_ValueChanged copies entries 4 and 29 of its
    ''' ItemArray into the Path and Filename columns of each new counter row.
    ''' </summary>
    Private m_dtrFile As DataRow
    ''' <summary>
    ''' The caller's table with one row per counter, whose columns are addressed by the constants
    ''' below. The form edits this same object in place, so rows added or removed and values saved
    ''' by SaveValues are seen by the caller.
    ''' </summary>
    Private m_dtFileCounters As DataTable
    ''' <summary>
    ''' Raw reset text per counter, indexed by data row and holding slots 0 to 4. LoadValues fills
    ''' it from the reset column, RAZ_Click replaces an entry, and SaveValues writes it back. The
    ''' grid shows only a translated label for it.
    ''' </summary>
    Private ResetString(4) As String
    Private Globalizer As New CGlobalize
    ''' <summary>
    ''' Snapshot of the cell being edited: the value it held on entry, its grid row and its column.
    ''' CellLeave uses m_exRow as the row it checks and uses m_exValue to put back a rejected entry.
    ''' An empty m_exValue means nothing is pending.
    ''' </summary>
    Private m_exValue As String = ""
    Private m_exRow As Integer = -1
    Private m_exCol As Integer = -1

    ''' <summary>
    ''' Lookup tables from digit value to character, filled by InitTabCarac: 26 letters, 36
    ''' alphanumeric digits and 16 hexadecimal digits, indexed 0 to 25, 0 to 35 and 0 to 15.
    ''' </summary>
    Private strCaracAlphabetic(25) As String
    Private strCaracAlphanumeric(35) As String
    Private strCaracHexadecimal(15) As String

    ''' <summary>
    ''' Column positions shared by m_dtFileCounters and the grid. The start value sits at 2, before
    ''' the current value at 3. Columns 10 to 15 are hidden in the grid but still carried through a
    ''' save.
    ''' </summary>
    Private Const COUNTER_NAME_COLUMN As Integer = 0
    Private Const COUNTER_TYPE_COLUMN As Integer = 1
    Private Const COUNTER_CURRENT_VALUE_COLUMN As Integer = 3
    Private Const COUNTER_START_VALUE_COLUMN As Integer = 2
    Private Const COUNTER_END_VALUE_COLUMN As Integer = 4
    Private Const COUNTER_INCREMENT_COLUMN As Integer = 5
    Private Const COUNTER_TYPEINC_COLUMN As Integer = 6
    Private Const COUNTER_LOTTYPE_COLUMN As Integer = 7
    Private Const COUNTER_BATCH_COLUMN As Integer = 8
    Private Const COUNTER_RESET_COLUMN As Integer = 9
    Private Const COUNTER_NTIMESMARKED_COLUMN As Integer = 10
    Private Const COUNTER_OLDTEAM_COLUMN As Integer = 11
    Private Const COUNTER_OLDWEEKDAY_COLUMN As Integer = 12
    Private Const COUNTER_PATH_COLUMN As Integer = 13
    Private Const COUNTER_FILENAME_COLUMN As Integer = 14
    Private Const COUNTER_MAXDIGITS_COLUMN As Integer = 15
    ''' <summary>
    ''' This is the highest column index, not a count. Dim sTemp(COLUMNS_COUNT) therefore gives 16
    ''' slots, 0 to 15, one for each column.
    ''' </summary>
    Private Const COLUMNS_COUNT As Integer = 15

    ''' <summary>
    ''' The order of calls matters. InitializeComponent must create the controls before anything
    ''' touches them, and the grid is filled before BlinkButton is made and before the buttons are
    ''' placed, so the grid's final height is known when they are positioned.
    ''' </summary>
    Public Sub New(ByVal oUC As UCTranslation.Uc, ByRef dtrFile As DataRow, ByRef dtFileCounters As DataTable, ByVal strLangage As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' attribution des parametres locaux
        m_UC = oUC
        ' The caller's row and table are held as given, so everything this form writes to them is
        ' visible to the caller without copying anything back.
        m_dtrFile = dtrFile
        m_dtFileCounters = dtFileCounters

        'Add any initialization after the InitializeComponent() call
        SetInterfaceLanguage()
        ' Must run before LoadValues, because LoadValues turns stored integers into text through
        ' ConvertFromIntegerTo*, which index the character tables this fills.
        InitTabCarac()
        LoadValues()
        BlinkButton = New CBlinkControl(btnApply, 500)
        ' Puts the Apply button 10 pixels below the bottom edge of the filled grid and lines
        ' Cancel up on the same row.
        btnApply.Top = dcgCounters.Top + dcgCounters.Height + 10
        btnCancel.Top = btnApply.Top

    End Sub

    '******************************************************************************************************************************
    '
    '   NAME : SetInterfaceLanguage
    '
    '   PURPOSE : Translates the user interface into the correct language
    '
    '******************************************************************************************************************************
    Private Sub SetInterfaceLanguage()

        '---------------------
        ' translate the interface
        '---------------------
        Globalizer.Globalize(Me)

    End Sub

    '******************************************************************************************************************************
    '
    '   NAME : LoadValues
    '
    '   PURPOSE : Loads the values stored in the database into the screen
    '
    '******************************************************************************************************************************
    Private Sub LoadValues()

        Dim iIndex As Integer
        Dim ReturnString() As String

        Dim strTypes As New Collection()
        Dim strIncrementTypes As New Collection()
        Dim strBatchTypes As New Collection()


        ' The controls stay disabled while the grid is rebuilt, and the Finally block turns them
        ' back on even if an exception stops the load partway.
        Me.Cursor = Cursors.WaitCursor
        nupCountersCount.Enabled = False
        dcgCounters.Visible = False
        dcgCounters.Enabled = False
        btnOk.Enabled = False
        btnCancel.Enabled = False
        Try
            Dim iWidth As Integer = 0

            ' chargement des données sur l'écran
            dcgCounters.ShowColumnsCaption = True

            With m_dtFileCounters

                ' Each column is renamed to a translated header. A format such as "{0,10}"
                ' right-aligns the text in a field of that width by padding it with spaces on the
                ' left, so "Type" becomes six spaces followed by "Type". The hidden columns get
                ' fixed names.
                .Columns(COUNTER_NAME_COLUMN).ColumnName = Globalizer.GetString("Number")
                .Columns(COUNTER_TYPE_COLUMN).ColumnName = String.Format("{0,10}", Globalizer.GetString("Type"))
                .Columns(COUNTER_CURRENT_VALUE_COLUMN).ColumnName = String.Format("{0,6}", Globalizer.GetString("Current"))
                .Columns(COUNTER_START_VALUE_COLUMN).ColumnName = String.Format("{0,6}", Globalizer.GetString("Start"))
                .Columns(COUNTER_END_VALUE_COLUMN).ColumnName = String.Format("{0,6}", Globalizer.GetString("End"))
                .Columns(COUNTER_INCREMENT_COLUMN).ColumnName = String.Format("{0,4}", Globalizer.GetString("Increment"))
                .Columns(COUNTER_TYPEINC_COLUMN).ColumnName = String.Format("{0,6}", Globalizer.GetString("Incrementing"))
                .Columns(COUNTER_LOTTYPE_COLUMN).ColumnName = String.Format("{0,6}", Globalizer.GetString("Batch") + "/" + Globalizer.GetString("Input"))
                .Columns(COUNTER_BATCH_COLUMN).ColumnName = String.Format("{0,8}", Globalizer.GetString("Batch"))
                .Columns(COUNTER_RESET_COLUMN).ColumnName = String.Format("{0,10}", Globalizer.GetString("Reset"))
                .Columns(COUNTER_NTIMESMARKED_COLUMN).ColumnName = "LotValue"
                .Columns(COUNTER_OLDTEAM_COLUMN).ColumnName = "OldTeam"
                .Columns(COUNTER_OLDWEEKDAY_COLUMN).ColumnName = "OldWeekDay"
                .Columns(COUNTER_PATH_COLUMN).ColumnName = "Path"
                .Columns(COUNTER_FILENAME_COLUMN).ColumnName = "Filename"
                .Columns(COUNTER_MAXDIGITS_COLUMN).ColumnName = "MaxDigits"

                ' The raw reset strings are kept apart from the grid, which only shows labels for
                ' them, so SaveValues can write each one back unchanged unless RAZ_Click replaced
                ' it.
                For iIndex = 0 To m_dtFileCounters.Rows.Count - 1
                    ResetString(iIndex) = m_dtFileCounters.Rows(iIndex).Item(COUNTER_RESET_COLUMN)
                Next
            End With

            ' These label arrays on m_UC are rebuilt on every load. Their order sets the integer
            ' codes stored in the table: SaveValues stores Array.IndexOf of the chosen label and
            ' LoadValues indexes back by that code. Reordering an array changes what every stored
            ' code means.
            ReDim m_UC.strCountersTypes(3)
            m_UC.strCountersTypes(0) = Globalizer.GetString("CounterTypeNumeric")
            m_UC.strCountersTypes(1) = Globalizer.GetString("CounterTypeAlphabetic")
            m_UC.strCountersTypes(2) = Globalizer.GetString("CounterTypeAlphanumeric")
            m_UC.strCountersTypes(3) = Globalizer.GetString("CounterTypeHexadecimal")

            ReDim m_UC.strCountersBatchTypes(1)
            m_UC.strCountersBatchTypes(0) = Globalizer.GetString("CounterBatchTypeBatch")
            m_UC.strCountersBatchTypes(1) = Globalizer.GetString("CounterBatchTypeInput")

            ReDim m_UC.strCountersIncrementTypes(1)
            m_UC.strCountersIncrementTypes(0) = Globalizer.GetString("CounterIncrementTypeEOB")
            m_UC.strCountersIncrementTypes(1) = Globalizer.GetString("CounterIncrementTypeEOF")

            ReDim m_UC.strCountersRAZTypes(7)
            m_UC.strCountersRAZTypes(0) = Globalizer.GetString("rbNever")
            m_UC.strCountersRAZTypes(1) = Globalizer.GetString("Year")
            m_UC.strCountersRAZTypes(2) = Globalizer.GetString("Month")
            m_UC.strCountersRAZTypes(3) = Globalizer.GetString("Week")
            m_UC.strCountersRAZTypes(4) = Globalizer.GetString("Day")
            m_UC.strCountersRAZTypes(5) = Globalizer.GetString("Hour")
            m_UC.strCountersRAZTypes(6) = Globalizer.GetString("Input")
            m_UC.strCountersRAZTypes(7) = Globalizer.GetString("Shifts")

            ' pour les combobox spécifiques de la datacontrolgrid

            For iIndex = 0 To m_UC.strCountersTypes.GetUpperBound(0)
                strTypes.Add(m_UC.strCountersTypes(iIndex))
            Next

            For iIndex = 0 To m_UC.strCountersIncrementTypes.GetUpperBound(0)
                strIncrementTypes.Add(m_UC.strCountersIncrementTypes(iIndex))
            Next

            For iIndex = 0 To m_UC.strCountersBatchTypes.GetUpperBound(0)
                strBatchTypes.Add(m_UC.strCountersBatchTypes(iIndex))
            Next


            ' The grid is filled from the table first, and then columns are turned into editors.
            ' The start, current and end text boxes are given m_UC.m_Machine.Counters.Length as
            ' their size argument.
            dcgCounters.Fill(m_dtFileCounters)
            dcgCounters.Columns(COUNTER_TYPE_COLUMN).Convert2ComboBox(CType(strTypes, Object), ComboBoxStyle.DropDownList)
            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).Convert2TextBox(m_UC.m_Machine.Counters.Length)
            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).Convert2TextBox(m_UC.m_Machine.Counters.Length)
            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).Convert2TextBox(m_UC.m_Machine.Counters.Length)
            dcgCounters.Columns(COUNTER_TYPEINC_COLUMN).Convert2ComboBox(CType(strIncrementTypes, Object), ComboBoxStyle.DropDownList)
            dcgCounters.Columns(COUNTER_LOTTYPE_COLUMN).Convert2ComboBox(CType(strBatchTypes, Object), ComboBoxStyle.DropDownList)
            dcgCounters.Columns(COUNTER_RESET_COLUMN).Convert2Button("...")


            ' The hidden columns stay in the grid so that SaveValues can read them back with
            ' GetCellString and return them to the table unchanged.
            dcgCounters.Columns(COUNTER_NTIMESMARKED_COLUMN).Hide(True)
            dcgCounters.Columns(COUNTER_OLDTEAM_COLUMN).Hide(True)
            dcgCounters.Columns(COUNTER_OLDWEEKDAY_COLUMN).Hide(True)
            dcgCounters.Columns(COUNTER_PATH_COLUMN).Hide(True)
            dcgCounters.Columns(COUNTER_FILENAME_COLUMN).Hide(True)
            dcgCounters.Columns(COUNTER_MAXDIGITS_COLUMN).Hide(True)

            ' Grid rows are offset by one from data rows, so data row iIndex is written at grid
            ' row iIndex + 1. The increment of each row is kept between -100 and 100.
            For iIndex = 0 To m_dtFileCounters.Rows.Count - 1

                dcgCounters.Columns(COUNTER_NAME_COLUMN).SetTextCellProperties(iIndex + 1, False, 3, 2)
                dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).SetNupBounds(iIndex + 1, -100, 100)

                ' The stored type is an integer code that indexes strCountersTypes. For example,
                ' code 2 shows the label built from "CounterTypeAlphanumeric". The Select below
                ' then picks the converter by matching that label.
                dcgCounters.Columns(COUNTER_TYPE_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersTypes(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_TYPE_COLUMN), Integer)))

                Select Case dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellValue(iIndex + 1)

                    Case m_UC.strCountersTypes(0)
                        ' Numeric values are left-padded with zeros to MaxDigits. With MaxDigits
                        ' 3, a stored current value of 1 shows as "001" and an end value of 999
                        ' shows as "999".
                        dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToNumeric(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_END_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer)))
                        dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToNumeric(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_CURRENT_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer)))
                        dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToNumeric(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_START_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer)))

                    Case m_UC.strCountersTypes(1)
                        dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToAlphabetic(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_END_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer)))
                        dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToAlphabetic(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_CURRENT_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer)))
                        ' The start value passes True, so it always has exactly MaxDigits letters,
                        ' and any higher letters are dropped. The current and end values get as
                        ' many letters as their size needs.
                        dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToAlphabetic(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_START_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer), True))

                    Case m_UC.strCountersTypes(2)
                        dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToAlphanumeric(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_END_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer)))
                        dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToAlphanumeric(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_CURRENT_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer)))
                        dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToAlphanumeric(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_START_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer), True))

                    Case m_UC.strCountersTypes(3)
                        dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToHexadecimal(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_END_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer)))
                        dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToHexadecimal(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_CURRENT_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer)))
                        dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(iIndex + 1, ConvertFromIntegerToHexadecimal(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_START_VALUE_COLUMN), Integer), CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN), Integer), True))

                End Select

                ' The increment type and batch/input type are stored as indexes into their label
                ' arrays. Batch-type counters get a batch range of 0 to 9999 and input-type
                ' counters a range of 0 to 7, the same ranges CellLeave sets when the type
                ' changes.
                dcgCounters.Columns(COUNTER_TYPEINC_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersIncrementTypes(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_TYPEINC_COLUMN), Integer)))
                dcgCounters.Columns(COUNTER_LOTTYPE_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersBatchTypes(CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_LOTTYPE_COLUMN), Integer)))
                If dcgCounters.Columns(COUNTER_LOTTYPE_COLUMN).GetCellValue(iIndex + 1) = m_UC.strCountersBatchTypes(0) Then
                    dcgCounters.Columns(COUNTER_BATCH_COLUMN).SetNupBounds(iIndex + 1, 0, 9999)
                ElseIf dcgCounters.Columns(COUNTER_LOTTYPE_COLUMN).GetCellValue(iIndex + 1) = m_UC.strCountersBatchTypes(1) Then
                    dcgCounters.Columns(COUNTER_BATCH_COLUMN).SetNupBounds(iIndex + 1, 0, 7)
                End If

                ' The reset text is split on commas. A first field of "D" shows label 0. Otherwise
                ' the second field picks the label: odd values up to 15 give 1, 2/6/10/14 give 2,
                ' 4/12 give 4, 8 gives 5, 16 gives 7, 32 gives 6, 64 gives 3, and anything else
                ' gives 0. For values up to 15 the lowest set bit decides: "6" gives the "Month"
                ' label and "12" the "Day" label.
                ReturnString = CType(m_dtFileCounters.Rows(iIndex).Item(COUNTER_RESET_COLUMN), String).Split(","c)
                If ReturnString(0) = "D" Then
                    dcgCounters.Columns(COUNTER_RESET_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersRAZTypes(0))
                Else
                    Select Case ReturnString(1)
                        Case "1", "3", "5", "7", "9", "11", "13", "15"
                            dcgCounters.Columns(COUNTER_RESET_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersRAZTypes(1))
                        Case "2", "6", "10", "14"
                            dcgCounters.Columns(COUNTER_RESET_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersRAZTypes(2))
                        Case "4", "12"
                            dcgCounters.Columns(COUNTER_RESET_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersRAZTypes(4))
                        Case "8"
                            dcgCounters.Columns(COUNTER_RESET_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersRAZTypes(5))
                        Case "16"
                            dcgCounters.Columns(COUNTER_RESET_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersRAZTypes(7))
                        Case "32"
                            dcgCounters.Columns(COUNTER_RESET_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersRAZTypes(6))
                        Case "64"
                            dcgCounters.Columns(COUNTER_RESET_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersRAZTypes(3))
                        Case Else
                            dcgCounters.Columns(COUNTER_RESET_COLUMN).SetCellValue(iIndex + 1, m_UC.strCountersRAZTypes(0))
                    End Select
                End If
            Next

            ' Tab order is set only after every column has been converted, so the new editors are
            ' included.
            dcgCounters.SetTabIndexes()

            ' A NumericUpDown raises ValueChanged only when its value really changes. When the row
            ' count differs from the control's value, the handler runs; it then finds the two
            ' equal, changes no rows and reloads once more.
            nupCountersCount.Value() = m_dtFileCounters.Rows.Count
            ' A fresh load has no pending edits. This line is skipped when an error jumps to the
            ' Catch block.
            btnApply.Enabled = False
            ' Only columns 0 to 9 are summed because columns 10 to 15 are hidden. The form is made
            ' 10 pixels wider than their total cell width.
            For iIndex = 0 To 9
                iWidth += CType(dcgCounters.Columns(iIndex).CellWidth, Integer)
            Next

            Me.Width = iWidth + 10

        Catch ex As Exception
            ' Load errors are shown in a message box and not passed on, so the form still opens
            ' with whatever was filled before the error.
            MsgBox("Error in LoadValues : " & ex.Message)
        Finally
            btnOk.Enabled = True
            btnCancel.Enabled = True
            dcgCounters.Enabled = True
            nupCountersCount.Enabled = True
            dcgCounters.Visible = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub 'LoadValues

    '******************************************************************************************************************************
    '
    '   NAME : SaveValues
    '
    '   PURPOSE : Saves the values from the screen into the database
    '
    '******************************************************************************************************************************
    Public Sub SaveValues()

        ' Copies every grid row back into the matching data row, turning display text into
        ' integers by counter type. Only btnApply_Click calls it here; OK and Cancel do not, so
        ' edits that were never applied are not written.
        Me.Cursor = Cursors.WaitCursor
        dcgCounters.Enabled = False
        btnOk.Enabled = False
        btnCancel.Enabled = False
        Try

            Dim iIndex As Integer

            ' récupération des données de la grille dans le dataset
            For iIndex = 0 To m_dtFileCounters.Rows.Count - 1

                Dim strCounterName As String

                ' The trailing "*" added by dcgCounters_GridKeyPress marks a row as edited. It is
                ' removed from the grid cell before the name is copied, so it never reaches the
                ' table.
                strCounterName = dcgCounters.Columns(COUNTER_NAME_COLUMN).GetCellString(iIndex + 1)
                If strCounterName.EndsWith("*") Then
                    dcgCounters.Columns(COUNTER_NAME_COLUMN).SetCellValue(iIndex + 1, strCounterName.Remove(strCounterName.Length - 1, 1))
                End If

                m_dtFileCounters.Rows(iIndex).Item(COUNTER_NAME_COLUMN) = dcgCounters.Columns(COUNTER_NAME_COLUMN).GetCellString(iIndex + 1)
                ' Array.IndexOf returns -1 when the cell text matches no label, and that -1 would
                ' be stored as the type code.
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_TYPE_COLUMN) = Array.IndexOf(m_UC.strCountersTypes, dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellString(iIndex + 1))

                Select Case dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellString(iIndex + 1)

                    Case m_UC.strCountersTypes(0)
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_CURRENT_VALUE_COLUMN) = CStr(CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(iIndex + 1), Integer))
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_START_VALUE_COLUMN) = CStr(CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(iIndex + 1), Integer))
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_END_VALUE_COLUMN) = CStr(CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(iIndex + 1), Integer))

                    Case m_UC.strCountersTypes(1)
                        ' Alphabetic text is read in base 26 with A as zero, so "AAB" is stored as
                        ' "1".
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_CURRENT_VALUE_COLUMN) = CStr(ConvertFromAlphabeticToInteger(CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(iIndex + 1), String)))
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_START_VALUE_COLUMN) = CStr(ConvertFromAlphabeticToInteger(CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(iIndex + 1), String)))
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_END_VALUE_COLUMN) = CStr(ConvertFromAlphabeticToInteger(CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(iIndex + 1), String)))

                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN) = CStr(ConvertFromHexadecimalToInteger(CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(iIndex + 1), String))).Length

                    Case m_UC.strCountersTypes(2)
                        ' Alphanumeric text is read in base 36, where 0 to 9 are worth 0 to 9 and
                        ' A to Z are worth 10 to 35.
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_CURRENT_VALUE_COLUMN) = CStr(ConvertFromAlphanumericToInteger(CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(iIndex + 1), String)))
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_START_VALUE_COLUMN) = CStr(ConvertFromAlphanumericToInteger(CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(iIndex + 1), String)))
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_END_VALUE_COLUMN) = CStr(ConvertFromAlphanumericToInteger(CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(iIndex + 1), String)))

                    Case m_UC.strCountersTypes(3)
                        ' Hexadecimal text is read in base 16, so "1F" is stored as "31".
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_CURRENT_VALUE_COLUMN) = CStr(ConvertFromHexadecimalToInteger(CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(iIndex + 1), String)))
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_START_VALUE_COLUMN) = CStr(ConvertFromHexadecimalToInteger(CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(iIndex + 1), String)))
                        m_dtFileCounters.Rows(iIndex).Item(COUNTER_END_VALUE_COLUMN) = CStr(ConvertFromHexadecimalToInteger(CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(iIndex + 1), String)))

                End Select

                m_dtFileCounters.Rows(iIndex).Item(COUNTER_INCREMENT_COLUMN) = dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).GetCellString(iIndex + 1)
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_TYPEINC_COLUMN) = Array.IndexOf(m_UC.strCountersIncrementTypes, dcgCounters.Columns(COUNTER_TYPEINC_COLUMN).GetCellString(iIndex + 1))
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_LOTTYPE_COLUMN) = Array.IndexOf(m_UC.strCountersBatchTypes, dcgCounters.Columns(COUNTER_LOTTYPE_COLUMN).GetCellString(iIndex + 1))
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_BATCH_COLUMN) = dcgCounters.Columns(COUNTER_BATCH_COLUMN).GetCellString(iIndex + 1)
                ' Reset text comes from ResetString, not from the grid, because the grid cell
                ' holds only a translated label.
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_RESET_COLUMN) = ResetString(iIndex)

                ' The hidden columns go back to the table unchanged, as LoadValues put them into
                ' the grid.
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_NTIMESMARKED_COLUMN) = dcgCounters.Columns(COUNTER_NTIMESMARKED_COLUMN).GetCellString(iIndex + 1)
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_OLDTEAM_COLUMN) = dcgCounters.Columns(COUNTER_OLDTEAM_COLUMN).GetCellString(iIndex + 1)
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_OLDWEEKDAY_COLUMN) = dcgCounters.Columns(COUNTER_OLDWEEKDAY_COLUMN).GetCellString(iIndex + 1)
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_PATH_COLUMN) = dcgCounters.Columns(COUNTER_PATH_COLUMN).GetCellString(iIndex + 1)
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_FILENAME_COLUMN) = dcgCounters.Columns(COUNTER_FILENAME_COLUMN).GetCellString(iIndex + 1)

                ' MaxDigits becomes the length of the start cell's text. For example, "001" or
                ' "AAA" gives 3. LoadValues uses this number to pad the start, current and end
                ' values of the row.
                m_dtFileCounters.Rows(iIndex).Item(COUNTER_MAXDIGITS_COLUMN) = CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(iIndex + 1), String).Length
            Next

        Catch ex As Exception
            MsgBox("Error in SaveValues : " & ex.Message)

        Finally
            btnOk.Enabled = True
            btnCancel.Enabled = True
            dcgCounters.Enabled = True
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    '******************************************************************************************************************************
    '
    '   NAME : RAZ_Click
    '
    '   PURPOSE : Displays a RAZ dialog for a given counter
    '
    '******************************************************************************************************************************
    Private Sub RAZ_Click(ByVal NumCounter As Integer)

        ' NumCounter is a data-row index. The dialog receives that counter's current reset text,
        ' and its title reads "K" followed by the index, matching the row names made in
        ' nupCountersCount_ValueChanged.
        Dim dlgSetRazTime As New frmSetRazDatetime(m_UC, ResetString(NumCounter))

        ' The row is marked edited and Apply starts blinking before the dialog opens, so this
        ' happens whether or not the user confirms.
        Me.dcgCounters_GridKeyPress()
        dlgSetRazTime.Text = "K" + CType(NumCounter, String)
        If dlgSetRazTime.ShowDialog() = DialogResult.OK Then

            ' On OK, the raw text is stored for SaveValues and the dialog's mode label is shown in
            ' grid row NumCounter + 1.
            ResetString(NumCounter) = dlgSetRazTime.RAZString
            Dim CellText As String = dlgSetRazTime.RAZMode
            dcgCounters.Columns(COUNTER_RESET_COLUMN).SetCellValue(NumCounter + 1, CellText)
            BlinkButton.StartBlinking()
        End If
        ' Forms shown with ShowDialog are not disposed when they close, so the dialog is disposed
        ' here.
        dlgSetRazTime.Dispose()

    End Sub

    '******************************************************************************************************************************
    '
    '   NAME : btnOk_Click
    '
    '   PURPOSE : Quits the dialog box
    '
    '******************************************************************************************************************************
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Closes without calling SaveValues. Only Apply writes grid edits into the table.
        Me.Close()
    End Sub

    '******************************************************************************************************************************
    '
    '   NAME : btnApply_Click
    '
    '   PURPOSE : Saves values and disables the Apply button
    '
    '******************************************************************************************************************************
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' SaveValues runs first; then Apply is disabled and the blinking is stopped to show there
        ' is nothing pending.
        SaveValues()
        btnApply.Enabled = False
        BlinkButton.StopBlinking()

    End Sub

    '******************************************************************************************************************************
    '
    '   NAME : btnCancel_Click
    '
    '   PURPOSE : Clears the datatable, repopulates the datagrid and closes the dialog box
    '
    '******************************************************************************************************************************
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' LoadValues rebuilds the grid from m_dtFileCounters, so edits made since the last Apply
        ' are dropped. Values already applied, and rows added or removed with nupCountersCount,
        ' stay in the caller's table.
        MyDataTable.Clear()
        LoadValues()
        BlinkButton.StopBlinking()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The RowNumber received here is one more than the grid row used by GetCellValue and
    ''' SetCellValue, and two more than the data row. Entering RowNumber 3 means grid row 2, data
    ''' row 1, which is the counter named K1.
    ''' </summary>
    Private Sub dcgCounters_CellEnter(ByVal RowNumber As Integer, ByVal ColNumber As Integer) Handles dcgCounters.CellEnter

        ' A non-empty m_exValue means a cell's previous value is already saved, so nothing new is
        ' captured for that same cell until CellLeave clears it.
        If m_exValue = "" OrElse RowNumber - 1 <> m_exRow OrElse ColNumber <> m_exCol Then
            m_exCol = ColNumber

            ' The old value is saved for the type, batch/input type, start, current, end and
            ' increment columns. Name, batch and increment-type cells save nothing, but m_exCol is
            ' still updated.
            Select Case ColNumber

                Case COUNTER_NAME_COLUMN


                Case COUNTER_TYPE_COLUMN
                    m_exValue = dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellValue(RowNumber - 1)
                    m_exRow = RowNumber - 1

                Case COUNTER_LOTTYPE_COLUMN
                    m_exValue = dcgCounters.Columns(COUNTER_LOTTYPE_COLUMN).GetCellValue(RowNumber - 1)
                    m_exRow = RowNumber - 1

                Case COUNTER_BATCH_COLUMN


                Case COUNTER_START_VALUE_COLUMN
                    m_exValue = dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(RowNumber - 1)
                    m_exRow = RowNumber - 1

                Case COUNTER_CURRENT_VALUE_COLUMN
                    m_exValue = dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(RowNumber - 1)
                    m_exRow = RowNumber - 1

                Case COUNTER_END_VALUE_COLUMN
                    m_exValue = dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(RowNumber - 1)
                    m_exRow = RowNumber - 1

                Case COUNTER_INCREMENT_COLUMN
                    m_exValue = dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).GetCellValue(RowNumber - 1)
                    m_exRow = RowNumber - 1

                Case COUNTER_TYPEINC_COLUMN


                Case COUNTER_RESET_COLUMN
                    ' Entering the reset cell opens the reset dialog at once for data row
                    ' RowNumber - 2; there is no typing in that cell.
                    RAZ_Click(RowNumber - 2)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Every check uses m_exRow, the row saved by CellEnter, not the RowNumber passed in. Each
    ''' failed check shows a message, writes m_exValue back into the cell and exits before the
    ''' snapshot is cleared.
    ''' </summary>
    Private Sub dcgCounters_CellLeave(ByVal RowNumber As Integer, ByVal ColNumber As Integer) Handles dcgCounters.CellLeave

        Select Case ColNumber

            Case COUNTER_NAME_COLUMN

            Case COUNTER_TYPE_COLUMN
                ' A changed type resets the row to that type's default range with an increment of
                ' 1: numeric gets 001 to 999, alphabetic gets AAA to ZZZ, alphanumeric gets 001 to
                ' ZZZ and hexadecimal gets 001 to FFF. The values are always in order, so they
                ' pass the checks below.
                If dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellValue(m_exRow) <> m_exValue Then
                    Select Case dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellValue(m_exRow)
                        Case m_UC.strCountersTypes(0)
                            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, "001")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, "001")
                            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, "999")
                            dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).SetCellValue(m_exRow, 1)
                        Case m_UC.strCountersTypes(1)
                            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, "AAA")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, "AAA")
                            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, "ZZZ")
                            dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).SetCellValue(m_exRow, 1)
                        Case m_UC.strCountersTypes(2)
                            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, "001")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, "001")
                            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, "ZZZ")
                            dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).SetCellValue(m_exRow, 1)
                        Case m_UC.strCountersTypes(3)
                            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, "001")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, "001")
                            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, "FFF")
                            dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).SetCellValue(m_exRow, 1)
                    End Select
                End If

            Case COUNTER_LOTTYPE_COLUMN
                ' A changed batch/input type resets the batch value and its range. Batch type gets
                ' 1 with a range of 0 to 9999, and input type gets 0 with a range of 0 to 7, the
                ' same ranges LoadValues uses.
                If dcgCounters.Columns(COUNTER_LOTTYPE_COLUMN).GetCellValue(m_exRow) <> m_exValue Then
                    Select Case dcgCounters.Columns(COUNTER_LOTTYPE_COLUMN).GetCellValue(m_exRow)
                        Case m_UC.strCountersBatchTypes(0)
                            dcgCounters.Columns(COUNTER_BATCH_COLUMN).SetCellValue(m_exRow, 1)
                            dcgCounters.Columns(COUNTER_BATCH_COLUMN).SetNupBounds(m_exRow, 0, 9999)
                        Case m_UC.strCountersBatchTypes(1)
                            dcgCounters.Columns(COUNTER_BATCH_COLUMN).SetCellValue(m_exRow, 0)
                            dcgCounters.Columns(COUNTER_BATCH_COLUMN).SetNupBounds(m_exRow, 0, 7)
                    End Select
                End If

            Case COUNTER_BATCH_COLUMN

            ' The new start value is checked first for the type's character set. Each pattern uses
            ' "*", so an empty cell also matches.
            Case COUNTER_START_VALUE_COLUMN
                Select Case dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellValue(m_exRow)

                    Case m_UC.strCountersTypes(0)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), "(^[0-9]*$)").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                    Case m_UC.strCountersTypes(1)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), "^[A-Z]*$").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                    Case m_UC.strCountersTypes(2)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), "(^([0-9]|[A-Z])*$)").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                    Case m_UC.strCountersTypes(3)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), "(^([0-9]|[A-F])*$)").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                End Select

                ' The sign of the increment sets the direction. At zero or above the row must keep
                ' start ≤ current ≤ end; below zero that order is reversed.
                If dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).GetCellValue(m_exRow) >= 0 Then
                    If dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow) > dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow) Then
                        ' Instead of rejecting the new start, a current value whose extra leading
                        ' characters are zeros is shortened one character at a time until start no
                        ' longer exceeds it, when that is possible; otherwise the start is rejected.
                        If CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).StartsWith("0") AndAlso CanShortenCurrent(CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), String), CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String)) Then
                            ' Example: start "02" and current "005". CanShortenCurrent sees the
                            ' extra leading "0" and finds that "02" does not exceed "05", so one
                            ' pass trims current to "05" and the loop stops.
                            Do
                                dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).Substring(1))
                            Loop Until dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow) <= dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow)
                            Exit Sub
                        Else
                            MsgBox("Error on K" & m_exRow - 1 & " start value")
                            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If
                    Else
                        ' A start value longer than the current value is accepted by left-padding
                        ' both current and end with "0" until they are as long as start. For
                        ' example, start "001" with current "05" and end "99" gives current "005"
                        ' and end "099".
                        If CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), String).Length > CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).Length Then
                            Do Until CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).Length = CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), String).Length
                                dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, "0" + dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow))
                            Loop
                            Do Until CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow), String).Length = CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), String).Length
                                dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, "0" + dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow))
                            Loop
                            Exit Sub
                        End If
                    End If
                Else
                    ' Counting down, the start must be at least the current value and no shorter
                    ' than it.
                    If dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow) < dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow) Then
                        MsgBox("Error on K" & m_exRow - 1 & " start value")
                        dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                        Exit Sub
                    Else
                        If CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), String).Length < CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).Length Then
                            MsgBox("Error on K" & m_exRow - 1 & " start value's length")
                            dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If
                    End If
                End If

            ' A new current value gets the same character-set check as the start value before it
            ' is compared with start and end.
            Case COUNTER_CURRENT_VALUE_COLUMN
                Select Case dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellValue(m_exRow)

                    Case m_UC.strCountersTypes(0)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), "(^[0-9]*$)").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                    Case m_UC.strCountersTypes(1)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), "^[A-Z]*$").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                    Case m_UC.strCountersTypes(2)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), "(^([0-9]|[A-Z])*$)").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                    Case m_UC.strCountersTypes(3)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), "(^([0-9]|[A-F])*$)").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                End Select

                If dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).GetCellValue(m_exRow) >= 0 Then
                    If dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow) > dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow) Then
                        MsgBox("Error on K" & m_exRow - 1 & " current value")
                        dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                        Exit Sub
                    Else
                        If CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).Length > CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow), String).Length Then
                            MsgBox("Error on K" & m_exRow - 1 & " current value's length")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If
                    End If
                    ' For numeric counters, current and start are compared as Integers, so "10" is
                    ' correctly not below "9". A text comparison would put "10" first. The other
                    ' types compare the cell values directly.
                    If (dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellValue(m_exRow) = m_UC.strCountersTypes(0) AndAlso CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), Integer) < CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), Integer)) OrElse (dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellValue(m_exRow) <> m_UC.strCountersTypes(0) AndAlso dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow) < dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow)) Then
                        MsgBox("Error on K" & m_exRow - 1 & " current value")
                        dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                        Exit Sub
                    Else
                        If CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).Length < CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), String).Length Then
                            MsgBox("Error on K" & m_exRow - 1 & " current value's length")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If
                    End If
                Else
                    ' Counting down, the current value must lie between end and start and not be
                    ' shorter than end or longer than start.
                    If dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow) < dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow) Then
                        MsgBox("Error on K" & m_exRow - 1 & " current value")
                        dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                        Exit Sub
                    Else
                        If CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).Length < CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow), String).Length Then
                            MsgBox("Error on K" & m_exRow - 1 & " current value's length")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If
                    End If
                    If dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow) > dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow) Then
                        MsgBox("Error on K" & m_exRow - 1 & " current value")
                        dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                        Exit Sub
                    Else
                        If CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).Length > CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), String).Length Then
                            MsgBox("Error on K" & m_exRow - 1 & " current value's length")
                            dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If
                    End If
                End If

            ' A new end value is checked for the type's character set and then against the current
            ' value, in the order set by the increment's sign.
            Case COUNTER_END_VALUE_COLUMN
                Select Case dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellValue(m_exRow)

                    Case m_UC.strCountersTypes(0)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow), "(^[0-9]*$)").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                    Case m_UC.strCountersTypes(1)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow), "^[A-Z]*$").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                    Case m_UC.strCountersTypes(2)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow), "(^([0-9]|[A-Z])*$)").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                    Case m_UC.strCountersTypes(3)
                        If Not Regex.Match(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow), "(^([0-9]|[A-F])*$)").Success Then
                            MsgBox("Error on K" & m_exRow - 1 & " format")
                            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If

                End Select

                ' Counting up, the end must be at least the current value and at least as long;
                ' counting down, it must be at most the current value and no longer.
                If dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).GetCellValue(m_exRow) >= 0 Then
                    If dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow) < dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow) Then
                        MsgBox("Error on K" & m_exRow - 1 & " end value")
                        dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                        Exit Sub
                    Else
                        If CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow), String).Length < CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).Length Then
                            MsgBox("Error on K" & m_exRow - 1 & " end value's length")
                            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If
                    End If
                Else
                    If dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow) > dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow) Then
                        MsgBox("Error on K" & m_exRow - 1 & " end value")
                        dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                        Exit Sub
                    Else
                        If CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow), String).Length > CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String).Length Then
                            MsgBox("Error on K" & m_exRow - 1 & " end value's length")
                            dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, m_exValue)
                            Exit Sub
                        End If
                    End If
                End If

            Case COUNTER_INCREMENT_COLUMN
                ' And binds tighter than OrElse, so this is true only when the increment changes
                ' sign compared with the saved m_exValue. Then start and end are swapped and
                ' current is written back unchanged. For example, 001 to 999 with increment 1
                ' changed to -1 becomes 999 to 001.
                If dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).GetCellValue(m_exRow) >= 0 And CDbl(m_exValue) < 0 OrElse dcgCounters.Columns(COUNTER_INCREMENT_COLUMN).GetCellValue(m_exRow) < 0 And CDbl(m_exValue) >= 0 Then
                    Dim exStart, exCurrent, exEnd As String
                    exStart = CType(dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).GetCellValue(m_exRow), String)
                    exCurrent = CType(dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).GetCellValue(m_exRow), String)
                    exEnd = CType(dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).GetCellValue(m_exRow), String)
                    dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetCellValue(m_exRow, exEnd)
                    dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetCellValue(m_exRow, exCurrent)
                    dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetCellValue(m_exRow, exStart)
                End If

            Case COUNTER_TYPEINC_COLUMN

            Case COUNTER_RESET_COLUMN

        End Select

        ' Reached only when no check above exits early. The Exit Sub paths keep m_exValue and
        ' m_exRow, and CellEnter captures again only when another cell is entered.
        m_exValue = ""

    End Sub

    ''' <summary>
    ''' Sets the start, current and end text cells of one grid row from its type label. The last
    ''' argument equals the type's index in strCountersTypes, and m_UC.m_Machine.Counters.Length is
    ''' passed as the size for every type.
    ''' </summary>
    Private Sub SetValuesTextBoxProperties(ByVal RowNumber As Integer)

        Select Case dcgCounters.Columns(COUNTER_TYPE_COLUMN).GetCellString(RowNumber)

            Case m_UC.strCountersTypes(0)
                dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 0)
                dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 0)
                dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 0)

            Case m_UC.strCountersTypes(1)
                dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 1)
                dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 1)
                dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 1)

            Case m_UC.strCountersTypes(2)
                dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 2)
                dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 2)
                dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 2)

            Case m_UC.strCountersTypes(3)
                dcgCounters.Columns(COUNTER_CURRENT_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 3)
                dcgCounters.Columns(COUNTER_START_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 3)
                dcgCounters.Columns(COUNTER_END_VALUE_COLUMN).SetTextCellProperties(RowNumber, True, m_UC.m_Machine.Counters.Length, 3)

        End Select

    End Sub

    ''' <summary>
    ''' Any key press in the grid, and every call from RAZ_Click, enables Apply, makes it blink and
    ''' adds one "*" to the current row's name. The EndsWith check keeps repeated presses from
    ''' adding more than one.
    ''' </summary>
    Private Sub dcgCounters_GridKeyPress() Handles dcgCounters.GridKeyPress

        btnApply.Enabled = True

        Dim strCounterName As String
        strCounterName = dcgCounters.Columns(COUNTER_NAME_COLUMN).GetCellString(dcgCounters.GetCurrentRow)
        If Not strCounterName.EndsWith("*") Then
            dcgCounters.Columns(COUNTER_NAME_COLUMN).SetCellValue(dcgCounters.GetCurrentRow, strCounterName + "*")
        End If
        BlinkButton.StartBlinking()
    End Sub

    Private Sub nupCountersCount_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nupCountersCount.ValueChanged

        ' One slot per column, 0 to 15, holding the values of a new row in column order.
        Dim sTemp(COLUMNS_COUNT) As String

        btnApply.Enabled = True
        If nupCountersCount.Value() < m_dtFileCounters.Rows.Count Then

            ' Dropping the control's value by one removes the row whose index equals the new
            ' value, which is the last one: going from 4 to 3 removes data row 3.
            m_dtFileCounters.Rows.RemoveAt(nupCountersCount.Value())

        ElseIf nupCountersCount.Value() > m_dtFileCounters.Rows.Count Then

            ' The new row is named from its data index: raising the count to 4 names the new row
            ' "k3". Its defaults are type code 0, values 1 to 999, increment 1, increment-type
            ' code 1 and batch/input code 0.
            sTemp(COUNTER_NAME_COLUMN) = "k" + (nupCountersCount.Value() - 1).ToString
            sTemp(COUNTER_TYPE_COLUMN) = "0"
            sTemp(COUNTER_CURRENT_VALUE_COLUMN) = "1"
            sTemp(COUNTER_START_VALUE_COLUMN) = "1"
            sTemp(COUNTER_END_VALUE_COLUMN) = "999"
            sTemp(COUNTER_INCREMENT_COLUMN) = 1
            sTemp(COUNTER_TYPEINC_COLUMN) = "1"
            sTemp(COUNTER_LOTTYPE_COLUMN) = "0"
            sTemp(COUNTER_BATCH_COLUMN) = 1
            ' The default reset text begins with "D", which LoadValues shows as label 0.
            sTemp(COUNTER_RESET_COLUMN) = "D,0,0,1,1,0,0,0"
            sTemp(COUNTER_NTIMESMARKED_COLUMN) = "0"
            sTemp(COUNTER_OLDTEAM_COLUMN) = "0"
            sTemp(COUNTER_OLDWEEKDAY_COLUMN) = "5"
            sTemp(COUNTER_PATH_COLUMN) = m_dtrFile.ItemArray(4)
            sTemp(COUNTER_FILENAME_COLUMN) = m_dtrFile.ItemArray(29)
            ' A MaxDigits of 3 makes the new row's start "1" and end "999" show as "001" and "999"
            ' when LoadValues pads them.
            sTemp(COUNTER_MAXDIGITS_COLUMN) = 3
            m_dtFileCounters.Rows.Add(sTemp)
        End If
        ' The grid is rebuilt from the changed table, and LoadValues sets the control's value back
        ' to the row count.
        LoadValues()

    End Sub

    ''' <summary>
    ''' True when current is longer than start, its extra leading characters are all "0", and
    ''' start does not exceed the remaining characters of current.
    ''' </summary>
    Private Function CanShortenCurrent(ByVal sStart As String, ByVal sCurrent As String) As Boolean
        ' Example: start "02" and current "005". The leftover prefix "0" trims to empty, and "02"
        ' ≤ "05" as text, so the result is True. Start "05" with current "003" gives False because
        ' "05" > "03". A current that is not longer than start also gives False.
        If sStart Is Nothing OrElse sCurrent Is Nothing OrElse sCurrent.Length <= sStart.Length Then Return False
        Return sCurrent.Substring(0, sCurrent.Length - sStart.Length).Trim("0"c) = "" AndAlso sStart <= sCurrent.Substring(sCurrent.Length - sStart.Length)
    End Function

    ''' <summary>
    ''' ChrW(i + 65) gives "A" to "Z". ChrW(i + 55) for i from 10 gives "A" onward, because 10 + 55
    ''' = 65. The digit slots take Integer i, which is stored as the text "0" to "9".
    ''' </summary>
    Private Sub InitTabCarac()
        Dim i As Integer

        For i = 0 To 25
            strCaracAlphabetic(i) = ChrW(i + 65)
        Next

        For i = 0 To 9
            strCaracAlphanumeric(i) = i
        Next
        For i = 10 To 35
            strCaracAlphanumeric(i) = ChrW(i + 55)
        Next

        For i = 0 To 9
            strCaracHexadecimal(i) = i
        Next
        For i = 10 To 15
            strCaracHexadecimal(i) = ChrW(i + 55)
        Next
    End Sub

    ''' <summary>
    ''' Reads the text as base 26 with "A" worth 0, most significant letter first. "BA" gives 1×26 +
    ''' 0 = 26. Leading "A"s add nothing, just as leading zeros add nothing to a number.
    ''' </summary>
    Private Function ConvertFromAlphabeticToInteger(ByVal AlphabeticString As String) As Integer

        Dim Current As String
        Dim Index As Integer
        Dim iValue As Integer = 0
        Dim Base As Integer

        Base = AlphabeticString.Length()
        For Index = 0 To AlphabeticString.Length - 1

            Current = AlphabeticString.Substring(Index, 1)
            ' The powers are computed as Double with ^ and then added into an Integer.
            iValue += (AscW(Current) - 65) * (26 ^ (Base - 1))

            Base -= 1
        Next

        Return iValue

    End Function

    ''' <summary>
    ''' Reads the text as base 36, where "0" to "9" are worth 0 to 9 and "A" to "Z" are worth 10 to
    ''' 35. "1Z" gives 1×36 + 35 = 71. A character outside both ranges adds nothing but still takes
    ''' a place.
    ''' </summary>
    Private Function ConvertFromAlphanumericToInteger(ByVal AlphanumericString As String) As Integer

        Dim Current As String
        Dim Index As Integer
        Dim iValue As Integer = 0
        Dim Base As Integer

        Base = AlphanumericString.Length()

        For Index = 0 To AlphanumericString.Length - 1

            Current = AlphanumericString.Substring(Index, 1)
            If Current >= "0" AndAlso Current <= "9" Then
                iValue += (AscW(Current) - 48) * (36 ^ (Base - 1))
            ElseIf Current >= "A" AndAlso Current <= "Z" Then
                iValue += (AscW(Current) - 55) * (36 ^ (Base - 1))
            End If
            Base -= 1
        Next

        Return iValue

    End Function

    ''' <summary>
    ''' Reads the text as base 16, where "A" to "F" are worth 10 to 15. "1F" gives 1×16 + 15 = 31. A
    ''' character outside these ranges adds nothing but still takes a place.
    ''' </summary>
    Private Function ConvertFromHexadecimalToInteger(ByVal HexadecimalString As String) As Integer

        Dim Current As String
        Dim Index As Integer
        Dim iValue As Integer = 0
        Dim Base As Integer

        Base = HexadecimalString.Length()

        For Index = 0 To HexadecimalString.Length - 1

            Current = HexadecimalString.Substring(Index, 1)
            If Current >= "0" AndAlso Current <= "9" Then
                iValue += (AscW(Current) - 48) * (16 ^ (Base - 1))
            ElseIf Current >= "A" AndAlso Current <= "F" Then
                iValue += (AscW(Current) - 55) * (16 ^ (Base - 1))
            End If
            Base -= 1
        Next

        Return iValue

    End Function

    ''' <summary>
    ''' Left-pads with "0" until the text has at least iMaxDigits characters. Longer values are
    ''' returned as they are, so 1234 with 3 stays "1234".
    ''' </summary>
    Private Function ConvertFromIntegerToNumeric(ByVal iNumeric As Integer, ByVal iMaxDigits As Integer) As String

        Dim sNumeric As String = iNumeric

        Do Until sNumeric.Length >= iMaxDigits
            sNumeric = "0" & sNumeric
        Loop

        Return sNumeric
    End Function

    ''' <summary>
    ''' Writes the value in base 26 with letters, least significant digit first, then reverses it.
    ''' Without StartValue it uses as many letters as the value needs and then pads with "A" to
    ''' iMaxDigits. With StartValue it keeps exactly iMaxDigits letters: 17576 with 3 gives "BAAA"
    ''' normally but "AAA" as a start value.
    ''' </summary>
    Private Function ConvertFromIntegerToAlphabetic(ByVal iAlphabetic As Integer, ByVal iMaxDigits As Integer, Optional ByVal StartValue As Boolean = False) As String

        Dim index As Integer = 0
        Dim tabAlphabetic() As String
        Dim sAlphabetic As String
        Dim iInternalAlphabetic As Integer = iAlphabetic

        If Not StartValue Then
            Do
                ReDim Preserve tabAlphabetic(index)
                tabAlphabetic(index) = iInternalAlphabetic Mod 26
                ' Dividing and taking Math.Floor keeps the whole part, so 27 gives 1 and the next
                ' digit comes from that.
                iInternalAlphabetic = Math.Floor(iInternalAlphabetic / 26)
                index += 1
            Loop While iInternalAlphabetic >= 1
        Else
            ReDim tabAlphabetic(iMaxDigits - 1)
            For index = 0 To iMaxDigits - 1
                tabAlphabetic(index) = (iInternalAlphabetic Mod 26)
                iInternalAlphabetic = Math.Floor(iInternalAlphabetic / 26)
            Next
        End If

        ' Digits were stored least significant first, so walking the array backwards puts the most
        ' significant letter first. The value 1 gives "B", which padding turns into "AAB" with 3
        ' digits.
        For index = tabAlphabetic.Length - 1 To 0 Step -1
            sAlphabetic = sAlphabetic & strCaracAlphabetic(tabAlphabetic(index))
        Next

        Do Until sAlphabetic.Length >= iMaxDigits
            sAlphabetic = "A" & sAlphabetic
        Loop

        Return sAlphabetic

    End Function

    ''' <summary>
    ''' Same method as the alphabetic version but in base 36, with padding by "0". 71 with 3 digits
    ''' gives "01Z". With StartValue only the low iMaxDigits digits are kept.
    ''' </summary>
    Private Function ConvertFromIntegerToAlphanumeric(ByVal iAlphanum As Integer, ByVal iMaxDigits As Integer, Optional ByVal StartValue As Boolean = False) As String

        Dim index As Integer = 0
        Dim tabAlphanumeric() As String
        Dim sAlphanumeric As String
        Dim iInternalAlphanumeric As Integer = iAlphanum

        If Not StartValue Then
            Do
                ReDim Preserve tabAlphanumeric(index)
                tabAlphanumeric(index) = iInternalAlphanumeric Mod 36
                iInternalAlphanumeric = Math.Floor(iInternalAlphanumeric / 36)
                index += 1
            Loop While iInternalAlphanumeric >= 1
        Else
            ReDim tabAlphanumeric(iMaxDigits - 1)
            For index = 0 To iMaxDigits - 1
                tabAlphanumeric(index) = (iInternalAlphanumeric Mod 36)
                iInternalAlphanumeric = Math.Floor(iInternalAlphanumeric / 36)
            Next
        End If

        For index = tabAlphanumeric.Length - 1 To 0 Step -1
            sAlphanumeric = sAlphanumeric & strCaracAlphanumeric(tabAlphanumeric(index))
        Next

        Do Until sAlphanumeric.Length >= iMaxDigits
            sAlphanumeric = "0" & sAlphanumeric
        Loop

        Return sAlphanumeric

    End Function

    ''' <summary>
    ''' Same method in base 16. The array first sized to iMaxDigits is resized by both branches
    ''' before use. 31 with 3 digits gives "01F", and with StartValue only the low iMaxDigits digits
    ''' are kept.
    ''' </summary>
    Private Function ConvertFromIntegerToHexadecimal(ByVal iHexadecimal As Integer, ByVal iMaxDigits As Integer, Optional ByVal StartValue As Boolean = False) As String

        Dim index As Integer = 0
        Dim tabHexadecimal(iMaxDigits - 1) As String
        Dim sHexadecimal As String
        Dim iInternalHexadecimal As Integer = iHexadecimal

        If Not StartValue Then
            Do
                ReDim Preserve tabHexadecimal(index)
                tabHexadecimal(index) = iInternalHexadecimal Mod 16
                iInternalHexadecimal = Math.Floor(iInternalHexadecimal / 16)
                index += 1
            Loop While iInternalHexadecimal >= 1
        Else
            ReDim tabHexadecimal(iMaxDigits - 1)
            For index = 0 To iMaxDigits - 1

                tabHexadecimal(index) = (iInternalHexadecimal Mod 16)
                iInternalHexadecimal = Math.Floor(iInternalHexadecimal / 16)
            Next
        End If

        For index = tabHexadecimal.Length - 1 To 0 Step -1
            sHexadecimal = sHexadecimal & strCaracHexadecimal(tabHexadecimal(index))
        Next

        Do Until sHexadecimal.Length >= iMaxDigits
            sHexadecimal = "0" & sHexadecimal
        Loop

        Return sHexadecimal

    End Function

End Class
