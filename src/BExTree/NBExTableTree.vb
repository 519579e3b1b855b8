Imports System.ComponentModel

Namespace BExTree

    Public Class BExTreeConst
        Public Enum TreeAddType As Integer
            etatChild = 0
            etatLastChild = 1
        End Enum
        Public Enum TreeNodeType As Integer
            etntFolderFolder = 0
            etntTextItem = 1
        End Enum
        Public Enum SelectionMode As Integer
            etsmSingle = 0
            etsmExtended = 1
        End Enum
    End Class

    ''' <summary>A cell of a node: the node's value in one column.</summary>
    Public Class BExTreeNodeItem
        Private mOwner As Control
        Private mText As String = ""
        Friend Sub New(ByVal iOwner As Control)
            mOwner = iOwner
        End Sub
        Public Property Text() As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                ' Invalidate(True) repaints the owner and its children, including the inner
                ' TreeView, so the new value shows at once in its column.
                mText = value
                mOwner.Invalidate(True)
            End Set
        End Property
    End Class

    Public Interface IBExTreeNode
        Property Expanded() As Boolean
        Property IsFolder() As Boolean
        ReadOnly Property Items(ByVal iColumn As String) As BExTreeNodeItem
        ReadOnly Property Text() As String
        Property Selected() As Boolean
        ReadOnly Property Children() As ICollection
    End Interface

    ''' <summary>A column of the tree.</summary>
    Public Class BExTreeHeader
        Public ReadOnly Name As String
        Public Heading As String
        ''' <summary>
        ''' The heading starts as the column name; callers may overwrite Heading later, and such a
        ''' change does not repaint on its own.
        ''' </summary>
        Friend Sub New(ByVal iName As String)
            Name = iName
            Heading = iName
        End Sub
    End Class

    Public Class BExTreeHeaders
        Private mList As New List(Of BExTreeHeader)
        Private mOwner As Control
        Friend Sub New(ByVal iOwner As Control)
            mOwner = iOwner
        End Sub
        ''' <summary>
        ''' Columns are appended in the given order, which is the order they are drawn; a name added
        ''' twice is kept twice, and lookups find the first.
        ''' </summary>
        Public Sub AddColumns(ByVal iNames As String())
            For Each lName As String In iNames
                mList.Add(New BExTreeHeader(lName))
            Next
            mOwner.Invalidate(True)
        End Sub
        Default Public ReadOnly Property Item(ByVal iName As String) As BExTreeHeader
            Get
                ' Returns Nothing when no column has the name; the match is an exact string
                ' comparison.
                Return mList.Find(Function(h) h.Name = iName)
            End Get
        End Property
        ''' <summary>The columns shown beside the tree: those after "Text".</summary>
        Friend Function ValueColumns() As List(Of BExTreeHeader)
            ' Example: columns Text, Size, Date give Size and Date; with Text last the range is
            ' empty. Without a Text column FindIndex returns -1 and every column is returned.
            Dim lIndex As Integer = mList.FindIndex(Function(h) h.Name = "Text")
            Return mList.GetRange(lIndex + 1, mList.Count - lIndex - 1)
        End Function
    End Class

    ''' <summary>The top-level nodes; item looks a node up by its key at any level.</summary>
    Public Class BExTreeNodes
        Implements IEnumerable
        Private mTree As NBExTableTree
        Friend Sub New(ByVal iTree As NBExTableTree)
            mTree = iTree
        End Sub
        Public ReadOnly Property item(ByVal iKey As String) As IBExTreeNode
            Get
                ' Searches every level by TreeNode.Name, which NodesAddEx sets to the key; with
                ' duplicate keys the first match is used.
                Dim lFound As TreeNode() = mTree.InnerTree.Nodes.Find(iKey, True)
                If lFound.Length = 0 Then Return Nothing
                ' Tag holds the wrapper that TableTreeNode's constructor stored, so each node
                ' added through NodesAddEx maps back to its IBExTreeNode here.
                Return CType(lFound(0).Tag, IBExTreeNode)
            End Get
        End Property
        ''' <summary>
        ''' Copies the top-level wrappers into a new list, so the enumeration is not disturbed when
        ''' nodes are added or removed during a loop.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim lList As New ArrayList
            For Each lNode As TreeNode In mTree.InnerTree.Nodes
                lList.Add(lNode.Tag)
            Next
            Return lList.GetEnumerator
        End Function
    End Class

    ''' <summary>A tree whose nodes also have values in named columns, shown beside the tree under a heading row.</summary>
    Public Class NBExTableTree
        Inherits UserControl
        Implements ISupportInitialize

        ''' <summary>
        ''' Wraps one TreeNode and links both ways: Node points at the TreeNode, and the TreeNode's
        ''' Tag points back to this wrapper.
        ''' </summary>
        Private Class TableTreeNode
            Implements IBExTreeNode
            Friend ReadOnly Node As TreeNode
            Private mTree As NBExTableTree
            Private mIsFolder As Boolean
            Private mItems As New Dictionary(Of String, BExTreeNodeItem)
            Friend Sub New(ByVal iTree As NBExTableTree, ByVal iNode As TreeNode)
                mTree = iTree
                Node = iNode
                ' Set before NodesAddEx puts the node into the tree, so DrawNode and AfterSelect,
                ' which read Tag, find it already set.
                Node.Tag = Me
            End Sub
            Public Property Expanded() As Boolean Implements IBExTreeNode.Expanded
                Get
                    Return Node.IsExpanded
                End Get
                Set(ByVal value As Boolean)
                    If value Then Node.Expand() Else Node.Collapse()
                End Set
            End Property
            Public Property IsFolder() As Boolean Implements IBExTreeNode.IsFolder
                Get
                    Return mIsFolder
                End Get
                Set(ByVal value As Boolean)
                    mIsFolder = value
                End Set
            End Property
            Public ReadOnly Property Items(ByVal iColumn As String) As BExTreeNodeItem Implements IBExTreeNode.Items
                Get
                    ' Cells are created on first access, so reading any column name yields an item
                    ' with empty text rather than Nothing; InnerTree_DrawNode relies on this.
                    If Not mItems.ContainsKey(iColumn) Then mItems(iColumn) = New BExTreeNodeItem(mTree)
                    Return mItems(iColumn)
                End Get
            End Property
            Public ReadOnly Property Text() As String Implements IBExTreeNode.Text
                Get
                    Return Node.Text
                End Get
            End Property
            Public Property Selected() As Boolean Implements IBExTreeNode.Selected
                Get
                    Return Node.TreeView IsNot Nothing AndAlso Node.TreeView.SelectedNode Is Node
                End Get
                Set(ByVal value As Boolean)
                    ' Setting true selects this node and raises AfterSelect; setting false clears
                    ' the selection only when this node holds it, leaving another selected node
                    ' alone.
                    If value Then
                        Node.TreeView.SelectedNode = Node
                    ElseIf Selected Then
                        Node.TreeView.SelectedNode = Nothing
                    End If
                End Set
            End Property
            Public ReadOnly Property Children() As ICollection Implements IBExTreeNode.Children
                Get
                    ' The raw TreeNode collection: its entries are TreeNodes, and each one's Tag
                    ' gives its IBExTreeNode.
                    Return Node.Nodes
                End Get
            End Property
        End Class

        Friend ReadOnly InnerTree As New TreeView
        Private mHeading As New Panel
        ''' <summary>
        ''' Grows by two images for each node added with an image and is emptied only by
        ''' ClearButHeader.
        ''' </summary>
        Private mImages As New ImageList
        Private mHeaders As BExTreeHeaders
        Private mNodes As BExTreeNodes
        Public Property SelectionMode As BExTreeConst.SelectionMode

        Public Event SelChange(ByVal Node As IBExTreeNode, ByVal Index As Integer)

        Public Sub New()
            mHeaders = New BExTreeHeaders(Me)
            mNodes = New BExTreeNodes(Me)
            mImages.ColorDepth = ColorDepth.Depth32Bit
            InnerTree.Dock = DockStyle.Fill
            InnerTree.ImageList = mImages
            InnerTree.HideSelection = False
            ' With OwnerDrawText the TreeView draws lines, images and expanders itself and leaves
            ' node text to InnerTree_DrawNode, which also draws the value columns.
            InnerTree.DrawMode = TreeViewDrawMode.OwnerDrawText
            mHeading.Dock = DockStyle.Top
            mHeading.Height = 20
            ' Docking is laid out from the last added control, so the heading takes the top strip
            ' and the tree fills the rest below it.
            Controls.Add(InnerTree)
            Controls.Add(mHeading)
            AddHandler InnerTree.DrawNode, AddressOf InnerTree_DrawNode
            AddHandler InnerTree.AfterSelect, AddressOf InnerTree_AfterSelect
            AddHandler mHeading.Paint, AddressOf Heading_Paint
        End Sub

        Public ReadOnly Property Headers() As BExTreeHeaders
            Get
                Return mHeaders
            End Get
        End Property
        Public ReadOnly Property Nodes() As BExTreeNodes
            Get
                Return mNodes
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Function isKey(ByVal iKey As String) As Boolean
            Return InnerTree.Nodes.Find(iKey, True).Length > 0
        End Function

        ''' <summary>Removes all nodes; the columns stay.</summary>
        Public Sub ClearButHeader()
            ' Clearing the images together with the nodes leaves no node pointing at a removed
            ' image; new nodes start again at image index 0.
            InnerTree.Nodes.Clear()
            mImages.Images.Clear()
        End Sub

        ''' <summary>Adds a node under the parent (Nothing: at the top) with its key, text (the object's string) and images.</summary>
        Public Function NodesAddEx(ByVal iParent As IBExTreeNode, ByVal iAddType As BExTreeConst.TreeAddType, ByVal iKey As String, ByVal iObj As Object, _
                                   ByVal iImage As Image, ByVal iSelectedImage As Image, ByVal iNodeType As BExTreeConst.TreeNodeType) As IBExTreeNode
            ' The node text is the object's string conversion, taken once here and not updated if
            ' the object changes.
            Dim lNode As New TreeNode(CStr(iObj))
            lNode.Name = iKey
            If iImage IsNot Nothing Then
                ' Each node added with an image takes two new entries, the first for normal and
                ' the second for selected, the selected one falling back to iImage. With an empty
                ' list the node gets indexes 0 and 1, the next such node 2 and 3.
                mImages.Images.Add(iImage)
                lNode.ImageIndex = mImages.Images.Count - 1
                mImages.Images.Add(If(iSelectedImage, iImage))
                lNode.SelectedImageIndex = mImages.Images.Count - 1
            End If
            Dim lTableNode As New TableTreeNode(Me, lNode)
            ' Only etntFolderFolder marks a folder; the other node type leaves IsFolder false.
            lTableNode.IsFolder = (iNodeType = BExTreeConst.TreeNodeType.etntFolderFolder)
            If iParent Is Nothing Then
                InnerTree.Nodes.Add(lNode)
            Else
                ' The parent must be a node returned by this tree, since it is cast to the private
                ' wrapper type to reach its TreeNode.
                CType(iParent, TableTreeNode).Node.Nodes.Add(lNode)
            End If
            Return lTableNode
        End Function

        Private ReadOnly Property ValueColumnLeft() As Integer
            Get
                ' Value columns start at three fifths of the control's width: at a width of 500
                ' they begin at x = 300.
                Return Width * 3 \ 5
            End Get
        End Property

        Private Sub InnerTree_DrawNode(ByVal sender As Object, ByVal e As DrawTreeNodeEventArgs)
            ' An empty rectangle has no area to draw into, so the node is skipped.
            If e.Bounds.IsEmpty Then Exit Sub
            Dim lSelected As Boolean = (e.State And TreeNodeStates.Selected) <> 0
            ' Only the node text rectangle is highlighted; the value columns are drawn in
            ' ForeColor even on a selected node.
            If lSelected Then e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            TextRenderer.DrawText(e.Graphics, e.Node.Text, Font, e.Bounds, If(lSelected, SystemColors.HighlightText, ForeColor), TextFormatFlags.VerticalCenter)
            ' Columns are placed from the control's left edge, not from the node's indent, so
            ' values line up across all levels.
            Dim lX As Integer = ValueColumnLeft
            Dim lColumns As List(Of BExTreeHeader) = mHeaders.ValueColumns
            For Each lColumn As BExTreeHeader In lColumns
                Dim lText As String = CType(e.Node.Tag, IBExTreeNode).Items(lColumn.Name).Text
                ' Each column gets an equal integer share of the space right of ValueColumnLeft:
                ' at width 500 with two columns that is 200 \ 2 = 100, so the cells start at x =
                ' 300 and 400. EndEllipsis shortens text that does not fit.
                TextRenderer.DrawText(e.Graphics, lText, Font, New Rectangle(lX, e.Bounds.Top, (Width - ValueColumnLeft) \ lColumns.Count, e.Bounds.Height), _
                                      ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                lX += (Width - ValueColumnLeft) \ lColumns.Count
            Next
        End Sub

        Private Sub Heading_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
            ControlPaint.DrawButton(e.Graphics, mHeading.ClientRectangle, ButtonState.Flat)
            ' The first heading is the Text column's heading, drawn only when such a column
            ' exists.
            If mHeaders("Text") IsNot Nothing Then
                TextRenderer.DrawText(e.Graphics, mHeaders("Text").Heading, Font, New Point(4, 3), ForeColor)
            End If
            ' Uses the same x positions and widths as InnerTree_DrawNode, so each heading sits
            ' above its column's values; a change to one layout must be made in both.
            Dim lColumns As List(Of BExTreeHeader) = mHeaders.ValueColumns
            Dim lX As Integer = ValueColumnLeft
            For Each lColumn As BExTreeHeader In lColumns
                TextRenderer.DrawText(e.Graphics, lColumn.Heading, Font, New Point(lX, 3), ForeColor)
                lX += (Width - ValueColumnLeft) \ lColumns.Count
            Next
        End Sub

        ''' <summary>
        ''' Index is the node's position among its siblings, not in the whole tree.
        ''' </summary>
        Private Sub InnerTree_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs)
            If e.Node IsNot Nothing Then RaiseEvent SelChange(CType(e.Node.Tag, IBExTreeNode), e.Node.Index)
        End Sub

    End Class

End Namespace
