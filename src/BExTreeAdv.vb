' Extends the tree control with a caption painted in the bottom-right corner, optional blocking of
' double-click expand and collapse, an accessibility description of the node being selected, and a
' prefix search. The caption is drawn after the standard or themed background. Double-click
' blocking uses a one-shot flag that OnMouseDown sets and the BeforeExpand/BeforeCollapse
' overrides consume. Ctrl+F opens a search dialog and F3 continues the search, and the list of
' nodes already found makes each F3 move on to the next match.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools

Public Class BExTreeAdv

#Region "Properties To Set"

    <Description("Expands the node on doubleclick")> _
    <DefaultValue(True)> _
    <Category("Behaviour")> _
    Public Property AutoExpandOnDoubleClick() As Boolean
        Get
            Return mAutoExpandOnDoubleClick
        End Get
        Set(ByVal value As Boolean)
            mAutoExpandOnDoubleClick = value
        End Set
    End Property
    ''' <summary>
    ''' The initializer matches the DefaultValue attribute, so the designer treats True as the
    ''' unchanged state.
    ''' </summary>
    Private mAutoExpandOnDoubleClick As Boolean = True

    <Description("Displays given BackgroundText as tree background")> _
    <DefaultValue(False)> _
    <Category("Behaviour")> _
    Public Overloads Property DisplayBackgroundText() As Boolean
        Get
            Return mDisplayBackgroundText
        End Get
        Set(ByVal value As Boolean)
            mDisplayBackgroundText = value
        End Set
    End Property
    Private mDisplayBackgroundText As Boolean = False


    <Description("Sets or gets BackgroundText to display")> _
    <Category("Appeareance")> _
    Public Overloads Property BackgroundText() As String
        Get
            Return mBackgroundText
        End Get
        Set(ByVal value As String)
            mBackgroundText = value
        End Set
    End Property
    Private mBackgroundText As String

