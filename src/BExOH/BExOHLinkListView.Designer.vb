Imports System.ComponentModel
Namespace BExOH
Partial Class BExOHLinkListView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.llblPanel = New System.Windows.Forms.LinkLabel()
        Me.lblLinkName = New System.Windows.Forms.LinkLabel()
        Me.pnlHistory = New System.Windows.Forms.Panel()
        Me.pnlJunk1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.pnlJunk3 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.pnlLinkLabel = New System.Windows.Forms.Panel()
        Me.lblLinkTime = New System.Windows.Forms.Label()
        Me.pnlHeaderLIne = New System.Windows.Forms.Panel()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.grpRecent = New System.Windows.Forms.GroupBox()
        Me.pnlSelectionHost = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlHistory.SuspendLayout()
        Me.pnlJunk1.SuspendLayout()
        Me.pnlJunk3.SuspendLayout()
        Me.pnlLinkLabel.SuspendLayout()
        Me.pnlHeaderLIne.SuspendLayout()
        Me.pnlSelectionHost.SuspendLayout()
        Me.SuspendLayout()
        '
        'llblPanel
        '
        Me.llblPanel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.llblPanel.Location = New System.Drawing.Point(-36, -77)
        Me.llblPanel.Name = "llblPanel"
        Me.llblPanel.Size = New System.Drawing.Size(559, 34)
        Me.llblPanel.TabIndex = 2
        Me.llblPanel.TabStop = True
        Me.llblPanel.Text = "Open Template ABC (Umsatz 2005)"
        Me.llblPanel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLinkName
        '
        Me.lblLinkName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLinkName.BackColor = System.Drawing.Color.Transparent
        Me.lblLinkName.Location = New System.Drawing.Point(10, 0)
        Me.lblLinkName.Name = "lblLinkName"
        Me.lblLinkName.Size = New System.Drawing.Size(737, 20)
        Me.lblLinkName.TabIndex = 7
        Me.lblLinkName.TabStop = True
        Me.lblLinkName.Text = "Expense planning BW-BEx 2005 (Optimistic Szenario)  [BEX_PLN_QU003] "
        Me.lblLinkName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlHistory
        '
        Me.pnlHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHistory.AutoScroll = True
        Me.pnlHistory.BackColor = System.Drawing.Color.White
        Me.pnlHistory.Controls.Add(Me.pnlJunk1)
        Me.pnlHistory.Controls.Add(Me.pnlJunk3)
        Me.pnlHistory.Controls.Add(Me.llblPanel)
        Me.pnlHistory.Controls.Add(Me.pnlLinkLabel)
        Me.pnlHistory.Controls.Add(Me.pnlHeaderLIne)
        Me.pnlHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlHistory.Location = New System.Drawing.Point(0, 0)
        Me.pnlHistory.Name = "pnlHistory"
        Me.pnlHistory.Size = New System.Drawing.Size(752, 360)
        Me.pnlHistory.TabIndex = 10
        '
        'pnlJunk1
        '
        Me.pnlJunk1.BackColor = System.Drawing.Color.White
        Me.pnlJunk1.Controls.Add(Me.Label5)
        Me.pnlJunk1.Controls.Add(Me.LinkLabel4)
        Me.pnlJunk1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlJunk1.Location = New System.Drawing.Point(0, 66)
        Me.pnlJunk1.Name = "pnlJunk1"
        Me.pnlJunk1.Size = New System.Drawing.Size(752, 22)
        Me.pnlJunk1.TabIndex = 19
        Me.pnlJunk1.Visible = False
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label5.Location = New System.Drawing.Point(565, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(187, 22)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Wednesday"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabel4
        '
        Me.LinkLabel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel4.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel4.Location = New System.Drawing.Point(10, 0)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(737, 20)
        Me.LinkLabel4.TabIndex = 7
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "Dal Segno: Master Template [0DX_TMPL_QV001_MAIN]"
        Me.LinkLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlJunk3
        '
        Me.pnlJunk3.BackColor = System.Drawing.Color.Lavender
        Me.pnlJunk3.Controls.Add(Me.Label4)
        Me.pnlJunk3.Controls.Add(Me.LinkLabel3)
        Me.pnlJunk3.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlJunk3.Location = New System.Drawing.Point(0, 44)
        Me.pnlJunk3.Name = "pnlJunk3"
        Me.pnlJunk3.Size = New System.Drawing.Size(752, 22)
        Me.pnlJunk3.TabIndex = 18
        Me.pnlJunk3.Visible = False
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label4.Location = New System.Drawing.Point(565, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(187, 22)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Yesterday"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabel3
        '
        Me.LinkLabel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel3.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel3.Location = New System.Drawing.Point(10, 0)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(737, 20)
        Me.LinkLabel3.TabIndex = 7
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "Profitability South-East Asia 2004  [0CRM_PR_AS_0013] "
        Me.LinkLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlLinkLabel
        '
        Me.pnlLinkLabel.BackColor = System.Drawing.Color.White
        Me.pnlLinkLabel.Controls.Add(Me.lblLinkTime)
        Me.pnlLinkLabel.Controls.Add(Me.lblLinkName)
        Me.pnlLinkLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLinkLabel.Location = New System.Drawing.Point(0, 22)
        Me.pnlLinkLabel.Name = "pnlLinkLabel"
        Me.pnlLinkLabel.Size = New System.Drawing.Size(752, 22)
        Me.pnlLinkLabel.TabIndex = 11
        Me.pnlLinkLabel.Visible = False
        '
        'lblLinkTime
        '
        Me.lblLinkTime.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblLinkTime.Location = New System.Drawing.Point(563, 0)
        Me.lblLinkTime.Name = "lblLinkTime"
        Me.lblLinkTime.Size = New System.Drawing.Size(189, 22)
        Me.lblLinkTime.TabIndex = 8
        Me.lblLinkTime.Text = "Today"
        Me.lblLinkTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlHeaderLIne
        '
        Me.pnlHeaderLIne.BackColor = System.Drawing.Color.CornflowerBlue
        Me.pnlHeaderLIne.Controls.Add(Me.lblTime)
        Me.pnlHeaderLIne.Controls.Add(Me.lblName)
        Me.pnlHeaderLIne.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderLIne.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeaderLIne.Name = "pnlHeaderLIne"
        Me.pnlHeaderLIne.Size = New System.Drawing.Size(752, 22)
        Me.pnlHeaderLIne.TabIndex = 17
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.CornflowerBlue
        Me.lblTime.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.White
        Me.lblTime.Location = New System.Drawing.Point(563, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(189, 22)
        Me.lblTime.TabIndex = 1
        Me.lblTime.Text = "Time"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.CornflowerBlue
        Me.lblName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.White
        Me.lblName.Location = New System.Drawing.Point(0, 0)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(752, 22)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "   Name"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpRecent
        '
        Me.grpRecent.BackColor = System.Drawing.SystemColors.Control
        Me.grpRecent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpRecent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpRecent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRecent.Location = New System.Drawing.Point(0, 0)
        Me.grpRecent.Name = "grpRecent"
        Me.grpRecent.Size = New System.Drawing.Size(720, 461)
        Me.grpRecent.TabIndex = 16
        Me.grpRecent.TabStop = False
        Me.grpRecent.Tag = System.Drawing.Color.Black
        Me.grpRecent.Text = "Open recent Web template"
        '
        'pnlSelectionHost
        '
        Me.pnlSelectionHost.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSelectionHost.Controls.Add(Me.grpRecent)
        Me.pnlSelectionHost.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSelectionHost.Location = New System.Drawing.Point(22, 102)
        Me.pnlSelectionHost.Name = "pnlSelectionHost"
        Me.pnlSelectionHost.Size = New System.Drawing.Size(720, 461)
        Me.pnlSelectionHost.TabIndex = 17
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(16, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(600, 72)
        Me.Panel1.TabIndex = 18
        '
        'BExOHLinkListView
        '
        Me.Controls.Add(Me.pnlHistory)
        Me.Name = "BExOHLinkListView"
        Me.Size = New System.Drawing.Size(750, 360)
        Me.pnlHistory.ResumeLayout(False)
        Me.pnlJunk1.ResumeLayout(False)
        Me.pnlJunk3.ResumeLayout(False)
        Me.pnlLinkLabel.ResumeLayout(False)
        Me.pnlHeaderLIne.ResumeLayout(False)
        Me.pnlSelectionHost.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents llblPanel As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlHistory As System.Windows.Forms.Panel
    Friend WithEvents pnlLinkLabel As System.Windows.Forms.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlHeaderLIne As System.Windows.Forms.Panel
    Friend WithEvents lblLinkName As System.Windows.Forms.LinkLabel
    Friend WithEvents lblLinkTime As System.Windows.Forms.Label
    Friend WithEvents pnlJunk1 As System.Windows.Forms.Panel
    Friend WithEvents pnlJunk3 As System.Windows.Forms.Panel
    Friend WithEvents grpRecent As System.Windows.Forms.GroupBox
    Friend WithEvents pnlSelectionHost As System.Windows.Forms.Panel

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
