''' <summary>
''' Lists the names of the files in one folder that match a given extension and tracks which of them
''' the user has selected. It raises SelectedFileChanged when the list is rebuilt and whenever the
''' selection changes.
''' </summary>
Public Class ctrlFiles
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Holds bare file names, not full paths, because the list items themselves are names only.
    ''' </summary>
    Private m_SelectedFiles() As String
    Public Event SelectedFileChanged()

    Public Property SelectionMode() As System.Windows.Forms.SelectionMode
        Get
            SelectionMode = lsbFiles.SelectionMode
        End Get
        Set(ByVal Value As System.Windows.Forms.SelectionMode)
            lsbFiles.SelectionMode = Value
        End Set
    End Property

    Public ReadOnly Property SelectedFiles() As String()

        Get
            SelectedFiles = m_SelectedFiles
        End Get
    End Property

    Sub lsbConstruction(ByVal strPath As String, ByVal strExtension As String)

        ' The pattern is "*." plus the extension, e.g. "txt" gives "*.txt". Each returned path is
        ' then cut back to the text after its last backslash.
        Dim astrFiles() As String = IO.Directory.GetFiles(strPath, "*" & "." & strExtension)
        Dim i As Integer
        For i = 0 To astrFiles.GetUpperBound(0)
            astrFiles(i) = astrFiles(i).Substring(astrFiles(i).LastIndexOf("\") + 1)
        Next
        lsbFiles.BeginUpdate()
        lsbFiles.Items.Clear()
        lsbFiles.Items.AddRange(astrFiles)
        lsbFiles.EndUpdate()
        ' After a refill the selection is reset to a single empty name rather than to an empty
        ' array.
        ReDim m_SelectedFiles(0)
        m_SelectedFiles(0) = ""

        RaiseEvent SelectedFileChanged()
    End Sub

    Private Sub lsbFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsbFiles.SelectedIndexChanged
        ' The array is resized to the selection count; with nothing selected the bound is -1 and
        ' the array is empty.
        ReDim m_SelectedFiles(lsbFiles.SelectedItems.Count - 1)
        Dim i As Integer
        For i = 0 To lsbFiles.SelectedItems.Count - 1
            m_SelectedFiles(i) = lsbFiles.SelectedItems(i).ToString
        Next
        RaiseEvent SelectedFileChanged()

    End Sub

End Class
