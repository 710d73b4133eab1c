Imports System.Data.Common
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports Mono.Data.Sqlite

Namespace Global.Database

    ''' <summary>
    ''' The program's own database files (operators, PC variables, machines and connections,
    ''' history). The files keep the names the code gives them (Access.mdb, PCVariables.mdb,
    ''' Histo.mdb...) and are SQLite databases. The tables are described in CDatabase.sql and each
    ''' one is created before its first use. Callers hand in their own data adapter: it stands for
    ''' the adapter this class builds on the file, which DataTableUpdate finds again.
    ''' </summary>
    Public Class CDatabase

        Private Class AdapterEntry
            Public Adapter As SqliteDataAdapter
            Public SourceColumns() As String
        End Class

        Private Shared ReadOnly Adapters As New ConditionalWeakTable(Of DbDataAdapter, AdapterEntry)
        Private Shared m_Schema As Dictionary(Of String, String)

        Private ReadOnly m_strDatabasePath As String

        Public Sub New(ByVal strDatabasePath As String)
            m_strDatabasePath = LocalPath(strDatabasePath)
        End Sub

#Region "Paths"

        ''' <summary> The Windows common files folder (HKLM ...\CurrentVersion\CommonFilesDir). </summary>
        Public Shared ReadOnly Property CommonFilesDir() As String
            Get
                Dim key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion", False)
                Dim strDir As String = Nothing
                If key IsNot Nothing Then strDir = CStr(key.GetValue("CommonFilesDir", Nothing))
                If String.IsNullOrEmpty(strDir) Then strDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)
                If String.IsNullOrEmpty(strDir) Then strDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                Return strDir
            End Get
        End Property

        ''' <summary> Database of the connected machines of a software ("" = the common one). </summary>
        Public Shared Function DatabaseConnections(ByVal strSoftwareName As String) As String
            Return SoftwareFolder(strSoftwareName) & "Connections.mdb"
        End Function

        ''' <summary> Database of the machines' versions of a software ("" = the common one). </summary>
        Public Shared Function DatabaseMachines(ByVal strSoftwareName As String) As String
            Return SoftwareFolder(strSoftwareName) & "Machines.mdb"
        End Function

        Private Shared Function SoftwareFolder(ByVal strSoftwareName As String) As String
            If String.IsNullOrEmpty(strSoftwareName) Then strSoftwareName = "Common"
            Return CommonFilesDir & "\Qualavik\" & strSoftwareName & "\"
        End Function

        ''' <summary> Paths are written with "\"; elsewhere than on Windows the separator is "/". </summary>
        Private Shared Function LocalPath(ByVal strPath As String) As String
            If Path.DirectorySeparatorChar <> "\"c Then strPath = strPath.Replace("\"c, Path.DirectorySeparatorChar)
            Return strPath
        End Function

        ''' <summary> Creates an empty database file (and its folder). </summary>
        Public Shared Sub CreateMdbFile(ByVal strPath As String)
            Using conn As SqliteConnection = OpenConnection(LocalPath(strPath))
            End Using
        End Sub

        Private Shared Function OpenConnection(ByVal strPath As String) As SqliteConnection
            Dim conn As SqliteConnection = NewConnection(strPath)
            conn.Open()
            Return conn
        End Function

        ' A connection to the SQLite file strPath; its folder is made if missing.
        Private Shared Function NewConnection(ByVal strPath As String) As SqliteConnection
            Dim strFolder As String = Path.GetDirectoryName(strPath)
            If strFolder <> "" AndAlso Not Directory.Exists(strFolder) Then Directory.CreateDirectory(strFolder)
            Dim builder As New SqliteConnectionStringBuilder
            builder.DataSource = strPath
            builder.Version = 3
            Return New SqliteConnection(builder.ConnectionString)
        End Function

#End Region

