' Shows a modal waiting dialog that holds production until the next marking data is available from
' the source chosen in the production-mode configuration: a database table, a spreadsheet sheet, a
' line of a text file, a barcode on a serial port, a code on digital inputs, or a text or CSV file
' dropped in a folder. Load captures the UI synchronization context and starts one background
' thread for the selected mode. The database, spreadsheet, text-file and folder threads wait the
' configured number of seconds between attempts; the barcode and inputs threads poll without
' waiting. On success the thread stores its result in the configuration structure or in the
' Barcode or MarkingFile fields, then posts DialogResult OK through the captured context. The Stop
' button sets bExit and ends the dialog with Cancel.
Imports System.Data.OleDb
Imports System.Threading
Imports System.IO
Imports CommonStructure

Public Class frmWaitingData

#Region "Variables members"

    ''' <summary>
    ''' Supplies the window's translated texts through Globalize and GetString.
    ''' </summary>
    Private Globalizer As New NorteDor.CGlobalize

    ''' <summary>
    ''' Holds the source settings each mode reads, and receives the results of the database,
    ''' spreadsheet, text-file and folder modes.
    ''' </summary>
    Private m_ProductionModeConfig As CommonStructure.ProductionModeConfiguration

    ''' <summary>
    ''' Compared in ReadASCIIRecord to choose between the configured file path and a file taken from
    ''' a work folder.
    ''' </summary>
    Private m_SpecName As String

    Private m_ApplicationParameters As CommonStructure.ApplicationParameters

    ''' <summary>
    ''' Must be set through UC before the inputs mode starts, because ReadInputs calls it on the UI
    ''' thread.
    ''' </summary>
    Private m_UC As UCTranslation.Uc

    Private AccessThread As Thread

    Private ExcelThread As Thread

    Private ASCIIThread As Thread

    Private BarcodeThread As Thread

    ''' <summary>
    ''' Stays empty until the barcode thread gets a non-empty reading; read by callers through
    ''' Barcode.
    ''' </summary>
    Private strBarcode As String = ""

    Private InputsThread As Thread

    ''' <summary>
    ''' Set only by the inputs mode, from the association table entry that the input code selects.
    ''' </summary>
    Private strMarkingFile As String

    Private FolderScanningThread As Thread

    ''' <summary>
    ''' Opened and closed inside ReadBarcode only.
    ''' </summary>
    Private mRS232 As Communication.CRs232

    ''' <summary>
    ''' Written by the UI thread in the Stop handler and polled by every worker loop as its stop
    ''' condition.
    ''' </summary>
    Private bExit As Boolean = False

    ''' <summary>
    ''' Captured in Load, before any worker starts, because CloseWindow and ReadInputs marshal calls
    ''' through it.
    ''' </summary>
    Private m_UIContext As SynchronizationContext

#End Region

#Region "Properties"
    Public WriteOnly Property UC() As UCTranslation.Uc
        Set(ByVal Value As UCTranslation.Uc)
            m_UC = Value
        End Set
    End Property

    Public ReadOnly Property Barcode() As String
        Get
            Return strBarcode
        End Get
    End Property

    Public ReadOnly Property MarkingFile() As String
        Get
            Return strMarkingFile
        End Get
    End Property

#End Region

#Region "Initialization"

    Public Sub New(ByVal pApplicationParams As ApplicationParameters)

        InitializeComponent()

        m_ApplicationParameters = pApplicationParams

        m_ProductionModeConfig = pApplicationParams.ProductionMode

        m_SpecName = pApplicationParams.SpecName

    End Sub
#End Region

#Region "User Interface"

    Private Sub frmWaitingData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetInterfaceLanguage()

        ' Must run before the mode's thread is started below; otherwise the worker would find no
        ' context to post its result to.
        m_UIContext = SynchronizationContext.Current

        Me.Text = Globalizer.GetString("ReadingMarkingFileName")

        ' Exactly one worker thread starts, chosen by the configured mode; any other value starts
        ' nothing and leaves the dialog open until Stop.
        Select Case (m_ProductionModeConfig.iSelectionMode)

            Case CommonStructure.SelectionModeEnum.ACCESS
                WaitingForAccessRecord()

            Case CommonStructure.SelectionModeEnum.EXCEL
                WaitingForExcelRecord()

            Case CommonStructure.SelectionModeEnum.ASCII
                WaitingForASCIIRecord()

            Case CommonStructure.SelectionModeEnum.BARCODE
                WaitingForBarcode()

            Case CommonStructure.SelectionModeEnum.INPUTS
                WaitingForInputs()

            Case CommonStructure.SelectionModeEnum.FolderScanning
                WaitingForFileInFolder()

        End Select

    End Sub


    Private Sub SetInterfaceLanguage()

        Globalizer.Globalize(Me)

    End Sub
#End Region

#Region "Access recording selection handler"
    Private Sub WaitingForAccessRecord()

        Me.txtInfos.Text = Globalizer.GetString("WaitingAccessRecord")

        ' start waiting for the database record in another thread
        AccessThread = New Thread(AddressOf ReadAccessRecord)
        AccessThread.Start()

    End Sub

    ''' <summary>
    ''' Reloads the whole table on each attempt until it holds at least iAccessCurrentRow rows, then
    ''' cleans DBNull text cells and closes the dialog with OK.
    ''' </summary>
    Private Sub ReadAccessRecord()
        Dim MyDataAdapter As OleDbDataAdapter
        Dim MyOleDbCommand As OleDbCommand

        MyDataAdapter = New OleDbDataAdapter

        While (bExit = False)

            ' A fresh table on each attempt keeps the rows of an earlier, too short or failed,
            ' read from being kept.
            m_ProductionModeConfig.dtMarkingDataTable = New DataTable

            MyOleDbCommand = New OleDbCommand("SELECT * FROM " & m_ProductionModeConfig.strAccessTableName, m_ProductionModeConfig.MyAccessConnection)
            MyOleDbCommand.CommandTimeout = 30

            MyDataAdapter.SelectCommand = MyOleDbCommand
            ' AddWithKey brings the primary key into the schema, and Passthrough keeps the source
            ' column names as they are.
            MyDataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            MyDataAdapter.MissingMappingAction = MissingMappingAction.Passthrough

            Try
                m_ProductionModeConfig.dtMarkingDataTable.BeginLoadData()

                MyDataAdapter.Fill(m_ProductionModeConfig.dtMarkingDataTable)

                m_ProductionModeConfig.dtMarkingDataTable.EndLoadData()
            Catch Ex As Data.OleDb.OleDbException
                ' A failed query starts the next attempt at once, without the interval wait.
                Continue While
            End Try

            ' For example, with iAccessCurrentRow = 3, a table of 2 rows waits and retries, while
            ' 3 or more rows end the wait.
            If (m_ProductionModeConfig.dtMarkingDataTable.Rows.Count >= m_ProductionModeConfig.iAccessCurrentRow) Then

                For i As Integer = 0 To m_ProductionModeConfig.dtMarkingDataTable.Rows.Count - 1

                    For j As Integer = 0 To m_ProductionModeConfig.dtMarkingDataTable.Columns.Count - 1

                        ' DBNull cells of text columns become empty strings; a typed column keeps
                        ' DBNull, which it cannot hold as a string.
                        If IsDBNull(m_ProductionModeConfig.dtMarkingDataTable.Rows(i).Item(j)) AndAlso m_ProductionModeConfig.dtMarkingDataTable.Columns(j).DataType Is GetType(String) Then
                            m_ProductionModeConfig.dtMarkingDataTable.Rows(i).Item(j) = ""
                        End If

                    Next j

                Next i

                CloseWindow()

                Exit While

            Else
                ' The interval is in seconds: a setting of 5 sleeps 5000 ms.
                Thread.Sleep(m_ProductionModeConfig.iIntervalBetweenTwoReadingAttempts * 1000)
            End If

        End While

    End Sub
#End Region

#Region "Excel file selection handler"
    Private Sub WaitingForExcelRecord()

        Me.txtInfos.Text = Globalizer.GetString("WaitingExcelRecord")

        ' start waiting for the spreadsheet record in another thread
        ExcelThread = New Thread(AddressOf ReadExcelRecord)
        ExcelThread.Start()

    End Sub

    ''' <summary>
    ''' Works like ReadAccessRecord, with the spreadsheet connection and iExcelCurrentRow in place
    ''' of the database ones.
    ''' </summary>
    Private Sub ReadExcelRecord()
        Dim MyDataAdapter As OleDbDataAdapter
        Dim MyOleDbCommand As OleDbCommand

        MyDataAdapter = New OleDbDataAdapter

        While (bExit = False)

            m_ProductionModeConfig.dtMarkingDataTable = New DataTable

            ' The bracketed name with a trailing $ is the OLE DB syntax for a whole worksheet, so
            ' a sheet named Data is queried as [Data$].
            MyOleDbCommand = New OleDbCommand("SELECT * FROM [" & m_ProductionModeConfig.strExcelTableName & "$]", m_ProductionModeConfig.MyExcelConnection)
            MyOleDbCommand.CommandTimeout = 30

            MyDataAdapter.SelectCommand = MyOleDbCommand
            MyDataAdapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            MyDataAdapter.MissingMappingAction = MissingMappingAction.Passthrough

            Try
                m_ProductionModeConfig.dtMarkingDataTable.BeginLoadData()

                MyDataAdapter.Fill(m_ProductionModeConfig.dtMarkingDataTable)

                m_ProductionModeConfig.dtMarkingDataTable.EndLoadData()
            Catch Ex As Data.OleDb.OleDbException
                Continue While
            End Try

            ' The row count is compared against iExcelCurrentRow, so the sheet must reach that
            ' many rows before the dialog closes.
            If (m_ProductionModeConfig.dtMarkingDataTable.Rows.Count >= m_ProductionModeConfig.iExcelCurrentRow) Then

                For i As Integer = 0 To m_ProductionModeConfig.dtMarkingDataTable.Rows.Count - 1

                    For j As Integer = 0 To m_ProductionModeConfig.dtMarkingDataTable.Columns.Count - 1

                        If IsDBNull(m_ProductionModeConfig.dtMarkingDataTable.Rows(i).Item(j)) AndAlso m_ProductionModeConfig.dtMarkingDataTable.Columns(j).DataType Is GetType(String) Then
                            m_ProductionModeConfig.dtMarkingDataTable.Rows(i).Item(j) = ""
                        End If

                    Next j

                Next i

                CloseWindow()

                Exit While

            Else
                Thread.Sleep(m_ProductionModeConfig.iIntervalBetweenTwoReadingAttempts * 1000)
            End If

        End While

    End Sub
#End Region

#Region "ASCII file selection handler"
    Private Sub WaitingForASCIIRecord()

        If File.Exists(m_ProductionModeConfig.strASCIIFilePath) Then
            Me.txtInfos.Text = Globalizer.GetString("WaitingASCIIRecord")
        Else
            Me.txtInfos.Text = Globalizer.GetString("Waiting for file " + Path.GetFileName(m_ProductionModeConfig.strASCIIFilePath))
        End If

        ' start waiting for the ASCII record in another thread
        ASCIIThread = New Thread(AddressOf ReadASCIIRecord)
        ASCIIThread.Start()

    End Sub

    ''' <summary>
    ''' Reopens the file on each attempt and counts data lines from 1 after the optional header.
    ''' When the count reaches iASCIICurrentRow, that line is split into fields and the dialog
    ''' closes; if the file is shorter, the reader waits and retries.
    ''' </summary>
    Private Sub ReadASCIIRecord()
        Dim MyStreamReader As StreamReader
        Dim strData As String
        Dim iNbData As Integer
        Dim strFiles As String()

        While (bExit = False)

            iNbData = 0

            strData = ""

            ' If this specification with engraving correction checked, take the first text file of the work folder
            If (m_SpecName = "WELVEDEX YT605661" AndAlso m_ApplicationParameters.AGCOYT605661.GravageCorrect) Then
                strFiles = Directory.GetFiles(m_ApplicationParameters.AGCOYT605661.WorkFolderPath, "*.txt")
                If (strFiles.Length > 0) Then
                    m_ProductionModeConfig.strASCIIFilePath = strFiles(0)
                    m_ProductionModeConfig.iASCIICurrentRow = 1
                Else
                    Thread.Sleep(m_ProductionModeConfig.iIntervalBetweenTwoReadingAttempts * 1000)
                    Continue While
                End If
            End If

            Try
                MyStreamReader = New StreamReader(m_ProductionModeConfig.strASCIIFilePath)
            Catch Exc As Exception
                ' A file that cannot be opened yet, for example one that does not exist, sends the
                ' loop straight to the next attempt.
                Continue While
            End Try

            ' has heading
            If m_ProductionModeConfig.bASCIIHeader Then
                strData = MyStreamReader.ReadLine()
                ' A file with a header but no lines at all is treated as not ready yet.
                If strData Is Nothing Then
                    MyStreamReader.Close()
                    Thread.Sleep(m_ProductionModeConfig.iIntervalBetweenTwoReadingAttempts * 1000)
                    Continue While
                End If
            End If

            strData = MyStreamReader.ReadLine()

            While (strData IsNot Nothing)

                iNbData = iNbData + 1

                ' For example, with a header and iASCIICurrentRow = 2, the header is skipped and
                ' the third physical line is returned.
                If iNbData = m_ProductionModeConfig.iASCIICurrentRow Then

                    MyStreamReader.Close()

                    ' A line "A;B;C" with ';' as separator gives three fields.
                    m_ProductionModeConfig.strASCIIData = strData.Split(m_ProductionModeConfig.cASCIISeparator)

                    CloseWindow()

                    Exit Sub
                End If

                strData = MyStreamReader.ReadLine()

            End While

            MyStreamReader.Close()

            Thread.Sleep(m_ProductionModeConfig.iIntervalBetweenTwoReadingAttempts * 1000)

        End While

    End Sub