#End Region

    ''' <summary>
    ''' Paints the BackgroundText
    ''' </summary>
    ''' <param name="iGraphics">Graphics to paint in</param>
    ''' <remarks></remarks>
    Private Sub PaintBackgroundText( _
            ByVal iGraphics As System.Drawing.Graphics)

        'load graphics instructions and text
        'margin to the tree border and tree font size
        Dim margin As Single = 5
        ' Nothing is drawn unless display is switched on and text is set; both are read on every
        ' background paint.
        If mDisplayBackgroundText AndAlso mBackgroundText <> "" Then
            Dim labeltext As String = mBackgroundText

            Dim font As New System.Drawing.Font("Arial", 14, FontStyle.Bold)
            If Not font Is Nothing Then
                'measure string 
                Dim labelsize As System.Drawing.SizeF = _
                    iGraphics.MeasureString(labeltext, font, ClientSize.Width)
                ' Rounding to whole pixels is used only to place the text; the unrounded labelsize
                ' still sizes the drawing rectangle.
                Dim s As System.Drawing.Size = labelsize.ToSize()

                'use bottom right corner or node font size if tree is smaller
                Dim offset As New System.Drawing.PointF(ClientSize.Width - s.Width - _
                                                            margin, ClientSize.Height - s.Height - margin)
                Dim rect As New System.Drawing.RectangleF(offset, labelsize)

                'only draw if the offset doesn't fall below margin 
                'means the text is completly clipped
                If (offset.X > margin AndAlso offset.Y > margin) Then
                    'use transparent brush
                    Dim brush As New System.Drawing.SolidBrush( _
                        System.Drawing.Color.FromArgb(128, _
                            System.Drawing.Color.LightGray))
                    iGraphics.DrawString(labeltext, font, brush, rect)
                    ' The brush and the font are created on every paint, so each is disposed here.
                    brush.Dispose()
                End If
                font.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Paints BackgroundText (Standard Draw)
    ''' </summary>
    ''' <param name="e">The PaintEventArgs that contains the event data</param>
    ''' <remarks></remarks>
    Protected Overrides Sub DrawBackground(ByVal e As PaintEventArgs)
        MyBase.DrawBackground(e)
        ' The caption is drawn after the base background so that it sits on top of it.
        PaintBackgroundText(e.Graphics)
    End Sub

    ''' <summary>
    ''' Paints BackgroundText (Visual Style Draw)
    ''' </summary>
    ''' <param name="iGraphics"></param>
    ''' <param name="iRectangle"></param>
    ''' <param name="iClip"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ThemedPaintBackground(ByVal iGraphics As System.Drawing.Graphics, _
            ByVal iRectangle As System.Drawing.Rectangle, ByVal iClip As System.Drawing.Rectangle)
        MyBase.ThemedPaintBackground(iGraphics, iRectangle, iClip)
        ' The themed path needs the same call, or the caption would vanish whenever visual styles
        ' are active.
        PaintBackgroundText(iGraphics)
    End Sub

    ''' <summary>
    ''' Set only in OnMouseDown for a left double-click on a node with children while
    ''' AutoExpandOnDoubleClick is off.
    ''' </summary>
    Private mSuppressAutoExpandCollapse As Boolean

    ''' <summary>
    ''' The flag is used once: any expand or collapse clears it, so only the toggle that comes right
    ''' after the flagged double-click is cancelled. A cancel set by a handler is kept.
    ''' </summary>
    Private Sub ProcessAutoExpandCollapse(ByVal e As TreeViewAdvCancelableNodeEventArgs)
        e.Cancel = e.Cancel OrElse mSuppressAutoExpandCollapse
        mSuppressAutoExpandCollapse = False
    End Sub

    Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewAdvCancelableNodeEventArgs)
        ' The base runs first, so subscribers always see Cancel as False even when the toggle is
        ' about to be suppressed.
        MyBase.OnBeforeExpand(e)
        ProcessAutoExpandCollapse(e)
    End Sub

    Protected Overrides Sub OnBeforeCollapse(ByVal e As TreeViewAdvCancelableNodeEventArgs)
        MyBase.OnBeforeCollapse(e)
        ProcessAutoExpandCollapse(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Clearing on every press stops a flag from an earlier double-click that toggled nothing
        ' from cancelling a later, unrelated expand.
        mSuppressAutoExpandCollapse = False

        If Not AutoExpandOnDoubleClick AndAlso e.Button = MouseButtons.Left AndAlso e.Clicks = 2 Then
            Dim node As TreeNodeAdv = GetNodeAtPoint(e.X, e.Y)
            If Not node Is Nothing AndAlso node.HasChildren Then
                mSuppressAutoExpandCollapse = True
            End If
        End If

        ' The flag is set before the base handler runs, so an expand or collapse raised while it
        ' handles the click is cancelled.
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' Makes it impossible to see what node is selected when the control focus
    ''' is in an inactive area.
    ''' </summary>
    Protected Overrides Sub OnBeforeNodePaint(ByVal e As TreeNodeAdvPaintEventArgs)
        MyBase.OnBeforeNodePaint(e)
        ' A node painted active while the control lacks focus falls back to the value of
        ' KeepDottedSelection.
        If e.Active AndAlso Not HasControlFocus Then
            e.Active = KeepDottedSelection
        End If
    End Sub

    ''' <summary>
    ''' Writes some usefull information to the control text.
    ''' This can be handled by an assistive technology to output this information (JAWS).
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnBeforeSelect(ByVal e As Syncfusion.Windows.Forms.Tools.TreeViewAdvCancelableSelectionEventArgs)
        Dim sao As AccessibleObject = Nothing
        Dim node As TreeNodeAdv = Nothing
        If e.SelectedNodes IsNot Nothing AndAlso e.SelectedNodes.Count > 0 Then
            ' Only the first selected node is described when several are selected.
            node = CType(e.SelectedNodes(0), TreeNodeAdv)
        End If
        Dim ao As AccessibleObject = AccessibilityObject
        If ao IsNot Nothing Then
            sao = ao.GetSelected
        End If
        ' Root nodes have no parent and are skipped, as is the case where the accessibility object
        ' reports no selected child.
        If sao IsNot Nothing AndAlso node IsNot Nothing AndAlso node.Parent IsNot Nothing Then
            ' IndexOf is zero-based, hence the +1. Example: the third of five siblings at level 2
            ' gives " Knoten Foo 3 von 5 auf Stufe 2".
            Me.Text = " Knoten " + node.Text + " " + _
                CStr(CType(node.Parent.Nodes(), System.Collections.ArrayList).IndexOf(node) + 1) + _
                " von " + CStr(CType(node.Parent.Nodes(), System.Collections.ArrayList).Count) + _
                " auf Stufe " + CStr(node.Level)
            AccessibilityNotifyClients(AccessibleEvents.DescriptionChange, -1)
            AccessibilityNotifyClients(AccessibleEvents.Focus, -1)
            AccessibilityNotifyClients(AccessibleEvents.Selection, -1)
        End If
        ' The text and notifications are issued before the base method runs.
        MyBase.OnBeforeSelect(e)
    End Sub

#Region "Multisearch"
    ''' <summary>
    ''' Nodes already returned by the current search; SearchNode skips them so each F3 lands on a
    ''' new match. It stays Nothing until the dialog is first opened.
    ''' </summary>
    Private mFound As ArrayList

    Private Function SearchNode( _
        ByVal iRoot As TreeNodeAdv, _
        ByVal iValue As String) As TreeNodeAdv

        Dim ret As TreeNodeAdv = Nothing
        ' StartsWith is case-sensitive and uses the current culture. The search is depth-first
        ' pre-order: a node is checked before its children. A node that was already found still
        ' has its children searched.
        If iRoot.Text.StartsWith(iValue) _
         AndAlso Not mFound.Contains(iRoot) Then
            ret = iRoot
        Else
            Dim node As TreeNodeAdv
            For Each node In iRoot.Nodes
                ret = SearchNode(node, iValue)
                If Not ret Is Nothing Then
                    Exit For
                End If
            Next
        End If
        Return ret
    End Function

    Private Sub ShowSearchForm()
        ' The dialog and the found list are built lazily on first use. ContinueSearch relies on
        ' mFound being Nothing to tell that no search has been opened yet.
        If oForm Is Nothing Then
            oForm = New Form
            mFound = New ArrayList
            InitializeComponent()
        End If
        oSearch.Clear()
        oForm.ActiveControl = oSearch
        ' Opening the dialog always starts a fresh search from the top.
        mFound.Clear()
        ' The search runs only when the dialog returns OK, which oOk_Click supplies.
        If oForm.ShowDialog(Me) = DialogResult.OK _
         AndAlso Not Search() Then
            ' Message pops up before the Multisearch Form completly
            ' closed
            MessageBox.Show( _
                "Text not found", "Search", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
        End If
    End Sub

    Private Function Search() As Boolean
        Dim found As TreeNodeAdv
        found = Nothing
        Dim node As TreeNodeAdv
        ' Top-level nodes are tried in order, and the first subtree with an unvisited match wins.
        For Each node In Nodes
            found = _
             SearchNode(node, oSearch.Text)
            If found IsNot Nothing Then
                Exit For
            End If
        Next
        If found IsNot Nothing Then
            found.BringIntoView()
            SelectedNode = found
            ' Recording the hit makes the next call skip it and continue to the following match.
            mFound.Add(found)
        End If
        Return Not (found Is Nothing)
    End Function

    Private Sub ContinueSearch()
        If mFound Is Nothing Then
            ShowSearchForm()
        Else
            If Not Search() Then
                If MessageBox.Show( _
                         "End of search reached! Start again from top?", _
                         "Search", _
                         MessageBoxButtons.YesNo, _
                         MessageBoxIcon.Question, _
                         MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                    ' Clearing the list lets the recursive call start again from the first match;
                    ' it asks again if there is still no match.
                    mFound.Clear()
                    ContinueSearch()
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal E As KeyEventArgs)
        Dim eventHandled As Boolean
        ' Ctrl+F needs Control alone as the modifier, while F3 matches with any modifiers.
        If E.KeyCode = System.Windows.Forms.Keys.F AndAlso E.Modifiers = System.Windows.Forms.Keys.Control Then
            ShowSearchForm()
            eventHandled = True
        ElseIf E.KeyCode = System.Windows.Forms.Keys.F3 Then
            ContinueSearch()
            eventHandled = True
        End If

        ' Keys used by the search are not passed to the base, so the tree does not also act on
        ' them.
        If Not eventHandled Then
            MyBase.OnKeyDown(E)
        End If

    End Sub

    Private Sub oOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles oOk.Click
        ' Setting DialogResult before Close makes ShowDialog in ShowSearchForm return OK.
        oForm.DialogResult = DialogResult.OK
        oForm.Close()
    End Sub

#End Region

End Class
