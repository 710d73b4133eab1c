' Shows a folder tree that is loaded lazily, reading each level from disk only when its node is
' expanded. Each node keeps its full path in Tag while Text holds only the last folder name.
' Selecting a node raises FolderChange with that full path.
Imports System.IO
Public Class ctrlFolders
    Inherits System.Windows.Forms.UserControl
    Public Event FolderChange(ByVal strPath As String)

    Public ReadOnly Property SelectedFolder() As String
        Get
            ' With no selection the text "Error" is returned instead of a path. Otherwise a
            ' trailing backslash is ensured, e.g. "C:\Windows" becomes "C:\Windows\" while "C:\"
            ' stays as it is.
            If tvwFolders.SelectedNode Is Nothing = True Then
                Return "Error"
            Else
                Dim str As String
                str = tvwFolders.SelectedNode.Tag.ToString
                If str.EndsWith("\") = False Then str = str & "\"
                Return str
            End If
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
        ' Sorting keeps sibling folders in order by their text, whatever order they are added in.
        tvwFolders.Sorted = True
    End Sub

    Private Sub tvwFolders_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvwFolders.BeforeExpand
        ' Expanding a node rebuilds its children from the path in its Tag, replacing the
        ' placeholder added when the node was created.
        tvwFolderConstruction(e.Node.Tag.ToString, e.Node)

    End Sub
    Sub tvwFolderConstruction(ByVal strPath As String, Optional ByVal SelectedNode As System.Windows.Forms.TreeNode = Nothing)
        Try
            ' If strPath can't be listed, control jumps to the final Catch before the tree is
            ' touched, leaving the tree as it was.
            Dim astrFolders() As String = IO.Directory.GetDirectories(strPath)
            Dim Nodos(astrFolders.GetUpperBound(0)) As TreeNode
            Dim i As Integer
            For i = 0 To astrFolders.GetUpperBound(0)
                Nodos(i) = New System.Windows.Forms.TreeNode
                Nodos(i).Tag = astrFolders(i)
                ' The display name is the part after the last backslash, e.g.
                ' "C:\Windows\System32" shows as "System32".
                Nodos(i).Text = astrFolders(i).Substring(astrFolders(i).LastIndexOf("\") + 1)
                Try
                    ' A folder with subfolders gets one empty placeholder child so the tree draws
                    ' an expand sign. A folder that can't be read gets no placeholder and so shows
                    ' as a leaf.
                    If Directory.GetDirectories(astrFolders(i)).GetLength(0) = 0 Then
                    Else
                        Dim NuevoNodo As New System.Windows.Forms.TreeNode
                        Nodos(i).Nodes.Add(NuevoNodo)
                    End If
                Catch ex As System.UnauthorizedAccessException
                End Try
            Next
            tvwFolders.BeginUpdate()
            ' Without a node the whole tree is replaced by a single root labelled with the given
            ' path; with a node, only that node's children are rebuilt.
            If IsNothing(SelectedNode) Then
                Dim newNode As New TreeNode
                newNode.Text = strPath
                newNode.Tag = strPath
                newNode.Nodes.AddRange(Nodos)
                tvwFolders.Nodes.Clear()
                tvwFolders.Nodes.Add(newNode)
                tvwFolders.SelectedNode = newNode
                ' Expanding the root can raise BeforeExpand, which lists its children again
                ' through this same method.
                newNode.Expand()
                ' On a tree that has a window handle, setting SelectedNode raises AfterSelect,
                ' which reports the folder. Before the handle exists, the event is raised here so
                ' listeners still get the starting folder.
                If Not tvwFolders.IsHandleCreated Then RaiseEvent FolderChange(newNode.Tag.ToString)
            Else
                SelectedNode.Nodes.Clear()
                SelectedNode.Nodes.AddRange(Nodos)
            End If
            tvwFolders.EndUpdate()
        Catch
        End Try

    End Sub

    Private Sub tvwFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwFolders.AfterSelect
        RaiseEvent FolderChange(e.Node.Tag.ToString)
    End Sub
End Class
