' Stand-in for Syncfusion's XPMenus (Syncfusion.Windows.Forms.Tools.XPMenus), which need a paid
' licence: bar items, a toolbar control that draws its items as buttons and raises their Click, and
' the bar manager's item list.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Syncfusion.Windows.Forms.Tools.XPMenus

    Public Class BarItem
        Public Property Text As String = ""
        Public Property Tooltip As String = ""
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Checked As Boolean
        Public Property Tag As Object
        Public Event Click As EventHandler

        Public Sub New()
        End Sub
        Public Sub New(ByVal iText As String)
            Text = iText
        End Sub

        ''' <summary>Raises Click when the item is enabled.</summary>
        Public Sub PerformClick()
            If Enabled Then RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class BarItems
        Inherits ArrayList
    End Class

    ''' <summary>
    ''' Unlike Syncfusion's ParentBarItem, which opens a drop-down of its Items when clicked, here
    ''' it is drawn as one more plain button that only raises its own Click, and its Items are never
    ''' shown.
    ''' </summary>
    Public Class ParentBarItem
        Inherits BarItem
        Public ReadOnly Items As New BarItems
    End Class

    Public Class MainFrameBarManager
        Public ReadOnly Items As New BarItems
    End Class

    ''' <summary>A toolbar: its items are drawn as buttons in a row; clicking one raises its Click.</summary>
    Public Class XPToolBar
        Inherits Control

        Public ReadOnly Items As New BarItems

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or _
                     ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            TabStop = True
            Height = 25
        End Sub

        Private Function ItemBounds() As List(Of KeyValuePair(Of BarItem, Rectangle))
            Dim lList As New List(Of KeyValuePair(Of BarItem, Rectangle))
            Dim lX As Integer = 2
            For Each lItem As BarItem In Items
                If Not lItem.Visible Then Continue For
                Dim lText As String = If(lItem.Text <> "", lItem.Text, lItem.Tooltip)
                Dim lWidth As Integer = TextRenderer.MeasureText(lText, Font).Width + 12
                lList.Add(New KeyValuePair(Of BarItem, Rectangle)(lItem, New Rectangle(lX, 2, lWidth, Height - 4)))
                lX += lWidth + 2
            Next
            Return lList
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            For Each lPair As KeyValuePair(Of BarItem, Rectangle) In ItemBounds()
                Dim lText As String = If(lPair.Key.Text <> "", lPair.Key.Text, lPair.Key.Tooltip)
                ControlPaint.DrawButton(e.Graphics, lPair.Value, If(lPair.Key.Checked, ButtonState.Pushed, ButtonState.Normal))
                TextRenderer.DrawText(e.Graphics, lText, Font, lPair.Value, If(lPair.Key.Enabled, ForeColor, SystemColors.GrayText), _
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
            If Focused Then ControlPaint.DrawFocusRectangle(e.Graphics, ClientRectangle)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            For Each lPair As KeyValuePair(Of BarItem, Rectangle) In ItemBounds()
                If lPair.Value.Contains(e.Location) Then lPair.Key.PerformClick()
            Next
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub
        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
    End Class

End Namespace
