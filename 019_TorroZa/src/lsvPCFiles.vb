' A ListView that lists the names of files with one extension in one folder and tracks which names
' the user has selected. lsbConstruction refills the list and resets the selection, while the
' selection handler copies the selected item texts. Both raise SelectedFileChanged so that
' listeners can read SelectedFiles.
Imports System.IO
Public Class lsvPCFiles
    Inherits System.Windows.Forms.ListView

    Private m_SelectedFiles() As String
    Public Event SelectedFileChanged()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property SelectedFiles() As String()
        Get
            Return Me.m_SelectedFiles
        End Get
    End Property

    ''' <summary>
    ''' Returns False, leaving the list empty, when the folder cannot be read.
    ''' </summary>
    Public Function lsbConstruction(ByVal strPath As String, ByVal strExtension As String) As Boolean

        Dim lsi(1) As ListViewItem.ListViewSubItem
        Dim strFiles() As String
        Dim m As Integer
        Dim itm As ListViewItem

        BeginUpdate()
        Me.Items.Clear()
        Try
            ' An extension of "bmp" gives "*.bmp"; full paths come back.
            strFiles = Directory.GetFiles(strPath, "*." & strExtension)
        Catch ex As Exception
            EndUpdate()
            MsgBox(ex.Message, MsgBoxStyle.Information, "LOGO_Editor")
            Return False
        End Try

        For m = 0 To strFiles.GetUpperBound(0)
            ' Keeps the text after the last backslash: "C:\img\a.bmp" becomes "a.bmp".
            strFiles(m) = strFiles(m).Substring(strFiles(m).LastIndexOf("\") + 1)
            itm = New ListViewItem(strFiles(m))
            Items.Add(itm)
        Next

        EndUpdate()

        Me.Refresh()

        ' The reset selection is one empty string, not an empty array.
        ReDim m_SelectedFiles(0)
        m_SelectedFiles(0) = ""

        RaiseEvent SelectedFileChanged()

        Return True

    End Function

    Private Sub lsvPCFilesView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.SelectedIndexChanged
        Dim nNumber As Integer
        Dim i As Integer


        nNumber = Me.SelectedItems.Count - 1

        ' An emptied selection keeps the previous names and raises no event.
        If nNumber > -1 Then
            ReDim m_SelectedFiles(nNumber)
            For i = 0 To nNumber
                m_SelectedFiles(i) = Me.SelectedItems.Item(i).Text
            Next
            RaiseEvent SelectedFileChanged()
        End If


    End Sub

End Class
