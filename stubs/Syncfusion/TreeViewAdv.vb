' Stand-in for Syncfusion's TreeViewAdv and its nodes (Syncfusion.Windows.Forms.Tools), which need
' a paid licence: a plain WinForms control that draws its nodes itself, with only the members the
' library uses. Top-level nodes hang under a hidden root node whose Text is "root".
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace Syncfusion.Drawing
    ''' <summary>Stand-in for Syncfusion's BrushInfo: a solid colour.</summary>
    Public Class BrushInfo
        Public ReadOnly BackColor As Color = Color.Empty
        Public Sub New()
        End Sub
        Public Sub New(ByVal iColor As Color)
            BackColor = iColor
        End Sub
    End Class
End Namespace

Namespace Syncfusion.Windows.Forms.Tools

    Public Class TreeNodeAdvStyleInfo
        Public Property EnsureDefaultOptionedChild As Boolean
    End Class

    Public Class StyleNamePair
        Public ReadOnly Name As String
        Public ReadOnly Style As TreeNodeAdvStyleInfo
        Public Sub New(ByVal iName As String, ByVal iStyle As TreeNodeAdvStyleInfo)
            Name = iName : Style = iStyle
        End Sub
    End Class

    ''' <summary>The tree's help text and tooltip windows: plain labels that are never shown.</summary>
    Public Class TreeViewAdvInfoLabel
        Inherits Label
        Public Property BackgroundColor As Syncfusion.Drawing.BrushInfo
    End Class

    ''' <summary>The children of a node.</summary>
    Public Class TreeNodeAdvCollection
        Inherits ArrayList
        Private mOwner As TreeNodeAdv
        Friend Sub New(ByVal iOwner As TreeNodeAdv)
            mOwner = iOwner
        End Sub
        Public Overrides Function Add(ByVal value As Object) As Integer
            CType(value, TreeNodeAdv).mParent = mOwner
            Dim lIndex As Integer = MyBase.Add(value)
            mOwner.Changed()
            Return lIndex
        End Function
        Public Overrides Sub Remove(ByVal obj As Object)
            MyBase.Remove(obj)
            mOwner.Changed()
        End Sub
        Public Overrides Sub Clear()
            MyBase.Clear()
            mOwner.Changed()
        End Sub
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As TreeNodeAdv
            Get
                Return CType(MyBase.Item(index), TreeNodeAdv)
            End Get
        End Property
    End Class

    Public Class TreeNodeAdv
        Friend mParent As TreeNodeAdv
        Friend mTree As TreeViewAdv
        Private mNodes As TreeNodeAdvCollection
        Private mText As String = ""
        Private mExpanded As Boolean
        Public Property Tag As Object
        Public Property TagObject As Object
        Public Property OpenImgIndex As Integer = -1
        Public Property ClosedImgIndex As Integer = -1
        Public Property NoChildrenImgIndex As Integer = -1

        Public Sub New()
            mNodes = New TreeNodeAdvCollection(Me)
        End Sub
        Public Sub New(ByVal iText As String)
            Me.New()
            mText = iText
        End Sub

        Public Property Text() As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = value
                Changed()
            End Set
        End Property
        Public ReadOnly Property Nodes() As TreeNodeAdvCollection
            Get
                Return mNodes
            End Get
        End Property
        Public ReadOnly Property Parent() As TreeNodeAdv
            Get
                Return mParent
            End Get
        End Property
        Public ReadOnly Property HasChildren() As Boolean
            Get
                Return mNodes.Count > 0
            End Get
        End Property
        ''' <summary>0 for a top-level node.</summary>
        Public ReadOnly Property Level() As Integer
            Get
                If mParent Is Nothing OrElse mParent.mParent Is Nothing Then Return 0
                Return mParent.Level + 1
            End Get
        End Property
        Public ReadOnly Property Expanded() As Boolean
            Get
                Return mExpanded
            End Get
        End Property
        Friend ReadOnly Property TreeView() As TreeViewAdv
            Get
                If mTree IsNot Nothing Then Return mTree
                If mParent IsNot Nothing Then Return mParent.TreeView
                Return Nothing
            End Get
        End Property

        ''' <summary>Expands the node, unless OnBeforeExpand cancels; then raises AfterExpand.</summary>
        Public Sub Expand()
            SetExpanded(True)
        End Sub
        Public Sub Collapse()
            SetExpanded(False)
        End Sub
        Friend Sub SetExpanded(ByVal iExpanded As Boolean)
            If mExpanded = iExpanded Then Exit Sub
            Dim lTree As TreeViewAdv = TreeView
            If lTree IsNot Nothing Then
                Dim lArgs As New TreeViewAdvCancelableNodeEventArgs(Me)
                If iExpanded Then lTree.CallBeforeExpand(lArgs) Else lTree.CallBeforeCollapse(lArgs)
                If lArgs.Cancel Then Exit Sub
            End If
            mExpanded = iExpanded
            If lTree IsNot Nothing Then
                ' Only an expansion raises an after-event here; a collapse just redraws.
                ' Syncfusion's TreeViewAdv also raises AfterCollapse after a node collapses.
                If iExpanded Then lTree.CallAfterExpand(Me)
                lTree.Invalidate()
            End If
        End Sub

        ''' <summary>Expands the parents so that the node is visible.</summary>
        Public Sub BringIntoView()
            Dim lNode As TreeNodeAdv = mParent
            While lNode IsNot Nothing AndAlso lNode.mParent IsNot Nothing
                lNode.SetExpanded(True)
                lNode = lNode.mParent
            End While
        End Sub

        Friend Sub Changed()
            Dim lTree As TreeViewAdv = TreeView
            If lTree IsNot Nothing Then lTree.Invalidate()
        End Sub
    End Class

    Public Class TreeViewAdvNodeEventArgs
        Inherits EventArgs
        Public ReadOnly Node As TreeNodeAdv
        Public Sub New(ByVal iNode As TreeNodeAdv)
            Node = iNode
        End Sub
    End Class

    Public Class TreeViewAdvCancelableNodeEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Node As TreeNodeAdv
        Public Sub New(ByVal iNode As TreeNodeAdv)
            Node = iNode
        End Sub
    End Class

    Public Class TreeViewAdvCancelableSelectionEventArgs
        Inherits CancelEventArgs
        Public ReadOnly SelectedNodes As ArrayList
        Public Sub New(ByVal iNodes As ArrayList)
            SelectedNodes = iNodes
        End Sub
    End Class

    Public Class TreeNodeAdvPaintEventArgs
        Inherits EventArgs
        Public ReadOnly Node As TreeNodeAdv
        Public Property Active As Boolean
        Public Sub New(ByVal iNode As TreeNodeAdv, ByVal iActive As Boolean)
            Node = iNode : Active = iActive
        End Sub
    End Class

    Public Delegate Sub TreeViewAdvNodeEventHandler(ByVal sender As Object, ByVal e As TreeViewAdvNodeEventArgs)

    Public Class TreeViewAdv
        Inherits Control
        Implements ISupportInitialize

        Private mRoot As New TreeNodeAdv("root")
        Private mSelected As TreeNodeAdv
        Private mBorderStyle As BorderStyle = BorderStyle.Fixed3D
        Private mHelpText As New TreeViewAdvInfoLabel
        Private mToolTip As New TreeViewAdvInfoLabel
        Private mScroll As Integer
        Private Const cRowHeight As Integer = 18
        Private Const cIndent As Integer = 19

        Public Event AfterSelect As EventHandler
        Public Event AfterExpand As TreeViewAdvNodeEventHandler

        Public Property StateImageList As ImageList
        Public Property LeftImageList As ImageList
        Public Property BackgroundColor As Syncfusion.Drawing.BrushInfo
        Public Property KeepDottedSelection As Boolean
        Public ReadOnly BaseStylePairs As New List(Of StyleNamePair)

        Public Sub New()
            mRoot.mTree = Me
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or _
                     ControlStyles.Selectable Or ControlStyles.UserPaint, True)
            BackColor = SystemColors.Window
            TabStop = True
        End Sub

        Public ReadOnly Property Nodes() As TreeNodeAdvCollection
            Get
                Return mRoot.Nodes
            End Get
        End Property
        Public ReadOnly Property Root() As TreeNodeAdv
            Get
                Return mRoot
            End Get
        End Property
        Public ReadOnly Property HelpTextControl() As TreeViewAdvInfoLabel
            Get
                Return mHelpText
            End Get
        End Property
        Public ReadOnly Property ToolTipControl() As TreeViewAdvInfoLabel
            Get
                Return mToolTip
            End Get
        End Property
        Public Property BorderStyle() As BorderStyle
            Get
                Return mBorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                mBorderStyle = value
                Invalidate()
            End Set
        End Property
        Public ReadOnly Property HasControlFocus() As Boolean
            Get
                Return Focused
            End Get
        End Property

        ''' <summary>Setting it asks OnBeforeSelect, then raises AfterSelect.</summary>
        Public Property SelectedNode() As TreeNodeAdv
            Get
                Return mSelected
            End Get
            Set(ByVal value As TreeNodeAdv)
                Dim lArgs As New TreeViewAdvCancelableSelectionEventArgs(New ArrayList(New Object() {value}))
                OnBeforeSelect(lArgs)
                If lArgs.Cancel Then Exit Property
                mSelected = value
                Invalidate()
                RaiseEvent AfterSelect(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property ActiveNode() As TreeNodeAdv
            Get
                Return SelectedNode
            End Get
            Set(ByVal value As TreeNodeAdv)
                SelectedNode = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' These Before hooks have empty bodies and raise no event, so only an overriding subclass
        ''' can cancel a selection, expansion or collapse; Syncfusion's TreeViewAdv raises its
        ''' BeforeSelect, BeforeExpand and BeforeCollapse events from them.
        ''' </summary>
        Protected Overridable Sub OnBeforeSelect(ByVal e As TreeViewAdvCancelableSelectionEventArgs)
        End Sub
        Protected Overridable Sub OnBeforeExpand(ByVal e As TreeViewAdvCancelableNodeEventArgs)
        End Sub
        Protected Overridable Sub OnBeforeCollapse(ByVal e As TreeViewAdvCancelableNodeEventArgs)
        End Sub
        Protected Overridable Sub OnBeforeNodePaint(ByVal e As TreeNodeAdvPaintEventArgs)
        End Sub
        Friend Sub CallBeforeExpand(ByVal e As TreeViewAdvCancelableNodeEventArgs)
            OnBeforeExpand(e)
        End Sub
        Friend Sub CallBeforeCollapse(ByVal e As TreeViewAdvCancelableNodeEventArgs)
            OnBeforeCollapse(e)
        End Sub
        Friend Sub CallAfterExpand(ByVal iNode As TreeNodeAdv)
            RaiseEvent AfterExpand(Me, New TreeViewAdvNodeEventArgs(iNode))
        End Sub

        ''' <summary>The visible nodes, top to bottom.</summary>
        Private Function VisibleNodes() As List(Of TreeNodeAdv)
            Dim lList As New List(Of TreeNodeAdv)
            AddVisible(mRoot, lList)
            Return lList
        End Function
        Private Sub AddVisible(ByVal iParent As TreeNodeAdv, ByVal iList As List(Of TreeNodeAdv))
            For Each lNode As TreeNodeAdv In iParent.Nodes
                iList.Add(lNode)
                If lNode.Expanded Then AddVisible(lNode, iList)
            Next
        End Sub

        Public Function GetNodeAtPoint(ByVal x As Integer, ByVal y As Integer) As TreeNodeAdv
            Dim lIndex As Integer = mScroll + (y - 2) \ cRowHeight
            Dim lList As List(Of TreeNodeAdv) = VisibleNodes()
            If y < 2 OrElse lIndex >= lList.Count Then Return Nothing
            Return lList(lIndex)
        End Function

        Protected Overridable Sub DrawBackground(ByVal e As PaintEventArgs)
            Dim lColor As Color = BackColor
            If BackgroundColor IsNot Nothing AndAlso Not BackgroundColor.BackColor.IsEmpty Then lColor = BackgroundColor.BackColor
            Using lBrush As New SolidBrush(lColor)
                e.Graphics.FillRectangle(lBrush, ClientRectangle)
            End Using
        End Sub
        Protected Overridable Sub ThemedPaintBackground(ByVal iGraphics As Graphics, ByVal iRectangle As Rectangle, ByVal iClip As Rectangle)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            DrawBackground(e)
            Dim lY As Integer = 2
            Dim lList As List(Of TreeNodeAdv) = VisibleNodes()
            For i As Integer = mScroll To lList.Count - 1
                Dim lNode As TreeNodeAdv = lList(i)
                Dim lX As Integer = 4 + lNode.Level * cIndent
                If lNode.HasChildren Then
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, lX, lY + 4, 8, 8)
                    e.Graphics.DrawLine(SystemPens.ControlText, lX + 2, lY + 8, lX + 6, lY + 8)
                    If Not lNode.Expanded Then e.Graphics.DrawLine(SystemPens.ControlText, lX + 4, lY + 6, lX + 4, lY + 10)
                End If
                lX += 12
                Dim lImageIndex As Integer = If(Not lNode.HasChildren, lNode.NoChildrenImgIndex, If(lNode.Expanded, lNode.OpenImgIndex, lNode.ClosedImgIndex))
                Dim lImages As ImageList = If(LeftImageList, StateImageList)
                If lImages IsNot Nothing AndAlso lImageIndex >= 0 AndAlso lImageIndex < lImages.Images.Count Then
                    e.Graphics.DrawImage(lImages.Images(lImageIndex), lX, lY + 1, 16, 16)
                    lX += 18
                End If
                Dim lPaint As New TreeNodeAdvPaintEventArgs(lNode, lNode Is mSelected)
                OnBeforeNodePaint(lPaint)
                Dim lSize As Size = TextRenderer.MeasureText(lNode.Text, Font)
                If lNode Is mSelected Then
                    If Focused Then
                        e.Graphics.FillRectangle(SystemBrushes.Highlight, lX, lY, lSize.Width, cRowHeight - 1)
                        TextRenderer.DrawText(e.Graphics, lNode.Text, Font, New Point(lX, lY + 2), SystemColors.HighlightText)
                    Else
                        TextRenderer.DrawText(e.Graphics, lNode.Text, Font, New Point(lX, lY + 2), ForeColor)
                        If lPaint.Active Then ControlPaint.DrawFocusRectangle(e.Graphics, New Rectangle(lX, lY, lSize.Width, cRowHeight - 1))
                    End If
                Else
                    TextRenderer.DrawText(e.Graphics, lNode.Text, Font, New Point(lX, lY + 2), ForeColor)
                End If
                lY += cRowHeight
                If lY > Height Then Exit For
            Next
            If mBorderStyle <> BorderStyle.None Then ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, If(mBorderStyle = BorderStyle.FixedSingle, Border3DStyle.Flat, Border3DStyle.Sunken))
        End Sub

        ''' <summary>A click selects the node under the mouse; on the +/- box or with a double-click it toggles.</summary>
        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            Dim lNode As TreeNodeAdv = GetNodeAtPoint(e.X, e.Y)
            If lNode Is Nothing Then Exit Sub
            Dim lBoxX As Integer = 4 + lNode.Level * cIndent
            If e.Clicks = 2 OrElse (e.X >= lBoxX AndAlso e.X <= lBoxX + 10) Then
                If lNode.HasChildren Then lNode.SetExpanded(Not lNode.Expanded)
            End If
            If lNode IsNot mSelected Then SelectedNode = lNode
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            mScroll = Math.Max(0, Math.Min(VisibleNodes.Count - 1, mScroll - Math.Sign(e.Delta) * 3))
            Invalidate()
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>Up and Down move the selection, Right and Left expand and collapse.</summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            Dim lList As List(Of TreeNodeAdv) = VisibleNodes()
            Dim lIndex As Integer = lList.IndexOf(mSelected)
            Select Case e.KeyCode
                Case Keys.Down
                    If lIndex + 1 < lList.Count Then SelectedNode = lList(lIndex + 1)
                Case Keys.Up
                    If lIndex > 0 Then SelectedNode = lList(lIndex - 1)
                Case Keys.Right
                    If mSelected IsNot Nothing Then mSelected.SetExpanded(True)
                Case Keys.Left
                    If mSelected IsNot Nothing Then mSelected.SetExpanded(False)
            End Select
            If mSelected IsNot Nothing Then
                lIndex = lList.IndexOf(mSelected)
                Dim lRows As Integer = Math.Max(1, (Height - 4) \ cRowHeight)
                If lIndex >= 0 AndAlso lIndex < mScroll Then mScroll = lIndex
                If lIndex >= mScroll + lRows Then mScroll = lIndex - lRows + 1
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub
        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                mHelpText.Dispose()
                mToolTip.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>Stand-in for Syncfusion's NumericUpDownExt: a NumericUpDown with a border colour.</summary>
    Public Class NumericUpDownExt
        Inherits NumericUpDown
        Public Property BorderColor As Color
    End Class

End Namespace