#End Region

#Region "Barcode selection handler"
    Private Sub WaitingForBarcode()

        Me.txtInfos.Text = Globalizer.GetString("WaitingBarcode")

        ' start waiting for the barcode on the COM port in another thread
        BarcodeThread = New Thread(AddressOf ReadBarcode)
        BarcodeThread.Start()

    End Sub

    Private Sub ReadBarcode()
        Dim strComParams As String

        ' Builds "port,bauds,parity,databits,stopbits" from the configured values, for example
        ' "1,9600,0,8,1".
        strComParams = m_ProductionModeConfig.iBarcodeCOMPort.ToString & "," & _
                       m_ProductionModeConfig.iBarcodeBauds.ToString & "," & _
                       m_ProductionModeConfig.iBarcodeParity.ToString & "," & _
                       m_ProductionModeConfig.iBarcodeDataBits.ToString & "," & _
                       m_ProductionModeConfig.iBarcodeStopBits.ToString

        mRS232 = New Communication.CRs232

        ' If the port cannot be opened, the thread ends without closing the dialog, which then
        ' stays until Stop.
        If (mRS232.open(strComParams)) Then
            Do
                ' Repeats the read until it returns non-empty text or Stop is pressed; the port is
                ' closed in both cases.
                strBarcode = mRS232.ThreadReadUntilCR(1000)
            Loop While (strBarcode = "" And bExit = False)

            mRS232.Close()

            CloseWindow()

        End If

    End Sub
