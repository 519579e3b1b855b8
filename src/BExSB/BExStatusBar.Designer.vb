Imports Syncfusion.Windows.Forms.Tools

Namespace BExSB
Partial Public Class BExStatusBar
    Inherits StatusBarAdv

    'Overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlText As StatusBarAdvPanel
    Friend WithEvents pnlSystem As StatusBarAdvPanel
    Friend WithEvents pnlBusy As StatusBarAdvPanel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Friend Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BExStatusBar))

        '
        'BEXStatusBAr
        '
        Me.Alignment = Syncfusion.Windows.Forms.Tools.FlowAlignment.ChildConstraints
        Me.Border3DStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.BorderColor = System.Drawing.Color.Transparent
        Me.BorderSides = CType((System.Windows.Forms.Border3DSide.Top), System.Windows.Forms.Border3DSide)
        Me.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundColor = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Control)
        Me.CustomLayoutBounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.DockPadding.All = 2
        Me.Spacing = New System.Drawing.Size(0, 0)
        '
        'pnlText
        '
        Me.pnlText = New Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel
        Me.pnlText.Icon = CType(resources.GetObject("pnlText.Icon"), System.Drawing.Icon)
        Me.pnlText.Text = "..."
        Me.pnlText.Width = 355
        Me.pnlText.HAlign = Syncfusion.Windows.Forms.Tools.HorzFlowAlign.Justify
        Me.pnlText.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.pnlText.BorderColor = System.Drawing.Color.DarkGray
        Me.pnlText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlText.BackColor = System.Drawing.SystemColors.Control
        Me.pnlText.BackgroundColor = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Control)
        Me.pnlText.Name = "pnlMessage"
        '
        'pnlSystem
        '
        Me.pnlSystem = New Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel
        Me.pnlSystem.Text = "NC"
        Me.pnlSystem.Width = 100
        Me.pnlSystem.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        Me.pnlSystem.HAlign = Syncfusion.Windows.Forms.Tools.HorzFlowAlign.Center
        Me.pnlSystem.BorderColor = System.Drawing.Color.DarkGray
        Me.pnlSystem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSystem.BackColor = System.Drawing.SystemColors.Control
        Me.pnlSystem.BackgroundColor = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Control)
        Me.pnlSystem.Name = "pnlSystem"
        '
        'pnlBusy
        '
        Me.pnlBusy = New Syncfusion.Windows.Forms.Tools.StatusBarAdvPanel
        Me.pnlBusy.Text = "  "
        Me.pnlBusy.Width = 27
        Me.pnlBusy.HAlign = Syncfusion.Windows.Forms.Tools.HorzFlowAlign.Center
        Me.pnlBusy.BorderColor = System.Drawing.Color.DarkGray
        Me.pnlBusy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBusy.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBusy.BackgroundColor = New Syncfusion.Drawing.BrushInfo(System.Drawing.SystemColors.Control)
        Me.pnlBusy.Name = "pnlBusy"

        Me.Name = "BEXStatusBAr"
        Me.Controls.Add(Me.pnlText)
        Me.Controls.Add(Me.pnlBusy)
        Me.Controls.Add(Me.pnlSystem)

        '---- Finally register STatusBar in Manager --> centralised Synchronization
        BExSBMgr.RegisterSB(Me)

    End Sub

End Class
End Namespace
