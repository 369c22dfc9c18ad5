' Collects TreeView nodes depth-first into ArrayLists and sets check states across a whole tree or
' a subtree. GetTreeViewAllChildren does the recursive walk that the other methods reuse. The
' check routines gather their nodes first, then set Checked between BeginUpdate and EndUpdate so
' the control repaints once.
Imports System.Windows.Forms
Public Class TreeViewMethods
    ''' <summary>
    ''' Nodes come out in pre-order, each root before its descendants, so root A with child B gives
    ''' [A, B]. When filtering for checked nodes, an unchecked node is skipped but its checked
    ''' descendants are still collected.
    ''' </summary>
    Public Shared Function GetTreeViewAllNodes(ByRef treeView As TreeView, Optional boolgetCheckedNodes As Boolean = False) As ArrayList
        Dim arrlist As New ArrayList()
        For Each n As TreeNode In treeView.Nodes
            If boolgetCheckedNodes Then
                If n.Checked Then
                    arrlist.Add(n)
                End If
            Else
                arrlist.Add(n)
            End If
            GetTreeViewAllChildren(n, arrlist, boolgetCheckedNodes)
        Next
        Return arrlist
    End Function
    Public Shared Function GetTreeViewChildren(ByVal parentNode As TreeNode) As ArrayList
        Dim arrlist As New ArrayList()
        GetTreeViewAllChildren(parentNode, arrlist)
        Return arrlist
    End Function
    ''' <summary>
    ''' Appends into the caller's list instead of returning a new one, and never adds parentNode
    ''' itself.
    ''' </summary>
    Public Shared Sub GetTreeViewAllChildren(ByVal parentNode As TreeNode, ByRef nodes As ArrayList, Optional boolgetCheckedNodes As Boolean = False) 'treeNodes included recursively
        For Each n As TreeNode In parentNode.Nodes
            If boolgetCheckedNodes Then
                If n.Checked Then
                    nodes.Add(n)
                End If
            Else
                nodes.Add(n)
            End If
            GetTreeViewAllChildren(n, nodes, boolgetCheckedNodes)
        Next
    End Sub
    Public Shared Sub CheckUnCheckTreeViewChildrenNodes(ByRef treeView As TreeView, ByVal boolChecked As Boolean)
        If IsNothing(treeView) Then
            Return
        End If
        Dim parentNode As TreeNode = treeView.SelectedNode
        If IsNothing(parentNode) Then
            Return
        End If
        treeView.BeginUpdate()
        Dim lst As New ArrayList
        GetTreeViewAllChildren(parentNode, lst)
        If Not IsNothing(lst) Then
            For Each n As TreeNode In lst
                n.Checked = boolChecked
            Next
        End If
        ' The parent is set separately because the collected list holds only its descendants.
        parentNode.Checked = boolChecked
        treeView.EndUpdate()
    End Sub
    ''' <summary>
    ''' Behaves like the overload above, but the subtree root is passed in and need not be the
    ''' selected node.
    ''' </summary>
    Public Shared Sub CheckUnCheckTreeViewChildrenNodes(ByRef treeView As TreeView, ByRef parentNode As TreeNode, ByVal boolChecked As Boolean)
        If IsNothing(treeView) Then
            Return
        End If
        If IsNothing(parentNode) Then
            Return
        End If
        treeView.BeginUpdate()
        Dim lst As New ArrayList
        GetTreeViewAllChildren(parentNode, lst)
        If Not IsNothing(lst) Then
            For Each n As TreeNode In lst
                n.Checked = boolChecked
            Next
        End If
        parentNode.Checked = boolChecked
        treeView.EndUpdate()
    End Sub
    Public Shared Sub CheckUnCheckTreeViewNodes(ByRef treeView As TreeView, ByVal boolChecked As Boolean)
        If IsNothing(treeView) Then
            Return
        End If
        Dim lst As ArrayList = GetTreeViewAllNodes(treeView)
        ' An empty tree returns before BeginUpdate, so there is no EndUpdate call without a
        ' matching BeginUpdate.
        If lst.Count <= 0 Then
            Return
        End If
        treeView.BeginUpdate()
        For Each tn As TreeNode In lst
            tn.Checked = boolChecked
        Next
        treeView.EndUpdate()
    End Sub
End Class