#End Region

#Region "Inputs selection handler"

    Private Sub WaitingForInputs()

        Me.txtInfos.Text = Globalizer.GetString("WaitingInputAssociation")

        ' start the looking for inputs state in another thread
        InputsThread = New Thread(AddressOf ReadInputs)
        InputsThread.Start()

    End Sub

    ''' <summary>
    ''' Reads the input states, builds a binary code from the coding inputs, and repeats until that
    ''' code maps to an association other than "*****".
    ''' </summary>
    Private Sub ReadInputs()
        Dim strInputsValues() As String
        Dim i As Integer
        Dim iInputNumber As Integer
        Dim iTotalValue As Integer

        Do

            ' The read pumps the interface's messages while it waits for the unit's answer, so it
            ' runs on the thread that owns the forms.
            m_UIContext.Send(Sub(state) m_UC.GetInputsValues(strInputsValues), Nothing)

            i = 0
            iTotalValue = 0

            ' The first coding input is the least significant bit. For example, with inputs 2 to 4
            ' reading "1", "0", "1", the code is 1 + 4 = 5, and entry 5 of strInputsAssociations
            ' is used.
            For iInputNumber = m_ProductionModeConfig.iFirstCodingInput To m_ProductionModeConfig.iLastCodingInput

                If strInputsValues(iInputNumber) = "1" Then

                    iTotalValue = iTotalValue + System.Math.Pow(2, i)

                End If

                i = i + 1

            Next iInputNumber

        Loop While (m_ProductionModeConfig.strInputsAssociations(iTotalValue) = "*****" And bExit = False)

        ' After Stop, strMarkingFile keeps its previous value and no OK is posted.
        If bExit = True Then Exit Sub

        strMarkingFile = m_ProductionModeConfig.strInputsAssociations(iTotalValue)

        CloseWindow()

    End Sub
