' Handles a marking file's run-time work: turning block text into display strings, sending
' generated programs to m_Uc, relaying m_Uc's marking events, writing history logs, and keeping
' graphics view settings. DataEvaluation fills strTextEvaluation, and ASCIILogFile and
' ExcelLogFile read it later, so evaluation has to run before WriteHistoFile for the log to show
' current text. MarkedTextReceived adds to strHistoData and MdbHistoFile writes it out together
' with PCDate, which RefreshPCDateStructure must refresh beforehand. DefineCUHandlers and
' RemoveCUHandlers must be called in pairs, because every extra AddHandler makes each relayed
' event fire once more.
#Region " Option & Imports "
Option Explicit On 

Imports System
Imports System.Drawing
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports TFFont.CFont
Imports CommonStructure.CCount
Imports CommonStructure.CGraphics
Imports CommonStructure.CFile
Imports CommonStructure.CUStatus
Imports CommonStructure.ApplicationParameters
Imports CommonStructure.CProduct
Imports CommonStructure.MethodsProvider
Imports TorroZa.TotalCounterBitmap
Imports TorroZa.ProgressBarBmp
Imports UCConfiguration.Uc
Imports System.Globalization
Imports NorteDor.CGlobalize
Imports TFLogo.CLogo
Imports System.IO
Imports System.IO.Ports
Imports System.Math
Imports CommonStructure
Imports Database

#End Region

Partial Public Class MarkingFile
    Inherits System.Windows.Forms.UserControl

#Region " Declarations "

    ''' <summary>
    ''' Row whose "HistoFrequency" value picks the file name and table name in MdbHistoFile.
    ''' </summary>
    Private dtrHistoInformation As DataRow          'Information to log

    ''' <summary>
    ''' File variables table; it goes to m_Uc.TextEvaluation only on UC200, and to
    ''' ConvertToTextFileFormat in IndependentMarking.
    ''' </summary>
    Private m_dtFileVariables As DataTable           'Access to the variables 

    ''' <summary>
    ''' Set by MarkingFile_SizeChanged as control height divided by block height, rounded down.
    ''' </summary>
    Private iMaxNumberOfBlocksToDisplay As Integer              'Maximum number of blocks to display
    ''' <summary>
    ''' Grows by one entry per MarkedTextReceived, and nothing here clears it; MdbHistoFile writes
    ''' entry i to column "Data" &amp; i.
    ''' </summary>
    Private strHistoData() As String                'History during markings
    ''' <summary>
    ''' String snapshot of the PC clock; it is only as current as the last RefreshPCDateStructure
    ''' call.
    ''' </summary>
    Private PCDate As PCDateStruct
    ''' <summary>
    ''' When visible, it is closed by MarkingStopped (older versions only) and by
    ''' MarkingStopAcquited before any error is shown.
    ''' </summary>
    Private frmMarkingProgress As frmMarkingProgress 'progress bar during printing

#End Region

#Region " Events "

#End Region

#Region " Variables "

#End Region

#Region " Constants "

    ''' <summary>
    ''' One evaluated display string per row of tbBlock, indexed like the rows; the log writers
    ''' output at most its first 100 entries.
    ''' </summary>
    Private strTextEvaluation() As String
#End Region

#Region " Properties "

#End Region

