' Stand-in for Excel's automation objects (Microsoft.Office.Interop.Excel), driven through COM by
' the plate-marking cycle (018) to fill and print declaration sheets. Excel is a host program that
' can't be had here. Only the members 018 calls: opening a workbook that doesn't exist fails as
' Excel does; an opened workbook is a plain in-memory one whose sheets are asked for by name and
' start empty; PrintOut prints the active sheet's filled cells on the default printer, and fails
' as Excel does when there is none.
Imports System.Drawing.Printing

Public Class Application
    Public Visible As Boolean = True
    Private m_Workbooks As New Workbooks

    Public ReadOnly Property Workbooks() As Workbooks
        Get
            Return m_Workbooks
        End Get
    End Property

    Public Sub Quit()
        m_Workbooks.m_OpenWorkbooks.Clear()
    End Sub
End Class

Public Class Workbooks
    Friend m_OpenWorkbooks As New List(Of _Workbook)

    Public Function Open(ByVal Filename As String) As _Workbook
        If Not IO.File.Exists(Filename) Then
            Throw New Global.System.Runtime.InteropServices.COMException("'" & Filename & "' could not be found.")
        End If
        Dim oWorkbook As New _Workbook(Me, Filename)
        m_OpenWorkbooks.Add(oWorkbook)
        Return oWorkbook
    End Function
End Class

Public Class _Workbook
    Private m_Parent As Workbooks
    Private m_Sheets As New Dictionary(Of String, _Worksheet)
    Friend m_ActiveSheet As _Worksheet
    Public ReadOnly FullName As String

    Friend Sub New(ByVal oParent As Workbooks, ByVal strFilename As String)
        m_Parent = oParent
        FullName = strFilename
    End Sub

    Public ReadOnly Property Sheets(ByVal Index As Object) As Object
        Get
            Dim strName As String = CStr(Index)
            If Not m_Sheets.ContainsKey(strName) Then m_Sheets(strName) = New _Worksheet(Me, strName)
            If m_ActiveSheet Is Nothing Then m_ActiveSheet = m_Sheets(strName)
            Return m_Sheets(strName)
        End Get
    End Property

    ''' <summary>
    ''' Prints the active sheet's filled cells, row by row, on the default printer.
    ''' </summary>
    Public Sub PrintOut(Optional ByVal Copies As Object = 1)
        Dim oDocument As New PrintDocument
        oDocument.PrinterSettings.Copies = CShort(Copies)
        If Not oDocument.PrinterSettings.IsValid Then
            Throw New Global.System.Runtime.InteropServices.COMException("PrintOut method of Workbook class failed: no printer")
        End If
        AddHandler oDocument.PrintPage, AddressOf m_ActiveSheet.PrintPage
        oDocument.Print()
    End Sub

    Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
        m_Parent.m_OpenWorkbooks.Remove(Me)
    End Sub
End Class

Public Class _Worksheet
    Private m_Parent As _Workbook
    Public ReadOnly Name As String
    Private m_Cells As New SortedDictionary(Of Long, Object)

    Friend Sub New(ByVal oParent As _Workbook, ByVal strName As String)
        m_Parent = oParent
        Name = strName
    End Sub

    Public Sub Activate()
        m_Parent.m_ActiveSheet = Me
    End Sub

    Public Property Cells(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Object
        Get
            Dim oValue As Object = Nothing
            m_Cells.TryGetValue(CLng(RowIndex) * 16384 + CLng(ColumnIndex), oValue)
            Return oValue
        End Get
        Set(ByVal Value As Object)
            m_Cells(CLng(RowIndex) * 16384 + CLng(ColumnIndex)) = Value
        End Set
    End Property

    Friend Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Using oFont As New Font("Arial", 8)
            For Each kv As KeyValuePair(Of Long, Object) In m_Cells
                Dim iRow As Long = kv.Key \ 16384
                Dim iColumn As Long = kv.Key Mod 16384
                e.Graphics.DrawString(CStr(kv.Value), oFont, Brushes.Black, e.MarginBounds.Left + (iColumn - 1) * 45, e.MarginBounds.Top + (iRow - 1) * 12)
            Next
        End Using
        e.HasMorePages = False
    End Sub
End Class
