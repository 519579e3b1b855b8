' Stand-in for Syncfusion's StatusBarAdv and StatusBarAdvPanel (Syncfusion.Windows.Forms.Tools),
' which need a paid licence: a Panel that lays out its panels, which are its child controls, in a
' row; a panel whose HAlign is Justify takes the room the others leave.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Syncfusion.Windows.Forms.Tools

    Public Enum FlowAlignment
        Near
        Center
        Far
        ChildConstraints
    End Enum

    Public Enum HorzFlowAlign
        Left
        Center
        Right
        Justify
    End Enum

    Public Class StatusBarAdv
        Inherits Panel

        ''' <summary>
        ''' Alignment is stored, but OnLayout ignores it and always packs the panels from the left
        ''' edge; Syncfusion's StatusBarAdv uses it to place its panels near, centred or far.
        ''' </summary>
        Public Property Alignment As FlowAlignment
        Public Property Border3DStyle As Border3DStyle
        Public Property BorderColor As Color
        Public Property BorderSides As Border3DSide
        Public Property BackgroundColor As Syncfusion.Drawing.BrushInfo
        Public Property CustomLayoutBounds As Rectangle
        Public Property Spacing As Size

        Public Sub New()
            Height = 24
            Dock = DockStyle.Bottom
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim lArea As Rectangle = DisplayRectangle
            Dim lFixed As Integer = 0
            Dim lJustified As Integer = 0
            For Each lPanel As Control In Controls
                If Not lPanel.Visible Then Continue For
                If TypeOf lPanel Is StatusBarAdvPanel AndAlso CType(lPanel, StatusBarAdvPanel).HAlign = HorzFlowAlign.Justify Then
                    lJustified += 1
                Else
                    lFixed += lPanel.Width + Spacing.Width
                End If
            Next
            Dim lX As Integer = lArea.Left
            For Each lPanel As Control In Controls
                If Not lPanel.Visible Then Continue For
                Dim lWidth As Integer = lPanel.Width
                If TypeOf lPanel Is StatusBarAdvPanel AndAlso CType(lPanel, StatusBarAdvPanel).HAlign = HorzFlowAlign.Justify Then
                    lWidth = Math.Max(20, (lArea.Width - lFixed) \ lJustified - Spacing.Width)
                End If
                lPanel.SetBounds(lX, lArea.Top, lWidth, lArea.Height)
                lX += lWidth + Spacing.Width
            Next
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            PerformLayout()
        End Sub
    End Class

    Public Class StatusBarAdvPanel
        Inherits Control

        Private mIcon As Icon
        Public Property HAlign As HorzFlowAlign
        Public Property Alignment As HorizontalAlignment
        Public Property BorderColor As Color = Color.DarkGray
        Public Property BorderStyle As BorderStyle = BorderStyle.FixedSingle
        Public Property BackgroundColor As Syncfusion.Drawing.BrushInfo

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            Width = 100
        End Sub

        Public Property Icon() As Icon
            Get
                Return mIcon
            End Get
            Set(ByVal value As Icon)
                mIcon = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            ' BackgroundColor is never read here, and the panel is cleared with BackColor;
            ' Syncfusion's StatusBarAdvPanel fills its background with that BrushInfo.
            e.Graphics.Clear(BackColor)
            Dim lX As Integer = 3
            If mIcon IsNot Nothing Then
                e.Graphics.DrawIcon(mIcon, New Rectangle(lX, (Height - 16) \ 2, 16, 16))
                lX += 19
            End If
            Dim lFlags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis
            If HAlign = HorzFlowAlign.Center Then lFlags = lFlags Or TextFormatFlags.HorizontalCenter
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(lX, 0, Width - lX - 2, Height), ForeColor, lFlags)
            If BorderStyle <> BorderStyle.None Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, BorderColor, ButtonBorderStyle.Solid)
            If Focused Then ControlPaint.DrawFocusRectangle(e.Graphics, Rectangle.Inflate(ClientRectangle, -2, -2))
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