#Region " Methods "

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Rebuilds strTextEvaluation from scratch: the TEXT column of each block row is parsed into a
    ''' command collection, and slot i is passed to m_Uc.TextEvaluation to receive that block's
    ''' evaluated text.
    ''' </summary>
    Private Sub DataEvaluation()

        Dim i As Integer
        ' With an empty tbBlock this is -1, so the ReDim below makes a zero-length array and the
        ' loop does not run; the log writers then see an upper bound of -1 and write all 100 block
        ' fields empty.
        Dim iLastBlock As Integer = tbBlock.Rows.Count - 1

        ReDim Me.strTextEvaluation(iLastBlock)
        ' ReDim without Preserve gives 10 zeroed elements (0 to 9), so counter increments from an
        ' earlier evaluation are discarded before this pass.
        ReDim m_Uc.iCountersEOBIncrement(9)

        For i = 0 To iLastBlock
            Dim strTextDisplayedOnEachBlock As New Collection

            'Get all the commands in a collection
            strTextDisplayedOnEachBlock = GetDataCollectionFromString(CType(tbBlock.Rows(i).Item("TEXT"), String), True)

            'Evaluate the text and return the text to display, 
            'calculate the counters increment and resolve the variables
            If m_Uc.m_Machine.CUGeneration = CUGeneration.UC200 Then
                ' Only UC200 resolves the file variables and counters while evaluating. Other
                ' generations pass Nothing for both.
                m_Uc.TextEvaluation(strTextDisplayedOnEachBlock, True, Me.strTextEvaluation(i), m_dtFileVariables, m_dtFileCounters)
            Else
                m_Uc.TextEvaluation(strTextDisplayedOnEachBlock, True, Me.strTextEvaluation(i), Nothing, Nothing)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Asks how many programs to transfer and, after confirmation, writes and sends toto1.renrenia
    ''' to totoN.renrenia on UC200, each built from the same dtrFileInformation and tbBlock,
    ''' stopping at the first transfer that does not report DownloadingComplete.
    ''' </summary>
    Public Sub Fusion()

        Dim k As Integer

        ' Runs before the prompt, so it happens even when the user cancels.
        Me.SelectNextBlockControl()

        ' InputBox returns an empty string on Cancel, and the Trim test below then ends the
        ' method.
        Dim se As String = InputBox(Me.Globalizer.GetString("NumberOfRowsToTransfer"))

        If se.Trim <> "" Then

            Dim nbLoop As Integer
            ' Text that is not an integer, such as "abc", ends silently; "0" parses, so after
            ' confirmation the deletion still runs but no file is sent.
            If Not Integer.TryParse(se, nbLoop) Then Exit Sub

            If MsgBox(Me.Globalizer.GetString("AllFilesWillBeCleared"), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

                ' Existing .renrenia programs are deleted only when the controller has reported a
                ' program list.
                If Not m_Uc.m_Machine.Programs.Number Is Nothing Then
                    m_Uc.DeleteProgram("*.renrenia")
                End If

                Select Case m_Uc.m_Machine.CUGeneration
                    ' UC201 does nothing here even after the user has confirmed clearing.
                    Case CUGeneration.UC201

                    Case CUGeneration.UC200
                        Dim frmProgress As New frmProgress
                        frmProgress.Show()

                        frmProgress.ProgressBar.Minimum = 0
                        ' One progress step per file, so the bar is full once all nbLoop transfers
                        ' succeed.
                        frmProgress.ProgressBar.Maximum = nbLoop
                        frmProgress.ProgressBar.Step = 1
                        frmProgress.ProgressBar.Value = 0

                        For k = 1 To nbLoop
                            ' One file per loop in the startup folder, for example k = 3 gives
                            ' "toto3.renrenia". Earlier files with the same name are overwritten.
                            m_Uc.m_FileToTransfer.FilePath = Application.StartupPath & "\toto" & CStr(k) & ".renrenia"

                            ' Counters and variables are passed as Nothing here, unlike
                            ' IndependentMarking, which passes both tables.
                            m_Uc.ConvertToTextFileFormat(Me.dtrFileInformation, Me.tbBlock, Nothing, Nothing, m_Uc.m_FileToTransfer.FilePath, False, True, m_FileStatus.iBlockPosition)
                            m_Uc.SendProgram("", True)

                            ' Exit For jumps to the Close below, so the progress form is still
                            ' closed after a failed transfer, with the bar left at the last
                            ' successful k.
                            If m_Uc.m_CUStatus.strCodeMessage <> "DownloadingComplete" Then Exit For
                            frmProgress.ProgressBar.Value = k

                        Next
                        frmProgress.Close()
                End Select

            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes the current file to _temp.renrenia with counters and variables resolved, sends it,
    ''' and loads it for marking only if the transfer reports DownloadingComplete;
    ''' iNumberOfMarkings, 0 by default, is handed to LoadFile unchanged.
    ''' </summary>
    Public Sub IndependentMarking(Optional ByVal iNumberOfMarkings As Integer = 0)

        ' The same _temp.renrenia file is rewritten on every call.
        m_Uc.m_FileToTransfer.FilePath = Application.StartupPath & "\" & "_temp.renrenia"

        Me.m_Uc.ConvertToTextFileFormat(Me.dtrFileInformation, Me.tbBlock, m_dtFileCounters, m_dtFileVariables, m_Uc.m_FileToTransfer.FilePath, False, True, m_FileStatus.iBlockPosition)

        Me.m_Uc.SendProgram("", False)
        ' LoadFile receives the name without folder or extension, that is "_temp".
        If m_Uc.m_CUStatus.strCodeMessage = "DownloadingComplete" Then Me.m_Uc.LoadFile(System.IO.Path.GetFileNameWithoutExtension(m_Uc.m_FileToTransfer.FilePath), iNumberOfMarkings, "a")

    End Sub

#End Region

#Region " Handlers "

    ''' <summary>
    ''' Attaches each m_Uc event to its relay below; PauseFromMarking serves both PauseFromMarking
    ''' and MarkingInterruptionSignal, and MarkingComplete serves both MarkingComplete and
    ''' ResetOpen.
    ''' </summary>
    Private Sub DefineCUHandlers()
        AddHandler m_Uc.CUIndependentMode, AddressOf IndependentMode
        AddHandler m_Uc.CUReadyToMark, AddressOf EventRaisedCUReadyToMark
        AddHandler m_Uc.CUMarking, AddressOf cumarking
        AddHandler m_Uc.MarkingComplete, AddressOf MarkingComplete
        AddHandler m_Uc.MarkingStopped, AddressOf MarkingStopped
        AddHandler m_Uc.MarkingStopAcquited, AddressOf MarkingStopAcquited
        AddHandler m_Uc.PauseFromMarking, AddressOf PauseFromMarking
        AddHandler m_Uc.MarkingInterruptionSignal, AddressOf PauseFromMarking
        AddHandler m_Uc.ResumeMarkingSignal, AddressOf ResumeMarkingSignal
        AddHandler m_Uc.MarkedTextReceived, AddressOf MarkedTextReceived
        AddHandler m_Uc.LastRecordReached, AddressOf LastRecordReached
        AddHandler m_Uc.ResetOpen, AddressOf MarkingComplete
    End Sub

    ''' <summary>
    ''' Mirrors DefineCUHandlers one for one; RemoveHandler for a delegate that is not attached does
    ''' nothing.
    ''' </summary>
    Private Sub RemoveCUHandlers()
        RemoveHandler m_Uc.CUIndependentMode, AddressOf IndependentMode
        RemoveHandler m_Uc.CUReadyToMark, AddressOf EventRaisedCUReadyToMark
        RemoveHandler m_Uc.CUMarking, AddressOf cumarking
        RemoveHandler m_Uc.MarkingComplete, AddressOf MarkingComplete
        RemoveHandler m_Uc.MarkingStopped, AddressOf MarkingStopped
        RemoveHandler m_Uc.MarkingStopAcquited, AddressOf MarkingStopAcquited
        RemoveHandler m_Uc.PauseFromMarking, AddressOf PauseFromMarking
        RemoveHandler m_Uc.MarkingInterruptionSignal, AddressOf PauseFromMarking
        RemoveHandler m_Uc.ResumeMarkingSignal, AddressOf ResumeMarkingSignal
        RemoveHandler m_Uc.MarkedTextReceived, AddressOf MarkedTextReceived
        RemoveHandler m_Uc.LastRecordReached, AddressOf LastRecordReached
        RemoveHandler m_Uc.ResetOpen, AddressOf MarkingComplete
    End Sub

#End Region

#Region " Histo "
    ''' <summary>
    ''' Builds the log path as folder, then a name picked by iLogFileFrequency, then an extension
    ''' picked by iLogFileType, and hands it to the matching writer; the folder is created if
    ''' missing.
    ''' </summary>
    Private Sub WriteHistoFile()

        Dim strLogFilePath As String

        strLogFilePath = m_ApplicationParameters.LogFileConfig.strLogFileFolder
        If Not Directory.Exists(strLogFilePath) Then
            Directory.CreateDirectory(strLogFilePath)
        End If

        ' The names below are concatenated straight onto the folder, so it must end with a
        ' separator.
        If Not strLogFilePath.EndsWith("\") Then strLogFilePath &= "\"

        ' A frequency that matches no case adds no name, leaving only the extension after the
        ' folder.
        Select Case m_ApplicationParameters.LogFileConfig.iLogFileFrequency
            Case CommonStructure.LogFileFrequency.OnlyOne
                strLogFilePath &= m_ApplicationParameters.LogFileConfig.strLogFileName
            Case CommonStructure.LogFileFrequency.OneByYear
                strLogFilePath &= Now.Year
            Case CommonStructure.LogFileFrequency.OneByMonth
                ' Month is zero-padded to two digits, so the third month gives a name ending in
                ' "-03".
                strLogFilePath &= Now.Year & "-" & Format(Now.Date, "MM")
            Case CommonStructure.LogFileFrequency.OneByWeek
                ' DatePart uses its defaults here (week starts Sunday, week 1 holds 1 January),
                ' which can differ from the FirstFullWeek/Monday numbering in
                ' RefreshPCDateStructure.
                strLogFilePath &= Now.Year & "-" & DateAndTime.DatePart(DateInterval.WeekOfYear, Now)
            Case CommonStructure.LogFileFrequency.OneByDay
                ' Day of year is not padded, so day 45 gives a name ending in "-45".
                strLogFilePath &= Now.Year & "-" & Now.DayOfYear
        End Select

        Select Case m_ApplicationParameters.LogFileConfig.iLogFileType
            Case CommonStructure.LogFileType.ASCII
                strLogFilePath &= ".hst"
                ASCIILogFile(strLogFilePath)

            Case CommonStructure.LogFileType.Excel
                'For Excel file compatibility, it is important to put the character "," and not "." in Excel setup in the following way:
                '		To change this information in Microsoft Excel, click Options on the Tools menu, and then click the International tab. 

                strLogFilePath &= ".csv"
                ExcelLogFile(strLogFilePath)

            Case CommonStructure.LogFileType.Access 'ACCESS 2000 file
                strLogFilePath &= ".mdb"
                AccessLogFile(strLogFilePath)
        End Select

    End Sub

    ''' <summary>
    ''' Appends one record line to a text log, writing a header first only when the file is new; a
    ''' field length of 0 means plain separated fields, any other value left-aligns each field to
    ''' that width.
    ''' </summary>
    Private Sub ASCIILogFile(ByVal strLogFilePath As String)
        Dim FileWriter As StreamWriter
        Dim i As Integer

        Dim iLogFileFieldLength As Integer = m_ApplicationParameters.LogFileConfig.iLogFileFieldLength
        Dim cLogFileFieldSeparator As Char = m_ApplicationParameters.LogFileConfig.cLogFileFieldSeparator


        ' The header is written only on creation, so later changes to field length or separator do
        ' not rewrite an existing header.
        If File.Exists(strLogFilePath) Then
            'If file already exists
            FileWriter = New StreamWriter(strLogFilePath, True)
        Else
            FileWriter = New StreamWriter(strLogFilePath, False)

            'The file didn't exist, we have to create the header
            '***************************************************
            If iLogFileFieldLength = 0 Then
                FileWriter.Write(Globalizer.GetString("Date") & cLogFileFieldSeparator)
                FileWriter.Write(Globalizer.GetString("Hour") & cLogFileFieldSeparator)
                FileWriter.Write(Globalizer.GetString("Machine") & cLogFileFieldSeparator)
                FileWriter.Write(Globalizer.GetString("MarkingFile") & cLogFileFieldSeparator)

                FileWriter.Write(Globalizer.GetString("MarkingNumber") & cLogFileFieldSeparator)
                FileWriter.Write(Globalizer.GetString("User") & cLogFileFieldSeparator)

                ' The header always has 100 block columns, whatever the number of blocks.
                For i = 1 To 100
                    FileWriter.Write("Bloc #" & i.ToString)
                    If i < 100 Then FileWriter.Write(cLogFileFieldSeparator)
                Next

            Else
                ' "{0,-N}" left-aligns and pads with spaces to N characters, so with N = 8 "Date"
                ' becomes "Date    "; longer text is not cut.
                FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", Globalizer.GetString("Date")) & cLogFileFieldSeparator)
                FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", Globalizer.GetString("Hour")) & cLogFileFieldSeparator)
                FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", Globalizer.GetString("Machine")) & cLogFileFieldSeparator)
                FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", Globalizer.GetString("MarkingFile")) & cLogFileFieldSeparator)

                FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", Globalizer.GetString("MarkingNumber")) & cLogFileFieldSeparator)
                FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", Globalizer.GetString("User")) & cLogFileFieldSeparator)

                For i = 1 To 100
                    FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", Globalizer.GetString("Block") & " #" & i.ToString))
                    If i < 100 Then FileWriter.Write(cLogFileFieldSeparator)
                Next

            End If
            FileWriter.Write(ControlChars.CrLf)
        End If

        'Write the record data if the parameter iLogFileFieldLength = 0
        '**************************************************************
        If iLogFileFieldLength = 0 Then

            FileWriter.Write(m_Uc.strMarkingLaunchDate & cLogFileFieldSeparator)
            FileWriter.Write(m_Uc.strMarkingLaunchTime & cLogFileFieldSeparator)
            FileWriter.Write(m_Uc.m_Machine.Serie & cLogFileFieldSeparator)
            FileWriter.Write(dtrFileInformation("FileName") & ".renrenia" & cLogFileFieldSeparator)

            ' The count is written as MarkingsCount|NumberOfMarkings, for example "3|10", while
            ' the padded branch writes "3/10".
            FileWriter.Write(m_Uc.MarkingsCount.ToString & "|" & m_Uc.NumberOfMarkings.ToString & cLogFileFieldSeparator)
            FileWriter.Write(m_ApplicationParameters.ConnectedUserName & cLogFileFieldSeparator)

            ' Always 100 fields: with 3 evaluated blocks, fields 0 to 2 hold text and the other 97
            ' are empty; entries past index 99 are not logged.
            For i = 0 To 99
                If i <= strTextEvaluation.GetUpperBound(0) Then FileWriter.Write(strTextEvaluation(i)) Else FileWriter.Write("")
                If i < 99 Then FileWriter.Write(cLogFileFieldSeparator)
            Next

        Else
            FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", m_Uc.strMarkingLaunchDate) & cLogFileFieldSeparator)
            FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", m_Uc.strMarkingLaunchTime) & cLogFileFieldSeparator)
            FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", m_Uc.m_Machine.Serie) & cLogFileFieldSeparator)
            FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", dtrFileInformation("FileName") & ".renrenia") & cLogFileFieldSeparator)

            FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", m_Uc.MarkingsCount.ToString & "/" & m_Uc.NumberOfMarkings.ToString) & cLogFileFieldSeparator)
            FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", m_ApplicationParameters.ConnectedUserName) & cLogFileFieldSeparator)

            For i = 0 To 99
                If i <= strTextEvaluation.GetUpperBound(0) Then FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", strTextEvaluation(i))) Else FileWriter.Write(String.Format("{0,-" & iLogFileFieldLength.ToString & "}", ""))
                If i < 99 Then FileWriter.Write(cLogFileFieldSeparator)
            Next

        End If

        FileWriter.Write(ControlChars.CrLf)
        ' No Try surrounds this writer, so an I/O error from opening or writing reaches the
        ' caller.
        FileWriter.Close()

    End Sub

    ''' <summary>
    ''' Appends one CSV record, encoded as UTF-8, with an optional header on a new file; lines end
    ''' with a carriage return only, not CR LF as in the ASCII log.
    ''' </summary>
    Private Sub ExcelLogFile(ByVal strLogFilePath As String)
        Dim FileWriter As StreamWriter
        Dim i As Integer

        Dim cLogFileFieldSeparator As Char = m_ApplicationParameters.LogFileConfig.cLogFileFieldSeparator

        If File.Exists(strLogFilePath) Then
            'If file already exists
            Try
                ' If the file cannot be opened, for example while another program holds it, the
                ' error is shown and this record is not written.
                FileWriter = New StreamWriter(strLogFilePath, True, System.Text.Encoding.UTF8)
            Catch err As Exception
                MsgBox(err.Message, MsgBoxStyle.Critical, Globalizer.GetString("Histo"))
                Exit Sub
            End Try
        Else
            Try
                ' Encoding.UTF8 writes a byte-order mark at the start of a newly created file.
                FileWriter = New StreamWriter(strLogFilePath, False, System.Text.Encoding.UTF8)
            Catch err As Exception
                MsgBox(err.Message, MsgBoxStyle.Critical, Globalizer.GetString("Histo"))
                Exit Sub
            End Try

            'Write the header if the user wants it
            If m_ApplicationParameters.LogFileConfig.bLogFileHeader Then

                FileWriter.Write(Globalizer.GetString("Date") & cLogFileFieldSeparator)
                FileWriter.Write(Globalizer.GetString("Hour") & cLogFileFieldSeparator)
                FileWriter.Write(Globalizer.GetString("Machine") & cLogFileFieldSeparator)
                FileWriter.Write(Globalizer.GetString("MarkingFile") & cLogFileFieldSeparator)

                FileWriter.Write(Globalizer.GetString("MarkingNumber") & cLogFileFieldSeparator)
                FileWriter.Write(Globalizer.GetString("User") & cLogFileFieldSeparator)

                For i = 1 To 100
                    ' The header always lists 100 columns and uses the literal "Bloc #" rather
                    ' than a localized word.
                    FileWriter.Write("Bloc #" & i.ToString)
                    If i < 100 Then FileWriter.Write(cLogFileFieldSeparator)
                Next

            End If

            ' Written even when the header option is off, so a new file then starts with an empty
            ' line.
            FileWriter.Write(Chr(13))
        End If

        'Write the record data
        '*********************
        FileWriter.Write(m_Uc.strMarkingLaunchDate & cLogFileFieldSeparator)
        FileWriter.Write(m_Uc.strMarkingLaunchTime & cLogFileFieldSeparator)
        FileWriter.Write(m_Uc.m_Machine.Serie & cLogFileFieldSeparator)
        FileWriter.Write(dtrFileInformation("FileName") & ".renrenia" & cLogFileFieldSeparator)

        FileWriter.Write(m_Uc.MarkingsCount.ToString & "|" & _
                            m_Uc.NumberOfMarkings.ToString & cLogFileFieldSeparator)
        FileWriter.Write(m_ApplicationParameters.ConnectedUserName & cLogFileFieldSeparator)

        ' Same 100-column rule as the ASCII log: missing blocks give empty fields.
        For i = 0 To 99
            If i <= strTextEvaluation.GetUpperBound(0) Then FileWriter.Write(strTextEvaluation(i)) Else FileWriter.Write("")
            If i < 99 Then FileWriter.Write(cLogFileFieldSeparator)
        Next


        FileWriter.Write(Chr(13))
        FileWriter.Close()

    End Sub

    Sub AccessLogFile(ByVal strLogFilePath As String)
        If File.Exists(strLogFilePath) Then
            'If file already exists

        End If
    End Sub

    ''' <summary>
    ''' Writes strHistoData as one row of an Access database: HistoFrequency picks file and table,
    ''' for example OnePerMonth gives year &amp; "M.mdb" with table "T3" in the third month. The
    ''' file is created if missing, the table is prepared with one column per history entry, and the
    ''' new row is saved through DataTableUpdate.
    ''' </summary>
    Private Sub MdbHistoFile(ByVal strHistoFilePath As String)

        'Variables
        '*********
        Dim strHistoTableName As String
        Dim i As Integer
        Dim tbHisto As DataTable
        Dim Dt_DA As OleDbDataAdapter
        Dim histoMDB_DR As DataRow


        ' The file name is appended directly to strHistoFilePath, so the caller must pass a folder
        ' ending in a separator.
        Select Case dtrHistoInformation("HistoFrequency")
            Case "One"
                strHistoFilePath = strHistoFilePath & "Histo.mdb"
                strHistoTableName = "THisto"

            Case "OnePerYear"
                strHistoFilePath = strHistoFilePath & PCDate.Year & "Y.mdb"
                strHistoTableName = "THisto"

            Case "OnePerMonth"
                strHistoFilePath = strHistoFilePath & PCDate.Year & "M.mdb"
                strHistoTableName = "T" & PCDate.Month


            Case "OnePerWeek"
                strHistoFilePath = strHistoFilePath & PCDate.Year & "W.mdb"
                strHistoTableName = "T" & PCDate.WeekOfYear
        End Select


        'Get the table structure
        '***********************
        If Not File.Exists(strHistoFilePath) Then CDatabase.CreateMdbFile(strHistoFilePath)
        Dim DatabaseAccess As New CDatabase(strHistoFilePath)
        tbHisto = New DataTable
        Dt_DA = New OleDbDataAdapter
        tbHisto.TableName = strHistoTableName
        ' strHistoData must hold at least one entry before this call; its length sets how many
        ' Data columns the table setup expects.
        DatabaseAccess.HistoTableInitialisation(tbHisto, Dt_DA, strHistoData.GetLength(0))

        'Data filling
        histoMDB_DR = tbHisto.NewRow

        ' Uses the PCDate snapshot, so RefreshPCDateStructure should run just before this method.
        histoMDB_DR("PCDate") = PCDate.PCDateString
        histoMDB_DR("PCHour") = PCDate.PCHour

        ' Entry i goes to column "Data" & i, so three entries fill Data0, Data1 and Data2.
        For i = 0 To strHistoData.GetUpperBound(0)
            histoMDB_DR("Data" & Convert.ToString(i)) = strHistoData(i)
        Next

        'Update the table
        '****************
        tbHisto.Rows.Add(histoMDB_DR)

        CDatabase.DataTableUpdate(tbHisto, Dt_DA, Nothing)
    End Sub

#End Region

#Region " Uc Events "

    ''' <summary>
    ''' Each relay below re-raises an m_Uc event as this control's own event, so consumers subscribe
    ''' to MarkingFile rather than to m_Uc.
    ''' </summary>
    Private Sub IndependentMode()
        RaiseEvent FileIndependentMode()
    End Sub

    Private Sub EventRaisedCUReadyToMark()
        RaiseEvent FileReadyToBeMarked()
    End Sub

    Private Sub cumarking()
        RaiseEvent FileMarkingLaunched()
    End Sub

    Private Sub PauseFromMarking()
        RaiseEvent FileMarkingPaused()
    End Sub

    Private Sub ResumeMarkingSignal()
        RaiseEvent FileMarkingResumed()
    End Sub

    ''' <summary>
    ''' The event is raised before any progress form is closed or error shown.
    ''' </summary>
    Private Sub MarkingStopped()
        RaiseEvent FileMarkingStopped()

        'This code is because the CU<3.02 doesn't answer anymore to the commands like nt, st...
        If m_Uc.m_Machine.iVersion < 3.02F Then
            ' The error is displayed only when a visible progress form was closed here.
            If Not Me.frmMarkingProgress Is Nothing AndAlso Me.frmMarkingProgress.Visible Then
                Me.frmMarkingProgress.Close()
                DisplayCCUReturnError()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike MarkingStopped, this closes a visible progress form whatever the version; the error
    ''' display is skipped only for one specific SpecName value.
    ''' </summary>
    Private Sub MarkingStopAcquited()

        RaiseEvent FileMarkingStopAcquited()

        If Not Me.frmMarkingProgress Is Nothing Then
            If Me.frmMarkingProgress.Visible Then
                Me.frmMarkingProgress.Close()
                If m_ApplicationParameters.SpecName <> "MIBETRO-LORNEREN MALAYSIA YT526605" Then DisplayCCUReturnError()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Treats strErrorCodeMessage as a resource key: empty shows nothing; "DefaultDetected" is
    ''' cleared silently; "BimanualError" adds a restart hint and sends nothing; any other code is
    ''' shown and then followed by an "AD" command and a read of the reply.
    ''' </summary>
    Private Sub DisplayCCUReturnError()

        If m_Uc.m_CUStatus.strErrorCodeMessage <> "" Then
            If m_Uc.m_CUStatus.strErrorCodeMessage <> "DefaultDetected" Then
                If m_Uc.m_CUStatus.strErrorCodeMessage = "BimanualError" Then
                    MsgBox(Globalizer.GetString(m_Uc.m_CUStatus.strErrorCodeMessage) & vbCrLf & Globalizer.GetString("ButtonReleasedRestartMarking"), MsgBoxStyle.Exclamation, Globalizer.GetString("Marking"))
                Else
                    MsgBox(Globalizer.GetString(m_Uc.m_CUStatus.strErrorCodeMessage), MsgBoxStyle.Exclamation, Globalizer.GetString("Marking"))
                    m_Uc.m_CommunicationPort.WriteWithESCAPE_CR("AD", "", False)
                    ' Waits for a CR-terminated answer with 500 as the timeout argument, so the
                    ' reply to "AD" is consumed here.
                    m_Uc.m_CommunicationPort.ThreadReadUntilCR(500)
                End If
            End If
            ' Clearing the code stops MarkingStopped and MarkingStopAcquited from showing the same
            ' error twice.
            m_Uc.m_CUStatus.strErrorCodeMessage = ""
        End If

    End Sub

    ''' <summary>
    ''' Appends the last code received from m_Uc to strHistoData; after three receipts the array
    ''' holds indices 0 to 2. ReDim Preserve copies the array on every call.
    ''' </summary>
    Private Sub MarkedTextReceived()
        ''''''''''''''''''''''''''''''''''
        'Write in the Histo(memory saved)
        ''''''''''''''''''''''''''''''''''

        If strHistoData Is Nothing Then
            ReDim strHistoData(0)
        Else
            ReDim Preserve strHistoData(strHistoData.GetUpperBound(0) + 1)
        End If
        strHistoData(strHistoData.GetUpperBound(0)) = m_Uc.m_CUStatus.strLastCodeFromCU

    End Sub

    Private Sub LastRecordReached()
        RaiseEvent CloseFile()
    End Sub

    Private Sub MarkingComplete()
        RaiseEvent FileMarked()
    End Sub

#End Region

#Region " Classes "

    ''' <summary>
    ''' Fills PCDate from a single Now() reading so all parts match; numbers are stored as strings,
    ''' and hours, minutes and seconds are zero-padded to two digits.
    ''' </summary>
    Private Sub RefreshPCDateStructure()

        Dim CCal As Calendar = New GregorianCalendar
        Dim DTNow As Date = Now()


        'Assign the current date in the structure
        With Me.PCDate
            .PCDate = DTNow.Date

            ' Year, month, day and week are not padded, which is why a month table name in
            ' MdbHistoFile reads "T3" rather than "T03".
            .Year = Convert.ToString(CCal.GetYear(DTNow))
            .Month = Convert.ToString(CCal.GetMonth(DTNow))
            .DayOfMonth = Convert.ToString(CCal.GetDayOfMonth(DTNow))
            ' With FirstFullWeek and Monday, days before the first full Monday-based week belong
            ' to the last week of the previous year.
            .WeekOfYear = Convert.ToString(CCal.GetWeekOfYear(DTNow, _
              CalendarWeekRule.FirstFullWeek, DayOfWeek.Monday))
            .DayOfYear = Convert.ToString(CCal.GetDayOfYear(DTNow))

            ' "{0,2}" right-aligns in two characters and spaces become zeros, so 7 becomes " 7"
            ' and then "07"; PCHour then reads like "09:05:07".
            .Hours = String.Format("{0,2}", Convert.ToString(CCal.GetHour(DTNow))).Replace(" ", "0")
            .Minutes = String.Format("{0,2}", Convert.ToString(CCal.GetMinute(DTNow))).Replace(" ", "0")
            .Seconds = String.Format("{0,2}", Convert.ToString(CCal.GetSecond(DTNow))).Replace(" ", "0")
            .PCHour = .Hours & ":" & .Minutes & ":" & .Seconds

            ' Built as dd/MM/year, so day 5 of month 3 gives "05/03/" followed by the year.
            .PCDateString = String.Format("{0,2}", .DayOfMonth).Replace(" ", "0") & "/" & _
                String.Format("{0,2}", .Month).Replace(" ", "0") & "/" & .Year

        End With
    End Sub

#End Region

#Region "Graphics"

    ''' <summary>
    ''' This and the five handlers after it copy each FileGraphics setting into
    ''' m_FileStatus.Graphics, so the file status always holds the current view options.
    ''' </summary>
    Private Sub FileGraphics_BlocksNumbers(ByVal bDisplayBlocksNumbers As Boolean) Handles FileGraphics.BlocksNumbers

        m_FileStatus.Graphics.bDisplayBlocksNumbers = bDisplayBlocksNumbers

    End Sub

    Private Sub FileGraphics_StylusPenUp(ByVal bDisplayStylusPenUp As Boolean) Handles FileGraphics.StylusPenUp

        m_FileStatus.Graphics.bDisplaySegmentsStylusUp = bDisplayStylusPenUp

    End Sub

    Private Sub FileGraphics_Zoomed(ByVal byteZoom As Byte) Handles FileGraphics.Zoomed

        m_FileStatus.Graphics.byteZoom = byteZoom

    End Sub

    Private Sub FileGraphics_WidthChanged(ByVal iWidth As Integer) Handles FileGraphics.WidthChanged

        m_FileStatus.Graphics.iWidth = iWidth

    End Sub

    Private Sub FileGraphics_HeightChanged(ByVal iHeight As Integer) Handles FileGraphics.HeightChanged

        m_FileStatus.Graphics.iHeight = iHeight

    End Sub

    Private Sub FileGraphics_Grid(ByVal bDisplayGrid As Boolean) Handles FileGraphics.Grid

        m_FileStatus.Graphics.bDisplayGrid = bDisplayGrid

    End Sub

    Private Sub FileGraphics_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileGraphics.LocationChanged
        ' WinForms returns AutoScrollPosition as negative offsets, and they are stored in that
        ' form.
        m_FileStatus.Graphics.ptAutoScrollPosition = Me.AutoScrollPosition

    End Sub

    Private Sub FileGraphics_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FileGraphics.Paint

        ' The setter expects positive offsets, so a stored (-120, -40) is restored as (120, 40) by
        ' Abs on X and negation on Y.
        Me.AutoScrollPosition = New Point(Math.Abs(m_FileStatus.Graphics.ptAutoScrollPosition.X), -m_FileStatus.Graphics.ptAutoScrollPosition.Y)

    End Sub

    ''' <summary>
    ''' In graphics mode it moves the properties panel and preview toolbar to the new scroll value,
    ''' hiding them during the move, so they stay at the visible edge.
    ''' </summary>
    Private Sub MarkingFile_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Me.Scroll

        If m_bGraphicsMode Then

            If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then

                Me.FileGraphics.pnlProperties.Visible = False
                Me.FileGraphics.tsPreview.Visible = False
                Me.FileGraphics.pnlProperties.Left = e.NewValue
                Me.FileGraphics.tsPreview.Left = e.NewValue
                Me.FileGraphics.tsPreview.Visible = True
                Me.FileGraphics.pnlProperties.Visible = True

            End If

            If e.ScrollOrientation = ScrollOrientation.VerticalScroll Then

                Me.FileGraphics.pnlProperties.Visible = False
                Me.FileGraphics.tsPreview.Visible = False
                Me.FileGraphics.tsPreview.Top = e.NewValue
                ' The panel sits below the toolbar: NewValue 200 with a toolbar height of 25 puts
                ' its top at 225.
                Me.FileGraphics.pnlProperties.Top = e.NewValue + Me.FileGraphics.tsPreview.Height
                Me.FileGraphics.tsPreview.Visible = True
                Me.FileGraphics.pnlProperties.Visible = True
            End If

        Else

            FileGraphics.pnlProperties.Dock = DockStyle.Left

        End If

    End Sub


    Private Sub MarkingFile_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        '***************************************************
        'This function is to check the number of blocks 
        'that we can display according to the form's size
        '***************************************************

        If m_ApplicationParameters.BlockCaracteristics.BlockHeight = 0 Then Exit Sub
        ' Integer division rounds down: height 500 with block height 40 gives 12 blocks.
        iMaxNumberOfBlocksToDisplay = Me.Height \ m_ApplicationParameters.BlockCaracteristics.BlockHeight

    End Sub

#End Region

End Class