#Region "Connection strings"

        ''' <summary>
        ''' OLE DB connection string of a database profile. strPath is the file (Access, Excel),
        ''' the folder (text files), the server (mySQL, SQL Server, Oracle) or, for other OLE DB
        ''' sources, the provider and source part of the string. bIncludeFirstRow: the first row
        ''' of a sheet or text file is data, not the column names. strOtherParameters ends the
        ''' string.
        ''' </summary>
        Public Shared Function BuildConnectionString(ByVal iProvider As Integer, ByVal strPassword As String, ByVal strUser As String, ByVal strPath As String, ByVal bIncludeFirstRow As Boolean, ByVal strOtherParameters As String) As String
            Dim strHeader As String = If(bIncludeFirstRow, "No", "Yes")
            Dim strLogin As String = "User Id=" & strUser & ";Password=" & strPassword & ";"
            Dim strResult As String

            Select Case iProvider
                Case CommonStructure.DatabaseProviderEnum.Access
                    strResult = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strPath & ";" & strLogin
                Case CommonStructure.DatabaseProviderEnum.Excel
                    strResult = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strPath & ";Extended Properties=""Excel 8.0;HDR=" & strHeader & """;"
                Case CommonStructure.DatabaseProviderEnum.Text
                    strResult = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strPath & ";Extended Properties=""text;HDR=" & strHeader & ";FMT=Delimited"";"
                Case CommonStructure.DatabaseProviderEnum.mySQL
                    strResult = "Provider=MySQLProv;Data Source=" & strPath & ";" & strLogin
                Case CommonStructure.DatabaseProviderEnum.SQLServer
                    strResult = "Provider=SQLOLEDB;Data Source=" & strPath & ";" & strLogin
                Case CommonStructure.DatabaseProviderEnum.Oracle
                    strResult = "Provider=OraOLEDB.Oracle;Data Source=" & strPath & ";" & strLogin
                Case CommonStructure.DatabaseProviderEnum.OtherOLEDBStandard
                    strResult = strPath.TrimEnd(";"c) & ";" & strLogin
                Case CommonStructure.DatabaseProviderEnum.OtherOLEDBSpecific
                    strResult = strPath
                Case Else
                    Return ""
            End Select

            Return strResult & strOtherParameters
        End Function

#End Region

#Region "Tables"

        ''' <summary>
        ''' Prepares tb (named as its table in the file) and the caller's adapter da: the table's
        ''' columns and key are read from the file. With strKeyField, only the rows whose field
        ''' equals oKeyValue are read.
        ''' </summary>
        Public Sub DataTableInitialisation(ByVal tb As DataTable, ByVal da As DbDataAdapter, Optional ByVal strKeyField As String = Nothing, Optional ByVal oKeyValue As Object = Nothing)
            EnsureTable(tb.TableName)
            Dim entry As New AdapterEntry
            entry.Adapter = New SqliteDataAdapter(SelectCommand(tb.TableName, strKeyField, oKeyValue))
            Dim builder As New SqliteCommandBuilder(entry.Adapter)
            entry.Adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
            entry.Adapter.FillSchema(tb, SchemaType.Source)
            ReDim entry.SourceColumns(tb.Columns.Count - 1)
            For i As Integer = 0 To tb.Columns.Count - 1
                entry.SourceColumns(i) = tb.Columns(i).ColumnName
            Next
            Adapters.Remove(da)
            Adapters.Add(da, entry)
        End Sub

        ''' <summary> Reads the rows of tb through the adapter prepared by DataTableInitialisation. </summary>
        Public Sub DataTablePopulating(ByVal tb As DataTable, ByVal da As DbDataAdapter, Optional ByVal strKeyField As String = Nothing, Optional ByVal oKeyValue As Object = Nothing)
            Dim entry As AdapterEntry = Nothing
            If Not Adapters.TryGetValue(da, entry) Then
                DataTableInitialisation(tb, da, strKeyField, oKeyValue)
                Adapters.TryGetValue(da, entry)
            ElseIf strKeyField IsNot Nothing Then
                entry.Adapter.SelectCommand = SelectCommand(tb.TableName, strKeyField, oKeyValue)
            End If
            MapColumns(entry, tb)
            entry.Adapter.Fill(tb)
        End Sub

        ''' <summary>
        ''' Writes the changes of tb (or of drRows only) to its file through the adapter that
        ''' DataTableInitialisation prepared for da. Columns are matched by position, so a column
        ''' renamed for display still goes to its field.
        ''' </summary>
        Public Shared Sub DataTableUpdate(ByVal tb As DataTable, ByVal da As DbDataAdapter, Optional ByVal drRows() As DataRow = Nothing)
            Dim entry As AdapterEntry = Nothing
            If Not Adapters.TryGetValue(da, entry) Then
                If drRows Is Nothing Then da.Update(tb) Else da.Update(drRows)
                Return
            End If
            MapColumns(entry, tb)
            If drRows Is Nothing Then entry.Adapter.Update(tb) Else entry.Adapter.Update(drRows)
        End Sub

        ''' <summary>
        ''' Prepares the history table tb (PCDate, PCHour, Data0 to Data(iNumberOfData - 1)),
        ''' creating the table or its missing Data columns in the file.
        ''' </summary>
        Public Sub HistoTableInitialisation(ByVal tb As DataTable, ByVal da As DbDataAdapter, ByVal iNumberOfData As Integer)
            Using conn As SqliteConnection = OpenConnection(m_strDatabasePath)
                Dim cmd As SqliteCommand = conn.CreateCommand()
                cmd.CommandText = "CREATE TABLE IF NOT EXISTS " & QuoteName(tb.TableName) & " (PCDate TEXT, PCHour TEXT)"
                cmd.ExecuteNonQuery()

                Dim existing As New List(Of String)
                cmd.CommandText = "PRAGMA table_info(" & QuoteName(tb.TableName) & ")"
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        existing.Add(CStr(reader("name")).ToUpperInvariant())
                    End While
                End Using

                For i As Integer = 0 To iNumberOfData - 1
                    If Not existing.Contains("DATA" & i) Then
                        cmd.CommandText = "ALTER TABLE " & QuoteName(tb.TableName) & " ADD COLUMN Data" & i & " TEXT"
                        cmd.ExecuteNonQuery()
                    End If
                Next
            End Using
            DataTableInitialisation(tb, da, Nothing, Nothing)
        End Sub

        Private Function SelectCommand(ByVal strTable As String, ByVal strKeyField As String, ByVal oKeyValue As Object) As SqliteCommand
            Dim cmd As New SqliteCommand("SELECT * FROM " & QuoteName(strTable), NewConnection(m_strDatabasePath))
            If Not String.IsNullOrEmpty(strKeyField) Then
                cmd.CommandText &= " WHERE " & QuoteName(strKeyField) & " = @KeyValue"
                cmd.Parameters.AddWithValue("@KeyValue", oKeyValue)
            End If
            Return cmd
        End Function

        Private Shared Sub MapColumns(ByVal entry As AdapterEntry, ByVal tb As DataTable)
            Dim mapping As New DataTableMapping(tb.TableName, tb.TableName)
            For i As Integer = 0 To Math.Min(entry.SourceColumns.Length, tb.Columns.Count) - 1
                mapping.ColumnMappings.Add(entry.SourceColumns(i), tb.Columns(i).ColumnName)
            Next
            entry.Adapter.TableMappings.Clear()
            entry.Adapter.TableMappings.Add(mapping)
        End Sub

        Private Shared Function QuoteName(ByVal strName As String) As String
            Return "[" & strName.Replace("]", "]]") & "]"
        End Function

        ''' <summary> Creates the table strTable if CDatabase.sql describes it. </summary>
        Private Sub EnsureTable(ByVal strTable As String)
            Dim strCreate As String = Nothing
            If Not Schema.TryGetValue(strTable, strCreate) Then Return
            Using conn As SqliteConnection = OpenConnection(m_strDatabasePath)
                Using cmd As New SqliteCommand(strCreate, conn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        Private Shared ReadOnly Property Schema() As Dictionary(Of String, String)
            Get
                If m_Schema Is Nothing Then
                    Dim tables As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    Dim strScript As String
                    Using reader As New StreamReader(GetType(CDatabase).Assembly.GetManifestResourceStream("Database.CDatabase.sql"))
                        strScript = reader.ReadToEnd()
                    End Using
                    For Each m As Match In Regex.Matches(strScript, "CREATE TABLE IF NOT EXISTS (\w+)[^;]*;")
                        tables(m.Groups(1).Value) = m.Value
                    Next
                    m_Schema = tables
                End If
                Return m_Schema
            End Get
        End Property

#End Region

#Region "Queries"

        ''' <summary> First row of strQuery's result in dtr (Nothing when there is none). </summary>
        Public Function ExecuteQuery2DataRow(ByVal strQuery As String, ByRef dtr As DataRow) As Boolean
            Dim dt As New DataTable
            dtr = Nothing
            If Not Fill(dt, strQuery, Nothing) Then Return False
            If dt.Rows.Count > 0 Then dtr = dt.Rows(0)
            Return dtr IsNot Nothing
        End Function

        ''' <summary> First value of strQuery's result as text in strResult ("" when there is none). </summary>
        Public Function ExecuteQueryToString(ByVal strQuery As String, ByRef strResult As String) As Boolean
            strResult = ""
            Try
                Using conn As SqliteConnection = OpenConnection(m_strDatabasePath)
                    Using cmd As New SqliteCommand(strQuery, conn)
                        Dim oValue As Object = cmd.ExecuteScalar()
                        If oValue Is Nothing OrElse oValue Is DBNull.Value Then Return False
                        strResult = Convert.ToString(oValue, Globalization.CultureInfo.InvariantCulture)
                        Return True
                    End Using
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Runs the statement strQuery (an update procedure's SQL) with oValues bound in order
        ''' to its "?" parameters. Returns the number of rows changed.
        ''' </summary>
        Public Function ExecuteNonStoredQuery(ByVal strQuery As String, ByVal ParamArray oValues() As Object) As Integer
            Using conn As SqliteConnection = OpenConnection(m_strDatabasePath)
                Using cmd As SqliteCommand = Command(strQuery, conn, oValues)
                    Return cmd.ExecuteNonQuery()
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Fills dt with the result of the lookup procedure strProcedure (its SQL) run with
        ''' oValues bound in order to its "?" parameters.
        ''' </summary>
        Public Function ExecuteDatabaseStoredProcedure2DataTable(ByVal dt As DataTable, ByVal strProcedure As String, ByVal ParamArray oValues() As Object) As Boolean
            Using conn As SqliteConnection = OpenConnection(m_strDatabasePath)
                Using adapter As New SqliteDataAdapter(Command(strProcedure, conn, oValues))
                    adapter.Fill(dt)
                End Using
            End Using
            Return True
        End Function

        Private Shared Function Command(ByVal strQuery As String, ByVal conn As SqliteConnection, ByVal oValues() As Object) As SqliteCommand
            Dim cmd As New SqliteCommand(strQuery, conn)
            If oValues IsNot Nothing Then
                For Each oValue As Object In oValues
                    Dim param As New SqliteParameter
                    param.Value = If(oValue, DBNull.Value)
                    cmd.Parameters.Add(param)
                Next
            End If
            Return cmd
        End Function

        Private Function Fill(ByVal dt As DataTable, ByVal strQuery As String, ByVal oValues() As Object) As Boolean
            Try
                Using conn As SqliteConnection = OpenConnection(m_strDatabasePath)
                    Using adapter As New SqliteDataAdapter(Command(strQuery, conn, oValues))
                        adapter.Fill(dt)
                    End Using
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "Machines"

        ''' <summary> All the registered machines (table TCCU) in dt. </summary>
        Public Function GetAllConnectedMachines(ByVal dt As DataTable) As Boolean
            EnsureTable("TCCU")
            Return Fill(dt, "SELECT * FROM TCCU ORDER BY Id", Nothing)
        End Function

        ''' <summary> The I/O names of the machine strName (table TCCUIONames) in dt. </summary>
        Public Function GetCUIONames(ByVal dt As DataTable, ByVal strName As String) As Boolean
            EnsureTable("TCCUIONames")
            Return Fill(dt, "SELECT * FROM TCCUIONames WHERE Name = ?", New Object() {strName})
        End Function

        ''' <summary> The DMC parameters of the machine strName (table TCCUDmc) in dt. </summary>
        Public Function GetCUDmcParameters(ByVal dt As DataTable, ByVal strName As String) As Boolean
            EnsureTable("TCCUDmc")
            Return Fill(dt, "SELECT * FROM TCCUDmc WHERE Name = ?", New Object() {strName})
        End Function

#End Region

    End Class

End Namespace