#End Region

#Region "File in Folder selection handler"
    Private Sub WaitingForFileInFolder()

        Me.txtInfos.Text = Globalizer.GetString("WaitingFileInFolder")

        ' start the looking for file in another thread
        FolderScanningThread = New Thread(AddressOf ReadFileInFolder)
        FolderScanningThread.Start()

    End Sub

    ''' <summary>
    ''' Waits until the folder holds at least one .txt or .csv file, picks one according to the
    ''' selection order, and reads its first data line into fields.
    ''' </summary>
    Private Sub ReadFileInFolder()
        Dim strFiles As String()

        strFiles = GetTXTCSVFiles(m_ProductionModeConfig.strFolderPath)

        While (strFiles.Length <= 0 AndAlso bExit = False)
            Application.DoEvents()
            Thread.Sleep(m_ProductionModeConfig.iIntervalBetweenTwoReadingAttempts * 1000)
            strFiles = GetTXTCSVFiles(m_ProductionModeConfig.strFolderPath)
        End While

        If bExit = True Then
            Exit Sub
        End If

        Select Case m_ProductionModeConfig.iFolderSelectionOrder

            Case CommonStructure.ProductionByFolderSelectionOrderEnum.AZ
                ' AZ and ZA take the first or last entry returned by Directory.GetFiles,
                ' whose order is not guaranteed.
                m_ProductionModeConfig.strFolderScanningWorkingFilePath = strFiles(0)

            Case CommonStructure.ProductionByFolderSelectionOrderEnum.ZA
                m_ProductionModeConfig.strFolderScanningWorkingFilePath = strFiles(strFiles.GetUpperBound(0))

            Case CommonStructure.ProductionByFolderSelectionOrderEnum.NewerToOlder, CommonStructure.ProductionByFolderSelectionOrderEnum.OlderToNewer
                Dim dLastWriteTime, dLastWriteTimeCpt As Date
                Dim List As New List(Of String)

                ' Sorts the files by last write time, oldest first, with an insertion sort. For
                ' example, times 10, 5, 7 give [10], then [5, 10], then [5, 7, 10]. A file whose
                ' time equals that of a listed file goes after it.
                List.Add(strFiles(0))

                For i As Integer = 1 To strFiles.Length - 1

                    dLastWriteTime = (New FileInfo(strFiles(i))).LastWriteTime

                    For j As Integer = 0 To List.Count - 1

                        dLastWriteTimeCpt = (New FileInfo(List(j))).LastWriteTime

                        If dLastWriteTime < dLastWriteTimeCpt Then
                            List.Insert(j, strFiles(i))
                            Exit For
                        ElseIf (j = List.Count - 1) Then
                            List.Add(strFiles(i))
                            Exit For
                        End If

                    Next j


                Next i

                ' The list is oldest first, so OlderToNewer takes the oldest file and
                ' NewerToOlder the newest.
                If (m_ProductionModeConfig.iFolderSelectionOrder = CommonStructure.ProductionByFolderSelectionOrderEnum.OlderToNewer) Then
                    m_ProductionModeConfig.strFolderScanningWorkingFilePath = List(0)
                Else
                    m_ProductionModeConfig.strFolderScanningWorkingFilePath = List(List.Count - 1)
                End If

        End Select

        Dim MyStreamReader As StreamReader
        Dim strLine As String

        Try
            MyStreamReader = New StreamReader(m_ProductionModeConfig.strFolderScanningWorkingFilePath)

            ' Only the first data line is used; every later line is ignored.
            If (m_ProductionModeConfig.bFolderASCIIHeader) Then
                MyStreamReader.ReadLine()
            End If

            strLine = MyStreamReader.ReadLine()

            ' A file with no data line ends the thread without posting OK.
            If strLine IsNot Nothing Then

                MyStreamReader.Close()

                m_ProductionModeConfig.strFolderScanningASCIIData = strLine.Split(m_ProductionModeConfig.cFolderASCIISeparator)

                CloseWindow()

            Else
                MyStreamReader.Close()
            End If

        Catch Exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The extension check ignores case, so "DATA.CSV" is accepted; the order of the result follows
    ''' Directory.GetFiles.
    ''' </summary>
    Private Function GetTXTCSVFiles(ByVal strPath As String) As String()
        Dim liste As New List(Of String)

        For Each strFile As String In Directory.GetFiles(strPath)
            If strFile.ToLower.EndsWith(".txt") OrElse strFile.ToLower.EndsWith(".csv") Then
                liste.Add(strFile)
            End If
        Next

        Return liste.ToArray
    End Function

#End Region

#Region "Process stopped by user handler"
    ''' <summary>
    ''' Post returns without waiting for the UI thread. On a modal form, setting DialogResult is
    ''' what closes it with OK.
    ''' </summary>
    Private Sub CloseWindow()
        ' The worker threads end the dialog with OK on the thread that owns the form (through its
        ' context, which outlives the dialog's window when Stop closed it first).
        m_UIContext.Post(Sub(state) Me.DialogResult = Windows.Forms.DialogResult.OK, Nothing)
    End Sub

    Private Sub btnStopProductionMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopProductionMode.Click
        ' Every mode's worker loop ends once bExit is set.
        bExit = True

        ' close the dialog as cancel
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        ' close the form
        Me.Close()

    End Sub
#End Region

End Class
