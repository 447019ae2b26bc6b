' Stand-in for JAM ShellBrowser's ShellTreeView (Jam.Shell): a tree of the file system's folders,
' loaded as nodes expand, whose SelectedPath selects a folder by expanding the tree down to it.
Imports System.ComponentModel
Imports System.IO

Namespace Jam.Shell

    Public Enum ShellFolder
        Desktop
    End Enum

    Public Enum RefreshLevel
        RefreshSiblings
    End Enum

    Public Class ShellTreeView
        Inherits TreeView
        Implements ISupportInitialize

        Public Property ChangeDelay As Integer
        Public Property FileSystemOnly As Boolean
        Public Property RootedAt As ShellFolder
        Public Property RootedAtFileSystemFolder As String = ""
        Public Property ShellContextMenu As Boolean
        Public Property ShowColorCompressed As Color
        Public Property ShowColorEncrypted As Color
        Public Property ShowContextMenu As Boolean
        Public Property ShowRecycleBin As Boolean
        Public Property SpecialFolder As ShellFolder

        Public Sub New()
            ' The selected folder stays marked while another control has the focus.
            HideSelection = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            FullRefresh()
        End Sub

        ''' <summary>The folder of the selected node; setting it selects that folder, "" when none.</summary>
        Public Property SelectedPath As String
            Get
                If SelectedNode Is Nothing Then Return ""
                Return SelectedNode.Tag
            End Get
            Set(value As String)
                If value = "" Then
                    SelectedNode = Nothing
                    Exit Property
                End If
                Dim strPath = Path.GetFullPath(value)
                Dim colNodes = Nodes
                Dim objFound As TreeNode = Nothing
                For Each objNode As TreeNode In colNodes
                    If strPath.StartsWith(objNode.Tag, StringComparison.OrdinalIgnoreCase) Then objFound = objNode
                Next
                If objFound Is Nothing Then Exit Property
                For Each strPart In strPath.Substring(CStr(objFound.Tag).Length).Split({Path.DirectorySeparatorChar}, StringSplitOptions.RemoveEmptyEntries)
                    LoadChildren(objFound)
                    Dim objParent = objFound
                    objFound = Nothing
                    For Each objNode As TreeNode In objParent.Nodes
                        If String.Equals(objNode.Text, strPart, StringComparison.OrdinalIgnoreCase) Then objFound = objNode
                    Next
                    If objFound Is Nothing Then Exit Property
                    objParent.Expand()
                Next
                SelectedNode = objFound
            End Set
        End Property

        ''' <summary>Reloads the tree and selects the same folder again.</summary>
        Public Overloads Sub Refresh(level As RefreshLevel)
            Dim strPath = SelectedPath
            FullRefresh()
            SelectedPath = strPath
        End Sub

        Public Sub FullRefresh()
            Nodes.Clear()
            For Each strRoot In Environment.GetLogicalDrives().Select(Function(d) Path.GetPathRoot(d)).Distinct()
                Nodes.Add(NewNode(strRoot, strRoot))
            Next
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            ' A folder selected before the tree was shown is scrolled into view once it is shown.
            If Visible AndAlso SelectedNode IsNot Nothing Then SelectedNode.EnsureVisible()
        End Sub

        Protected Overrides Sub OnBeforeExpand(e As TreeViewCancelEventArgs)
            LoadChildren(e.Node)
            MyBase.OnBeforeExpand(e)
        End Sub

        Private Function NewNode(strText As String, strPath As String) As TreeNode
            NewNode = New TreeNode(strText) With {.Tag = strPath}
            ' A placeholder child shows the expand sign until the folders are read.
            NewNode.Nodes.Add("")
        End Function

        Private Sub LoadChildren(objNode As TreeNode)
            If objNode.Nodes.Count <> 1 OrElse objNode.Nodes(0).Tag IsNot Nothing Then Exit Sub
            objNode.Nodes.Clear()
            Try
                For Each strDir In Directory.GetDirectories(objNode.Tag).OrderBy(Function(d) d)
                    objNode.Nodes.Add(NewNode(Path.GetFileName(strDir), strDir))
                Next
            Catch ex As UnauthorizedAccessException
            End Try
        End Sub
    End Class

End Namespace
