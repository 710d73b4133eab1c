Imports System.IO
Imports Database
Imports Xunit

Public Class DatabaseTests
    Implements IDisposable

    Private ReadOnly m_strRoot As String = Path.Combine(Path.GetTempPath(), "dbtests_" & Guid.NewGuid().ToString("N"))

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(m_strRoot) Then Directory.Delete(m_strRoot, True)
    End Sub

    ''' <summary> Reads a table the way the program's screens do. </summary>
    Private Function Load(ByVal db As CDatabase, ByVal strTable As String, ByVal da As OleDb.OleDbDataAdapter) As DataTable
        Dim tb As New DataTable(strTable)
        db.DataTableInitialisation(tb, da, Nothing, Nothing)
        db.DataTablePopulating(tb, da, Nothing, Nothing)
        Return tb
    End Function

    <Fact>
    Public Sub Operator_SavedAndReadBack_EvenWithColumnsRenamedForDisplay()
        ' As frmOperatorsList: the file under the common folder, the columns renamed to captions.
        Dim strPath As String = m_strRoot & "\Qualavik\Common\Access.mdb"
        Dim da As New OleDb.OleDbDataAdapter
        Dim tb As DataTable = Load(New CDatabase(strPath), "TUsers", da)
        tb.Columns(0).ColumnName = "      Name"
        tb.Columns(1).ColumnName = "Password"
        tb.Columns(2).ColumnName = "Group"
        tb.LoadDataRow(New Object() {"Paul", "secret", "Operator"}, False)
        CDatabase.DataTableUpdate(tb, da, Nothing)

        Dim tbRead As DataTable = Load(New CDatabase(strPath), "TUsers", New OleDb.OleDbDataAdapter)
        Assert.Single(tbRead.Rows)
        Assert.Equal(New Object() {"Paul", "secret", "Operator"}, tbRead.Rows(0).ItemArray)
    End Sub

    <Fact>
    Public Sub PCVariable_Updated()
        Dim strPath As String = m_strRoot & "\Qualavik\Common\PCVariables.mdb"
        Dim da As New OleDb.OleDbDataAdapter
        Dim tb As DataTable = Load(New CDatabase(strPath), "TVariables", da)
        tb.Rows.Add("Shift", "A")
        CDatabase.DataTableUpdate(tb, da, Nothing)
        ' The grid writes back by key: the same name changes the stored value.
        tb.LoadDataRow(New Object() {"Shift", "B"}, False)
        CDatabase.DataTableUpdate(tb, da, Nothing)

        Dim tbRead As DataTable = Load(New CDatabase(strPath), "TVariables", New OleDb.OleDbDataAdapter)
        Assert.Single(tbRead.Rows)
        Assert.Equal("B", tbRead.Rows(0)("Value"))
    End Sub

    <Fact>
    Public Sub HistoryRow_Written_AndTableWidenedForMoreData()
        ' As MarkingFile.MdbHistoFile: a new file, then a row with one more data field.
        Dim strPath As String = m_strRoot & "\Histo\2026Y.mdb"
        For iData As Integer = 2 To 3
            If Not File.Exists(strPath.Replace("\"c, Path.DirectorySeparatorChar)) Then CDatabase.CreateMdbFile(strPath)
            Dim da As New OleDb.OleDbDataAdapter
            Dim tb As New DataTable("THisto")
            Call New CDatabase(strPath).HistoTableInitialisation(tb, da, iData)
            Dim dr As DataRow = tb.NewRow
            dr("PCDate") = "14/12/2026"
            dr("PCHour") = "10:0" & iData
            For i As Integer = 0 To iData - 1
                dr("Data" & i) = "v" & i
            Next
            tb.Rows.Add(dr)
            CDatabase.DataTableUpdate(tb, da, Nothing)
        Next

        Dim row As DataRow = Nothing
        Assert.True(New CDatabase(strPath).ExecuteQuery2DataRow("SELECT * FROM THisto WHERE PCHour = '10:03'", row))
        Assert.Equal("v2", row("Data2"))
        Dim strCount As String = Nothing
        Call New CDatabase(strPath).ExecuteQueryToString("SELECT COUNT(*) FROM THisto", strCount)
        Assert.Equal("2", strCount)
    End Sub

    <Fact>
    Public Sub Procedures_TakeValuesAsParameters()
        Dim db As New CDatabase(m_strRoot & "\jobs.db")
        db.ExecuteNonStoredQuery("CREATE TABLE Jobs (Job TEXT, Stamp TEXT)")
        db.ExecuteNonStoredQuery("INSERT INTO Jobs VALUES (?, '')", "J'1")
        Assert.Equal(1, db.ExecuteNonStoredQuery("UPDATE Jobs SET Stamp = ? WHERE Job = ?", "5/3/2026 9:7:3", "J'1"))
        Dim dt As New DataTable
        db.ExecuteDatabaseStoredProcedure2DataTable(dt, "SELECT * FROM Jobs WHERE Job = ?", "J'1")
        Assert.Equal("5/3/2026 9:7:3", dt.Rows(0)("Stamp"))
    End Sub

    <Theory>
    <InlineData(CommonStructure.DatabaseProviderEnum.Access, False, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=P;User Id=U;Password=W;")>
    <InlineData(CommonStructure.DatabaseProviderEnum.Excel, False, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=P;Extended Properties=""Excel 8.0;HDR=Yes"";")>
    <InlineData(CommonStructure.DatabaseProviderEnum.Excel, True, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=P;Extended Properties=""Excel 8.0;HDR=No"";")>
    <InlineData(CommonStructure.DatabaseProviderEnum.Text, True, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=P;Extended Properties=""text;HDR=No;FMT=Delimited"";")>
    <InlineData(CommonStructure.DatabaseProviderEnum.mySQL, False, "Provider=MySQLProv;Data Source=P;User Id=U;Password=W;")>
    <InlineData(CommonStructure.DatabaseProviderEnum.SQLServer, False, "Provider=SQLOLEDB;Data Source=P;User Id=U;Password=W;")>
    <InlineData(CommonStructure.DatabaseProviderEnum.Oracle, False, "Provider=OraOLEDB.Oracle;Data Source=P;User Id=U;Password=W;")>
    <InlineData(CommonStructure.DatabaseProviderEnum.OtherOLEDBStandard, False, "P;User Id=U;Password=W;")>
    <InlineData(CommonStructure.DatabaseProviderEnum.OtherOLEDBSpecific, False, "P")>
    <InlineData(CommonStructure.DatabaseProviderEnum.None, False, "")>
    Public Sub ConnectionString_ForEachProfileType(ByVal provider As CommonStructure.DatabaseProviderEnum, ByVal bIncludeFirstRow As Boolean, ByVal strExpected As String)
        Assert.Equal(strExpected, CDatabase.BuildConnectionString(provider, "W", "U", "P", bIncludeFirstRow, ""))
    End Sub
End Class
