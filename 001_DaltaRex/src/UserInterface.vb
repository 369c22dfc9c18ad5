Imports System.Windows.Forms
Imports System.Xml
Imports System.Text
Public Class UserInterface
    ''' <summary>
    ''' Centers a form in the middle of the screen.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub CenterScreen(ByVal inputForm As Form)
        'Exit function if something is nothing.
        If inputForm Is Nothing Then Return


        'Get the dimensions of the form.
        Dim frmWidth As Int32 = inputForm.Width
        Dim frmHeight As Int32 = inputForm.Height

        'Get the screen.
        Dim currentScreen As Screen = Screen.PrimaryScreen
        ' Bounds of the primary screen include the taskbar area, and a form on another monitor is
        ' moved onto the primary one.
        Dim screenHeight As Integer = currentScreen.Bounds.Height
        Dim screenWidth As Integer = currentScreen.Bounds.Width

        'Position the form.
        inputForm.Left = (screenWidth - frmWidth) / 2
        ' The division gives a Double, which is rounded to whole pixels on assignment.
        inputForm.Top = (screenHeight - frmHeight) / 2
    End Sub
    ''' <summary>
    ''' Shows me all the controls in a given IList
    ''' </summary>
    ''' <param name="ctrls"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAllControls(ByVal ctrls As IList) As List(Of Control)


        ' Create new List to stores our controls.
        Dim result As New List(Of Control)

        ' Loop through our Controls that we passed..
        For Each ctl As Control In ctrls

            ' Add our controls to the result
            result.Add(ctl)

            ' Call our function again and
            ' add to existing result 
            result.AddRange(GetAllControls(ctl.Controls))
        Next


        ' Return our list of objects.
        Return result

    End Function
    ''' <summary>
    ''' Adds a Root to treeview
    ''' </summary>
    ''' <param name="tv"></param>
    ''' <param name="strText"></param>
    ''' <param name="strKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AddTreeViewRoot(ByRef tv As TreeView, strText As String, strKey As String) As TreeNode
        Dim tn As New TreeNode(strText)
        tn.Tag = strKey
        ' Name is the key Nodes.Find matches, and Tag keeps the same key.
        tn.Name = strKey
        tv.Nodes.Add(tn)
        Return tn
    End Function
    ''' <summary>
    ''' Adds a child to the given parent node.
    ''' </summary>
    ''' <param name="tv"></param>
    ''' <param name="parent"></param>
    ''' <param name="strText"></param>
    ''' <param name="strKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function AddTreeViewChild(ByRef tv As TreeView, ByRef parent As TreeNode, strText As String, strKey As String) As TreeNode
        Dim tn As New TreeNode(strText)
        tn.Tag = strKey
        tn.Name = strKey
        parent.Nodes.Add(tn)
        Return tn
    End Function

    ''' <summary>
    ''' Helper function clears all the Nodes from a given Treeview.
    ''' </summary>
    ''' <param name="_tree"></param>
    Public Shared Sub TreeViewClear(ByRef _tree As TreeView)
        ' BeginUpdate suppresses redrawing until EndUpdate, so clearing a large tree repaints
        ' once.
        _tree.BeginUpdate()
        _tree.Nodes.Clear()
        _tree.EndUpdate()
    End Sub

    ''' <summary>
    ''' Find a node in a treeview
    ''' </summary>
    ''' <param name="treeView">The treeview to search in</param>
    ''' <param name="strPath">The key to seach for</param>
    ''' <returns>The node found or Nothing</returns>
    Public Shared Function FindPathInTreeView(ByRef treeView As TreeView, strPath As String) As TreeNode
        ' Nodes.Find matches the Name key, not the Text, ignores case and searches all levels. The
        ' first node in tree order wins, and a null or empty key throws.
        Dim nodes() As TreeNode = treeView.Nodes.Find(strPath, True)
        If nodes.Length > 0 Then Return nodes(0)
        Return Nothing


    End Function
    ''' <summary>
    ''' Checks if given sPath is added to treeView and include all the sub paths.
    ''' </summary>
    ''' <param name="treeView">Target treeview To be inserted nodes to</param>
    ''' <param name="strPath">Path to check If already added To treeView If Not add To treeview</param>
    ''' <returns></returns>
    Public Shared Function AddFullPathToTreeView(ByRef treeView As TreeView, strPath As String) As Boolean

        'validate inputs
        If IsNothing(treeView) Then Return False
        If treeView.IsDisposed Then Return False
        If strPath.Length <= 0 Then Return False

        'Root need to be unique or may be implemented using node name.key
        If Not strPath.Contains("\") Then
            ' The search covers the whole tree, so a deeper node with this key also blocks adding
            ' the root.
            Dim found As TreeNode = FindPathInTreeView(treeView, strPath)
            If Not IsNothing(found) Then Return False
            treeView.Nodes.Add(strPath, strPath)
            Return True
        Else
            ' Doubled or trailing backslashes give empty segments, which become nodes with empty
            ' text. A leading backslash makes the first key empty, and Nodes.Find throws on an
            ' empty key.
            Dim folders() As String = strPath.Split("\".ToCharArray)
            If folders.Length > 1 Then
                Dim addedNode As TreeNode = Nothing
                For i = 0 To folders.Length - 1
                    If i = 0 Then 'root
                        Dim found As TreeNode = FindPathInTreeView(treeView, folders(0))
                        If IsNothing(found) Then
                            'Not found by name root found by path/key
                            addedNode = treeView.Nodes.Add(folders(0), folders(0))
                        Else
                            addedNode = found
                        End If
                    Else
                        'serch in added root for the rest nodes
                        Dim thispath As String = addedNode.FullPath & "\" & folders(i)
                        Dim found As TreeNode = FindPathInTreeView(treeView, thispath)
                        If IsNothing(found) Then
                            addedNode = addedNode.Nodes.Add(thispath, folders(i))
                        Else
                            addedNode = found
                        End If
                    End If
                Next
            Else
                Dim found As TreeNode = FindPathInTreeView(treeView, strPath)
                If Not IsNothing(found) Then Return False
                treeView.Nodes.Add(strPath, strPath)
            End If


            ' A multi-segment path returns True even when every segment already existed. A single
            ' segment returns False in that case.
            Return True

        End If

    End Function

    ''' <summary>
    ''' Gets all treeview nodes include the children. set the bool flag true to retrive checked nodes only.
    ''' </summary>
    ''' <param name="treeView">Treeview control to get the nodes from.</param>
    ''' <param name="boolgetCheckedNodes">Bool flag to toggle if checked nodes only requiered, default value=false</param>
    ''' <returns>Arraylist of nodes</returns>
    ''' <remarks></remarks>
    Public Shared Function GetTreeViewAllNodes(ByRef treeView As TreeView, Optional ByVal boolgetCheckedNodes As Boolean = False) As ArrayList
        ' Nodes are listed depth first, each parent before its children.
        Dim nr As New ArrayList


        For Each n As TreeNode In treeView.Nodes
            'add all root to list
            If boolgetCheckedNodes Then
                If n.Checked Then nr.Add(n)
            Else
                nr.Add(n)
            End If

            'Add all children
            GetTreeViewAllChildren(n, nr, boolgetCheckedNodes)

        Next
        Return nr
    End Function
    ''' <summary>
    ''' Gets all children of a parent node, recursively.
    ''' </summary>
    ''' <param name="parentNode">Parent node</param>
    ''' <returns>Arraylist of the parent's children</returns>
    ''' <remarks></remarks>
    Public Shared Function GetTreeViewChildren(parentNode As TreeNode) As ArrayList
        Dim nr As New ArrayList
        ' The result holds all descendants but not parentNode itself.
        GetTreeViewAllChildren(parentNode, nr)
        Return nr
    End Function
    ''' <summary>
    ''' Recurcive function that gets all subproperty/node  of a parent
    ''' Invoke GetTreeViewAllChildren(n,nr)
    ''' </summary>
    ''' <param name="parentNode">Parent node</param>
    ''' <param name="nodes">Target Arraylist filled with all parents children recurcively by ref</param>
    ''' <remarks></remarks>
    Public Shared Sub GetTreeViewAllChildren(parentNode As TreeNode, ByRef nodes As ArrayList, Optional ByVal boolgetCheckedNodes As Boolean = False)

        ' nodes must already exist, and matches are appended to it.
        For Each cn As TreeNode In parentNode.Nodes
            'add child to list
            If boolgetCheckedNodes Then
                If cn.Checked Then nodes.Add(cn)
            Else
                nodes.Add(cn)
            End If

            'Add all children of this child
            GetTreeViewAllChildren(cn, nodes, boolgetCheckedNodes)

        Next
    End Sub

    Public Shared Sub CheckUnCheckTreeViewChildrenNodes(ByRef treeView As TreeView, boolChecked As Boolean)
        If IsNothing(treeView) Then Exit Sub
        ' This acts on the selected node only and does nothing when no node is selected.
        Dim parentNode As TreeNode = treeView.SelectedNode
        If IsNothing(parentNode) Then Exit Sub
        treeView.BeginUpdate()

        Dim nodes As New ArrayList

        ' All descendants are collected without a filter, then set, and the parent is set last.
        ' Each Checked change can raise BeforeCheck and AfterCheck.
        GetTreeViewAllChildren(parentNode, nodes)
        If Not IsNothing(nodes) Then
            For Each n As TreeNode In nodes
                n.Checked = boolChecked
            Next
        End If
        parentNode.Checked = boolChecked
        treeView.EndUpdate()
    End Sub
    Public Shared Sub CheckUnCheckTreeViewChildrenNodes(ByRef treeView As TreeView, ByRef parentNode As TreeNode, boolChecked As Boolean)
        If IsNothing(treeView) Then Exit Sub
        If IsNothing(parentNode) Then Exit Sub
        treeView.BeginUpdate()

        Dim nodes As New ArrayList

        GetTreeViewAllChildren(parentNode, nodes)
        If Not IsNothing(nodes) Then
            For Each n As TreeNode In nodes
                n.Checked = boolChecked
            Next
        End If
        parentNode.Checked = boolChecked
        treeView.EndUpdate()
    End Sub

    Public Shared Sub CheckUnCheckTreeViewNodes(ByRef treeView As TreeView, boolChecked As Boolean)
        If IsNothing(treeView) Then Exit Sub
        Dim nodes As ArrayList = GetTreeViewAllNodes(treeView)
        ' An empty tree exits before BeginUpdate.
        If nodes.Count <= 0 Then Exit Sub
        treeView.BeginUpdate()

        For Each n As TreeNode In nodes
            n.Checked = boolChecked
        Next

        treeView.EndUpdate()
    End Sub

    ''' <summary>Populates the treeview from an XML file.</summary>
    '''<param name="XMLFilepath">Path of the XML file to be read</param>
    '''<param name="kcTreeview">The treeview that is to be populated</param>


    Public Sub kcXML2Tree(ByVal XMLFilepath As String, ByRef kcTreeview As TreeView)


        '.populate the treeview with the nodes


        '.create new instance of an XML document
        Dim kcXMLDoc As New XmlDocument
        ' With no resolver, external DTDs and entities referenced by the file are not fetched.
        kcXMLDoc.XmlResolver = Nothing

        '.check whether the treeview is blank 
        If kcTreeview Is Nothing Then
            Throw New ArgumentNullException("TreeView")
        End If

        '.attempt to load the XML document 
        Try
            kcXMLDoc.Load(XMLFilepath)
        Catch ex As Exception
            ' Callers get a plain Exception with the same message. The original exception type and
            ' stack trace are not kept.
            Throw New Exception(ex.Message)
        End Try

        '.create the treeview node and add the root node
        Dim kcXMLNode As XmlNode
        Dim kcTVNode As TreeNode


        ' The document element itself is not added, and nodes are appended to whatever the tree
        ' already holds.
        For Each kcXMLNode In kcXMLDoc.DocumentElement.ChildNodes
            ' Every child here must be an element with at least one attribute. Its first attribute
            ' is used whatever its name. Text, comment or attribute-less nodes make this line
            ' throw, and element text counts as a child node.
            kcTVNode = kcTreeview.Nodes.Add(kcXMLNode.Attributes(0).Value)

            'recursively populate the child nodes
            If kcXMLNode.ChildNodes.Count > 0 Then
                AddChildNodes(kcXMLNode, kcTVNode)
            End If
        Next

    End Sub
    Private Sub AddChildNodes(ByRef XMLNode As XmlNode, ByRef ParentNode As TreeNode)

        Dim kcXMLNode As XmlNode
        Dim kcTVNode As TreeNode

        For Each kcXMLNode In XMLNode.ChildNodes
            kcTVNode = ParentNode.Nodes.Add(kcXMLNode.Attributes(0).Value)

            'recursively populate the child nodes until done
            If kcXMLNode.ChildNodes.Count > 0 Then
                AddChildNodes(kcXMLNode, kcTVNode)
            End If
        Next

    End Sub

    ''' <summary>Converts the complete treeview into a parsable XML string.</summary>
    '''<param name="kcTreeview">The treeview to be converted</param>

    Public Function kcTree2XMLString(ByVal kcTreeview As TreeView) As StringBuilder

        '.convert the treeview into XML

        '.new instance of XML doc 
        Dim kcXMLDoc As New XmlDocument

        '.load the basic xml schema ( add the root node)
        kcXMLDoc.LoadXml("<?xml version='1.0' ?><XMLTreeView></XMLTreeView>")

        Dim kcTVNode As TreeNode
        '.loop through the root nodes
        For Each kcTVNode In kcTreeview.Nodes
            'create a new node
            Dim kcXMLNode As XmlNode

            '.create the element node
            kcXMLNode = kcXMLDoc.CreateNode(XmlNodeType.Element, "Node", "Node", "")

            'create new attribute and position
            Dim kcXMLAttr As XmlAttribute
            ' Only the node text is written. Name, Tag and check state are not kept, so a tree
            ' reloaded with kcXML2Tree has no keys for Nodes.Find.
            kcXMLAttr = kcXMLDoc.CreateAttribute("name")
            kcXMLAttr.Value = kcTVNode.Text

            'add the attribute to the node
            kcXMLNode.Attributes.Append(kcXMLAttr)
            kcXMLDoc.DocumentElement.AppendChild(kcXMLNode)

            'reInvoke this function until all the subnodes are read
            SaveChildNodes(kcXMLNode, kcTVNode, kcXMLDoc)
        Next

        ' InnerXml includes the XML declaration and has no indentation.
        Return New StringBuilder(kcXMLDoc.InnerXml)

    End Function
    ''' <summary>Writes the child nodes into the XML node, recursively.</summary>
    '''
    Private Sub SaveChildNodes(ByVal XMLNode As XmlNode, ByVal ParentNode As TreeNode, ByVal XMLDoc As XmlDocument)

        Dim kcTVNode As TreeNode

        '.loop through the chill nodes if they exist
        For Each kcTVNode In ParentNode.Nodes

            'create a new node
            Dim kcXMLNode As XmlNode

            '.create the element node
            kcXMLNode = XMLDoc.CreateNode(XmlNodeType.Element, "Node", "Node", "")

            'create new attribute and position
            Dim kcXMLAttr As XmlAttribute
            kcXMLAttr = XMLDoc.CreateAttribute("name")
            kcXMLAttr.Value = kcTVNode.Text

            'add the attribute to the node
            kcXMLNode.Attributes.Append(kcXMLAttr)
            XMLNode.AppendChild(kcXMLNode)
            SaveChildNodes(kcXMLNode, kcTVNode, XMLDoc)
        Next

    End Sub

    Private Sub FillTree(ByVal node As XmlNode, ByVal parentnode As TreeNodeCollection)
        If node Is Nothing Or node.NodeType = XmlNodeType.Text Or node.NodeType = XmlNodeType.CDATA Then Exit Sub

        Dim newNodeCollection As TreeNodeCollection = AddNodeToTree(node, parentnode)

        For Each subNode As XmlNode In node.ChildNodes
            FillTree(subNode, newNodeCollection)
        Next

    End Sub
    Private Function AddNodeToTree(ByVal node As XmlNode, ByVal parentnode As TreeNodeCollection) As TreeNodeCollection
        Dim newTreenode As TreeNode = CreateTreeNodeFromXmlNode(node)

        If newTreenode Is Nothing Then Return parentnode

        ' With no parent collection the node is built but not attached. Its subtree still attaches
        ' to it.
        If Not parentnode Is Nothing Then parentnode.Add(newTreenode)

        Return newTreenode.Nodes

    End Function
    Private Function CreateTreeNodeFromXmlNode(ByVal node As XmlNode) As TreeNode

        Dim newTreenode As New TreeNode

        ' An element whose first child has a value, e.g. <title>Hi</title>, becomes "title" with
        ' one child "Hi". FillTree skips the text node itself, so the value is not added twice.
        If node.HasChildNodes AndAlso Not node.FirstChild.Value Is Nothing Then
            newTreenode = New TreeNode(node.Name)
            Dim newValueTreenode As New TreeNode(node.FirstChild.Value)
            newTreenode.Nodes.Add(newValueTreenode)
        ElseIf node.NodeType <> XmlNodeType.CDATA Then
            newTreenode = New TreeNode(node.Name)
        End If

        Return newTreenode

    End Function

    ''' <summary>
    ''' Find A node with the given text.
    ''' </summary>
    ''' <param name="ParentNode"></param>
    ''' <param name="SearchVal"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FindTreeNode(ByRef InputtreeView As TreeView, ByVal ParentNode As TreeNode, ByVal SearchVal As String) As TreeNode

        'Assign the root node by default.
        If ParentNode.Text = SearchVal Then
            ' Depth-first search that returns the first node, parent before children, whose Text
            ' equals SearchVal.
            Return ParentNode
        End If
        For Each Node As TreeNode In ParentNode.Nodes
            Dim found As TreeNode = FindTreeNode(InputtreeView, Node, SearchVal)
            If Not found Is Nothing Then Return found
        Next

        'If nothing is found.
        Return Nothing

    End Function

    ''' <summary>
    ''' This function allows me to search my TreeView from anywhere in my VB program that I can pass a TreeView control.
    ''' </summary>
    ''' <param name="Node"></param>
    ''' <param name="forKeyVAl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SearchTree(ByVal Node As TreeNode, ByVal forKeyVAl As String) As TreeNode

        ' When nothing matches, this blank node is returned instead of Nothing, so callers must
        ' compare its Text with the search value rather than test for Nothing.
        Dim resultNode As New TreeNode

        If (Node.Text = forKeyVAl) Then
            Return Node
        End If
        If ((Not Node.FirstNode Is Nothing)) Then
            ' The search covers this node, then its first child's subtree, then the following
            ' siblings, so it also walks siblings of the start node, unlike FindNode. Each sibling
            ' adds a recursion level, so 1000 siblings nest 1000 calls.
            resultNode = SearchTree(Node.FirstNode, forKeyVAl)
        End If
        If ((resultNode.Text <> forKeyVAl) _
                    And (Not Node.NextNode Is Nothing)) Then
            resultNode = SearchTree(Node.NextNode, forKeyVAl)
        End If

        Return resultNode

    End Function


    ''' <summary>
    ''' Another method that searches the treeview recursively, stopping at the first match.
    ''' </summary>
    ''' <param name="ParentNode"></param>
    ''' <param name="SearchVal"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FindNode(ByVal ParentNode As TreeNode, ByVal SearchVal As String) As TreeNode

        ' Only ParentNode and its descendants are searched, depth first, and the first match is
        ' returned.
        If ParentNode.Text = SearchVal Then
            Return ParentNode
        End If

        Dim r As TreeNode

        For Each Node As TreeNode In ParentNode.Nodes
            r = FindNode(Node, SearchVal)
            If Not r Is Nothing Then
                Return r
            End If
        Next

        Return Nothing
    End Function

#Region "Listview Functions"
    Public Shared Sub CheckUnCheckAllListViewItems(ByRef lv As ListView, boolcheck As Boolean)
        lv.BeginUpdate()
        For Each l As ListViewItem In lv.Items
            l.Checked = boolcheck
        Next
        lv.EndUpdate()
    End Sub
    Public Shared Sub CheckUncheckListViewItemsBySubItemText(ByRef lv As ListView, subItemName As String, strInputText As String, boolcheck As Boolean)
        ' Every item is unchecked first, so only matching items end with boolcheck. With boolcheck
        ' False, every item ends unchecked.
        CheckUnCheckAllListViewItems(lv, False)
        For Each l As ListViewItem In lv.Items
            Try
                ' SubItems(name) looks up a subitem by its Name key. An item lacking that subitem
                ' stays unchecked, and the loop goes on with the next item.
                If l.SubItems(subItemName).Text = strInputText Then
                    l.Checked = boolcheck

                End If

            Catch ex As Exception
                Continue For

            End Try
        Next
    End Sub
    ''' <summary>
    ''' boolDeleteChecked True removes checked items, and False removes unchecked ones.
    ''' </summary>
    Public Shared Sub DeleteListViewItems(ByRef lv As ListView, boolDeleteChecked As Boolean)
        If IsNothing(lv) Then Return
        If lv.IsDisposed Then Return
        If lv.Items.Count <= 0 Then Return
        ' Items are gathered first and removed afterwards, so lv.Items is not changed while it is
        ' being enumerated.
        Dim lvToremove As New ArrayList
        For Each l As ListViewItem In lv.Items
            If l.Checked = boolDeleteChecked Then lvToremove.Add(l)
        Next

        For Each l As ListViewItem In lvToremove
            lv.Items.Remove(l)
        Next
    End Sub

#End Region


End Class
