Imports System.Windows.Forms.Form
Imports System.Resources

Namespace BExMsg
Partial Class BExMessagePopup
#Region "Windows Form Designer generated code "
    Inherits System.Windows.Forms.Form
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer requires the following declaration, it can be modified using the Windows Form Designer.  
    'Do not modify using the code editor.
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents lstMessageList As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents clhType As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhMsgClass As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents ttpMessagePopup As System.Windows.Forms.ToolTip
    Friend WithEvents hlpError As System.Windows.Forms.HelpProvider
    Friend WithEvents lblSummaryMessage As System.Windows.Forms.Label
    Friend WithEvents chkShowAutomatically As System.Windows.Forms.CheckBox
    Friend WithEvents pctLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BExMessagePopup))
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.ttpMessagePopup = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstMessageList = New System.Windows.Forms.ListView()
        Me.clhType = New System.Windows.Forms.ColumnHeader()
        Me.clhMsgClass = New System.Windows.Forms.ColumnHeader()
        Me.clhNumber = New System.Windows.Forms.ColumnHeader()
        Me.clhDescription = New System.Windows.Forms.ColumnHeader()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.chkShowAutomatically = New System.Windows.Forms.CheckBox()
        Me.hlpError = New System.Windows.Forms.HelpProvider()
        Me.lblSummaryMessage = New System.Windows.Forms.Label()
        Me.pctLogo = New System.Windows.Forms.PictureBox()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOk.Location = New System.Drawing.Point(493, 10)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(90, 22)
        Me.cmdOk.TabIndex = 9
        Me.cmdOk.Text = "OK"
        '
        'lstMessageList
        '
        Me.lstMessageList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                                Or System.Windows.Forms.AnchorStyles.Left) _
                                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMessageList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstMessageList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhType, Me.clhMsgClass, Me.clhNumber, Me.clhDescription})
        Me.lstMessageList.FullRowSelect = True
        Me.lstMessageList.LargeImageList = Me.ImageList1
        Me.lstMessageList.Location = New System.Drawing.Point(5, 65)
        Me.lstMessageList.MultiSelect = False
        Me.lstMessageList.Name = "lstMessageList"
        Me.lstMessageList.Size = New System.Drawing.Size(580, 250)
        Me.lstMessageList.SmallImageList = Me.ImageList1
        Me.lstMessageList.TabIndex = 12
        Me.lstMessageList.View = System.Windows.Forms.View.Details
        '
        'clhType
        '
        Me.clhType.Text = "Type"
        Me.clhType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.clhType.Width = 36
        '
        'clhMsgClass
        '
        Me.clhMsgClass.Text = "Class"
        '
        'clhNumber
        '
        Me.clhNumber.Text = "No."
        Me.clhNumber.Width = 30
        '
        'clhDescription
        '
        Me.clhDescription.Text = "Description"
        Me.clhDescription.Width = 454
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'chkShowAutomatically
        '
        Me.chkShowAutomatically.Location = New System.Drawing.Point(10, 10)
        Me.chkShowAutomatically.Name = "chkShowAutomatically"
        Me.chkShowAutomatically.Size = New System.Drawing.Size(184, 16)
        Me.chkShowAutomatically.TabIndex = 13
        Me.chkShowAutomatically.Text = "Show automatically"
        Me.chkShowAutomatically.Visible = False
        '
        'lblSummaryMessage
        '
        Me.lblSummaryMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSummaryMessage.Location = New System.Drawing.Point(40, 10)
        Me.lblSummaryMessage.Name = "lblSummaryMessage"
        Me.lblSummaryMessage.Size = New System.Drawing.Size(540, 40)
        Me.lblSummaryMessage.TabIndex = 14
        '
        'pctLogo
        '
        Me.pctLogo.Location = New System.Drawing.Point(10, 15)
        Me.pctLogo.Name = "pctLogo"
        Me.pctLogo.Size = New System.Drawing.Size(16, 16)
        Me.pctLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctLogo.TabIndex = 15
        Me.pctLogo.TabStop = False
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.lblSummaryMessage)
        Me.pnlTop.Controls.Add(Me.pctLogo)
        Me.pnlTop.Location = New System.Drawing.Point(-1, -1)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(596, 56)
        Me.pnlTop.TabIndex = 16
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.chkShowAutomatically)
        Me.pnlBottom.Controls.Add(Me.cmdOk)
        Me.pnlBottom.Location = New System.Drawing.Point(-1, 325)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(600, 45)
        Me.pnlBottom.TabIndex = 17
        '
        'BExMessagePopup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(592, 366)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.lstMessageList)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BExMessagePopup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Error Messages"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
