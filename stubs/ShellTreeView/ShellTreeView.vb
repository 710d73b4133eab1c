' Stand-in for GongSolutions.Shell.ShellTreeView, an outside shell folder tree control that no
' package registry serves. It is a folder tree of the file system built on TreeView: the home
' folder and the file system roots, subfolders read when a node is expanded. It holds only what
' the program calls: SelectedFolder (IsFileSystem, FileSystemPath) and the SelectionChanged event.
Imports System.IO

Public Class ShellItem
    Private m_Path As String

    Public Sub New(ByVal strPath As String)
        m_Path = strPath
    End Sub

    ''' <summary>Every item of this tree is a folder of the file system.</summary>
    Public ReadOnly Property IsFileSystem() As Boolean
        Get
            Return m_Path <> ""
        End Get
    End Property

    Public ReadOnly Property FileSystemPath() As String
        Get
            Return m_Path
        End Get
    End Property
End Class

Public Class ShellTreeView
    Inherits TreeView

    Public Event SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)

    Public Sub New()
        Dim roots As New List(Of String)
        roots.Add(Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        If Path.DirectorySeparatorChar = "/"c Then
            roots.Add("/")
        Else
            roots.AddRange(Directory.GetLogicalDrives())
        End If
        For Each strRoot As String In roots
            If strRoot <> "" Then Nodes.Add(NewFolderNode(strRoot, strRoot))
        Next
        HideSelection = False
        If Nodes.Count > 0 Then SelectedNode = Nodes(0)
    End Sub

    ''' <summary>The selected folder; the first root (the home folder) while none is selected.</summary>
    Public ReadOnly Property SelectedFolder() As ShellItem
        Get
            Dim node As TreeNode = If(SelectedNode, If(Nodes.Count > 0, Nodes(0), Nothing))
            If node Is Nothing Then Return New ShellItem("")
            Return DirectCast(node.Tag, ShellItem)
        End Get
    End Property

    Private Function NewFolderNode(ByVal strText As String, ByVal strPath As String) As TreeNode
        Dim node As New TreeNode(strText)
        node.Tag = New ShellItem(strPath)
        ' A placeholder child gives the node its expand box until its folders are read.
        node.Nodes.Add(New TreeNode())
        Return node
    End Function

    Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
        Dim node As TreeNode = e.Node
        If node.Nodes.Count = 1 AndAlso node.Nodes(0).Tag Is Nothing Then
            node.Nodes.Clear()
            Dim strFolders() As String = New String() {}
            Try
                strFolders = Directory.GetDirectories(DirectCast(node.Tag, ShellItem).FileSystemPath)
            Catch ex As Exception
                ' Folders that can't be read show no children.
            End Try
            Array.Sort(strFolders, StringComparer.CurrentCultureIgnoreCase)
            For Each strFolder As String In strFolders
                node.Nodes.Add(NewFolderNode(Path.GetFileName(strFolder), strFolder))
            Next
        End If
        MyBase.OnBeforeExpand(e)
    End Sub

    Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
        MyBase.OnAfterSelect(e)
        RaiseEvent SelectionChanged(Me, EventArgs.Empty)
    End Sub
End Class
