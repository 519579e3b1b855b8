Namespace tools
Partial Class MimeFallBackBrowser
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtTopName As System.Windows.Forms.Label
    Friend WithEvents txtTopDescription As System.Windows.Forms.Label
    Friend WithEvents pctTopLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTopLine As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlPath As System.Windows.Forms.Panel
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents pctBox As System.Windows.Forms.PictureBox
    Friend WithEvents trvFolders As Syncfusion.Windows.Forms.Tools.TreeViewAdv
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lbl100 As System.Windows.Forms.Label
    Friend WithEvents trScrollVertical As System.Windows.Forms.TrackBar
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtOriginalWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtOriginalHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtWidth As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents txtHeight As Syncfusion.Windows.Forms.Tools.NumericUpDownExt
    Friend WithEvents pnlImage As System.Windows.Forms.Panel
    Friend WithEvents lblActualPath As System.Windows.Forms.TextBox
    Friend WithEvents grpProperties As System.Windows.Forms.GroupBox
    Friend WithEvents pnlHorizontal As System.Windows.Forms.Panel
    Friend WithEvents lbl100H As System.Windows.Forms.Label
    Friend WithEvents trScrollHorizontal As System.Windows.Forms.TrackBar
    Friend WithEvents pnlVertical As System.Windows.Forms.Panel
    Friend WithEvents lbl0H As System.Windows.Forms.Label
    Friend WithEvents chkKeepRatio As System.Windows.Forms.CheckBox
    Friend WithEvents btnOKCurrent As System.Windows.Forms.Button
    Friend WithEvents btnOKOriginal As System.Windows.Forms.Button
    Friend WithEvents pnlBottomLine As System.Windows.Forms.Panel
    Friend WithEvents lblOriginalWidth As System.Windows.Forms.Label
    Friend WithEvents lblOriginalHeight As System.Windows.Forms.Label
    Friend WithEvents lblPxOH As System.Windows.Forms.Label
    Friend WithEvents lblCurrentHeight As System.Windows.Forms.Label
    Friend WithEvents lblPxCH As System.Windows.Forms.Label
    Friend WithEvents lblCurrentWidth As System.Windows.Forms.Label
    Friend WithEvents lblPxCW As System.Windows.Forms.Label
    Friend WithEvents lblPxOW As System.Windows.Forms.Label
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents txtFileSize As System.Windows.Forms.TextBox
    Friend WithEvents lblBytes As System.Windows.Forms.Label
    Friend WithEvents tbPreviewResize As System.Windows.Forms.TabControl
    Friend WithEvents tabPreview As System.Windows.Forms.TabPage
    Friend WithEvents tabResizing As System.Windows.Forms.TabPage
    Friend WithEvents tbFoldersList As System.Windows.Forms.TabControl
    Friend WithEvents tabFolders As System.Windows.Forms.TabPage
    Friend WithEvents tabList As System.Windows.Forms.TabPage
    Friend WithEvents grpPath As System.Windows.Forms.GroupBox
    Friend WithEvents pnlPreview As System.Windows.Forms.Panel
    Friend WithEvents pctPreviewBox As System.Windows.Forms.PictureBox
    Friend WithEvents lstFolder As System.Windows.Forms.ListView
    Friend WithEvents pnlPreviewPanel As System.Windows.Forms.Panel
    Friend WithEvents pnlTemp As System.Windows.Forms.Panel
    Friend WithEvents pnlFolderPanel As System.Windows.Forms.Panel
    Friend WithEvents pnlListPanel As System.Windows.Forms.Panel
    Friend WithEvents grpList As System.Windows.Forms.GroupBox
    Friend WithEvents grpFolders As System.Windows.Forms.GroupBox
    Friend WithEvents chkFolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkProperties As System.Windows.Forms.CheckBox
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pnlTopButtons As System.Windows.Forms.Panel
    Friend WithEvents pnlFull As System.Windows.Forms.Panel
    Friend WithEvents cmbFolder As System.Windows.Forms.ComboBox
    Friend WithEvents btnSwitch As System.Windows.Forms.Button
    Friend WithEvents txtDimensions As System.Windows.Forms.TextBox
    Friend WithEvents txtSize As System.Windows.Forms.TextBox
    Friend WithEvents txtGuid As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblGuid As System.Windows.Forms.Label
    Friend WithEvents colDimension As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnReloadAll As System.Windows.Forms.Button

    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BexMime.Browser))
        Dim TreeNodeAdvBexReportBrowserCMNodeStyle1 As Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo = New Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo()
        Me.txtTopName = New System.Windows.Forms.Label()
        Me.pctTopLogo = New System.Windows.Forms.PictureBox()
        Me.txtTopDescription = New System.Windows.Forms.Label()
        Me.trvFolders = New Syncfusion.Windows.Forms.Tools.TreeViewAdv()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlTopLine = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlBottomLine = New System.Windows.Forms.Panel()
        Me.btnOKOriginal = New System.Windows.Forms.Button()
        Me.btnOKCurrent = New System.Windows.Forms.Button()
        Me.pnlPath = New System.Windows.Forms.Panel()
        Me.lblActualPath = New System.Windows.Forms.TextBox()
        Me.pctBox = New System.Windows.Forms.PictureBox()
        Me.grpProperties = New System.Windows.Forms.GroupBox()
        Me.lblGuid = New System.Windows.Forms.Label()
        Me.txtDimensions = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.pctPreviewBox = New System.Windows.Forms.PictureBox()
        Me.txtSize = New System.Windows.Forms.TextBox()
        Me.txtGuid = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblOriginalWidth = New System.Windows.Forms.Label()
        Me.txtOriginalWidth = New System.Windows.Forms.TextBox()
        Me.txtOriginalHeight = New System.Windows.Forms.TextBox()
        Me.lblOriginalHeight = New System.Windows.Forms.Label()
        Me.lblPxOH = New System.Windows.Forms.Label()
        Me.lblCurrentHeight = New System.Windows.Forms.Label()
        Me.lblPxCH = New System.Windows.Forms.Label()
        Me.lblCurrentWidth = New System.Windows.Forms.Label()
        Me.txtWidth = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.txtHeight = New Syncfusion.Windows.Forms.Tools.NumericUpDownExt()
        Me.lblPxCW = New System.Windows.Forms.Label()
        Me.lblPxOW = New System.Windows.Forms.Label()
        Me.chkKeepRatio = New System.Windows.Forms.CheckBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.txtFileSize = New System.Windows.Forms.TextBox()
        Me.lblBytes = New System.Windows.Forms.Label()
        Me.lbl100 = New System.Windows.Forms.Label()
        Me.trScrollVertical = New System.Windows.Forms.TrackBar()
        Me.pnlVertical = New System.Windows.Forms.Panel()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.pnlImage = New System.Windows.Forms.Panel()
        Me.pnlHorizontal = New System.Windows.Forms.Panel()
        Me.lbl100H = New System.Windows.Forms.Label()
        Me.lbl0H = New System.Windows.Forms.Label()
        Me.trScrollHorizontal = New System.Windows.Forms.TrackBar()
        Me.tbPreviewResize = New System.Windows.Forms.TabControl()
        Me.tabPreview = New System.Windows.Forms.TabPage()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.tabResizing = New System.Windows.Forms.TabPage()
        Me.tbFoldersList = New System.Windows.Forms.TabControl()
        Me.tabList = New System.Windows.Forms.TabPage()
        Me.tabFolders = New System.Windows.Forms.TabPage()
        Me.lstFolder = New System.Windows.Forms.ListView()
        Me.colName = New System.Windows.Forms.ColumnHeader()
        Me.colDescription = New System.Windows.Forms.ColumnHeader()
        Me.colDimension = New System.Windows.Forms.ColumnHeader()
        Me.colSize = New System.Windows.Forms.ColumnHeader()
        Me.grpPath = New System.Windows.Forms.GroupBox()
        Me.pnlFolderPanel = New System.Windows.Forms.Panel()
        Me.grpFolders = New System.Windows.Forms.GroupBox()
        Me.pnlListPanel = New System.Windows.Forms.Panel()
        Me.grpList = New System.Windows.Forms.GroupBox()
        Me.pnlPreviewPanel = New System.Windows.Forms.Panel()
        Me.pnlTemp = New System.Windows.Forms.Panel()
        Me.chkFolders = New System.Windows.Forms.CheckBox()
        Me.chkProperties = New System.Windows.Forms.CheckBox()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.pnlTopButtons = New System.Windows.Forms.Panel()
        Me.btnSwitch = New System.Windows.Forms.Button()
        Me.cmbFolder = New System.Windows.Forms.ComboBox()
        Me.btnReloadAll = New System.Windows.Forms.Button()
        Me.pnlFull = New System.Windows.Forms.Panel()
        CType(Me.trvFolders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.grpProperties.SuspendLayout()
        CType(Me.txtWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trScrollVertical, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVertical.SuspendLayout()
        Me.pnlImage.SuspendLayout()
        Me.pnlHorizontal.SuspendLayout()
        CType(Me.trScrollHorizontal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbPreviewResize.SuspendLayout()
        Me.tabPreview.SuspendLayout()
        Me.tabResizing.SuspendLayout()
        Me.tbFoldersList.SuspendLayout()
        Me.grpPath.SuspendLayout()
        Me.pnlFolderPanel.SuspendLayout()
        Me.grpFolders.SuspendLayout()
        Me.pnlListPanel.SuspendLayout()
        Me.grpList.SuspendLayout()
        Me.pnlPreviewPanel.SuspendLayout()
        Me.pnlTemp.SuspendLayout()
        Me.pnlRight.SuspendLayout()
        Me.pnlTopButtons.SuspendLayout()
        Me.pnlFull.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTopName
        '
        Me.txtTopName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTopName.BackColor = System.Drawing.SystemColors.Window
        Me.txtTopName.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTopName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopName.Location = New System.Drawing.Point(20, 5)
        Me.txtTopName.Name = "txtTopName"
        Me.txtTopName.Size = New System.Drawing.Size(675, 20)
        Me.txtTopName.TabIndex = 10010
        Me.txtTopName.TabStop = True
        Me.txtTopName.Text = "BEx Mime Browser"
        Me.txtTopName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pctTopLogo
        '
        Me.pctTopLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctTopLogo.BackColor = System.Drawing.Color.Transparent
        Me.pctTopLogo.Image = CType(resources.GetObject("pctTopLogo.Image"), System.Drawing.Image)
        Me.pctTopLogo.Location = New System.Drawing.Point(705, 15)
        Me.pctTopLogo.Name = "pctTopLogo"
        Me.pctTopLogo.Size = New System.Drawing.Size(32, 32)
        Me.pctTopLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctTopLogo.TabIndex = 0
        Me.pctTopLogo.TabStop = False
        '
        'txtTopDescription
        '
        Me.txtTopDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTopDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtTopDescription.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.txtTopDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTopDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtTopDescription.Location = New System.Drawing.Point(40, 25)
        Me.txtTopDescription.Name = "txtTopDescription"
        Me.txtTopDescription.Size = New System.Drawing.Size(655, 42)
        Me.txtTopDescription.TabIndex = 10020
        Me.txtTopDescription.TabStop = True
        Me.txtTopDescription.Text = "Use the Mime folder tree on the left side to select your mime object. Images of t" & _
            "ype GIF, JPG, JPEG are supported. You can change image size using the sliders or " & _
            "typing your size directly in the current size fields."
        Me.txtTopDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'trvFolders
        '
        Me.trvFolders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trvFolders.BackgroundColor = New Syncfusion.Drawing.BrushInfo()
        TreeNodeAdvBexReportBrowserCMNodeStyle1.EnsureDefaultOptionedChild = True
        Me.trvFolders.BaseStylePairs.AddRange(New Syncfusion.Windows.Forms.Tools.StyleNamePair() {New Syncfusion.Windows.Forms.Tools.StyleNamePair("Standard", TreeNodeAdvBexReportBrowserCMNodeStyle1)})
        Me.trvFolders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvFolders.HelpTextControl.BackgroundColor = New Syncfusion.Drawing.BrushInfo()
        Me.trvFolders.HelpTextControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvFolders.HelpTextControl.Location = New System.Drawing.Point(0, 0)
        Me.trvFolders.HelpTextControl.Name = "helpText"
        Me.trvFolders.HelpTextControl.Size = New System.Drawing.Size(50, 17)
        Me.trvFolders.HelpTextControl.TabIndex = 0
        Me.trvFolders.HelpTextControl.Text = "help text"
        Me.trvFolders.Location = New System.Drawing.Point(5, 20)
        Me.trvFolders.Name = "trvFolders"
        Me.trvFolders.Size = New System.Drawing.Size(210, 420)
        Me.trvFolders.TabIndex = 0
        Me.trvFolders.ToolTipControl.BackColor = System.Drawing.SystemColors.Info
        Me.trvFolders.ToolTipControl.BackgroundColor = New Syncfusion.Drawing.BrushInfo()
        Me.trvFolders.ToolTipControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.trvFolders.ToolTipControl.Location = New System.Drawing.Point(0, 0)
        Me.trvFolders.ToolTipControl.Name = "toolTip"
        Me.trvFolders.ToolTipControl.Size = New System.Drawing.Size(41, 17)
        Me.trvFolders.ToolTipControl.TabIndex = 1
        Me.trvFolders.ToolTipControl.Text = "toolTip"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTop.Controls.Add(Me.pnlTopLine)
        Me.pnlTop.Controls.Add(Me.pctTopLogo)
        Me.pnlTop.Controls.Add(Me.txtTopName)
        Me.pnlTop.Controls.Add(Me.txtTopDescription)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(752, 70)
        Me.pnlTop.TabIndex = 1
        '
        'pnlTopLine
        '
        Me.pnlTopLine.BackColor = System.Drawing.Color.Black
        Me.pnlTopLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTopLine.Location = New System.Drawing.Point(0, 69)
        Me.pnlTopLine.Name = "pnlTopLine"
        Me.pnlTopLine.Size = New System.Drawing.Size(752, 1)
        Me.pnlTopLine.TabIndex = 0
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.pnlBottomLine)
        Me.pnlBottom.Controls.Add(Me.btnOKOriginal)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 611)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(752, 45)
        Me.pnlBottom.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(650, 12)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'pnlBottomLine
        '
        Me.pnlBottomLine.BackColor = System.Drawing.Color.Black
        Me.pnlBottomLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBottomLine.Location = New System.Drawing.Point(0, 0)
        Me.pnlBottomLine.Name = "pnlBottomLine"
        Me.pnlBottomLine.Size = New System.Drawing.Size(752, 1)
        Me.pnlBottomLine.TabIndex = 0
        '
        'btnOKOriginal
        '
        Me.btnOKOriginal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOKOriginal.Location = New System.Drawing.Point(545, 12)
        Me.btnOKOriginal.Name = "btnOKOriginal"
        Me.btnOKOriginal.Size = New System.Drawing.Size(90, 22)
        Me.btnOKOriginal.TabIndex = 1
        Me.btnOKOriginal.Text = "Insert"
        '
        'btnOKCurrent
        '
        Me.btnOKCurrent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOKCurrent.Location = New System.Drawing.Point(260, 20)
        Me.btnOKCurrent.Name = "btnOKCurrent"
        Me.btnOKCurrent.Size = New System.Drawing.Size(180, 22)
        Me.btnOKCurrent.TabIndex = 1
        Me.btnOKCurrent.Text = "Select with Current Size Original"
        '
        'pnlPath
        '
        Me.pnlPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPath.BackColor = System.Drawing.SystemColors.Window
        Me.pnlPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPath.Location = New System.Drawing.Point(10, 75)
        Me.pnlPath.Name = "pnlPath"
        Me.pnlPath.Size = New System.Drawing.Size(735, 40)
        Me.pnlPath.TabIndex = 3
        Me.pnlPath.Visible = False
        '
        'lblActualPath
        '
        Me.lblActualPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActualPath.AutoSize = False
        Me.lblActualPath.BackColor = System.Drawing.SystemColors.Control
        Me.lblActualPath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblActualPath.Location = New System.Drawing.Point(5, 15)
        Me.lblActualPath.Multiline = True
        Me.lblActualPath.Name = "lblActualPath"
        Me.lblActualPath.ReadOnly = True
        Me.lblActualPath.Size = New System.Drawing.Size(725, 20)
        Me.lblActualPath.TabIndex = 0
        Me.lblActualPath.Text = ""
        '
        'pctBox
        '
        Me.pctBox.BackColor = System.Drawing.SystemColors.Window
        Me.pctBox.Location = New System.Drawing.Point(0, 0)
        Me.pctBox.Name = "pctBox"
        Me.pctBox.Size = New System.Drawing.Size(10, 10)
        Me.pctBox.TabIndex = 4
        Me.pctBox.TabStop = False
        '
        'grpProperties
        '
        Me.grpProperties.Controls.Add(Me.lblGuid)
        Me.grpProperties.Controls.Add(Me.txtDimensions)
        Me.grpProperties.Controls.Add(Me.txtDescription)
        Me.grpProperties.Controls.Add(Me.pctPreviewBox)
        Me.grpProperties.Controls.Add(Me.txtSize)
        Me.grpProperties.Controls.Add(Me.txtGuid)
        Me.grpProperties.Controls.Add(Me.txtName)
        Me.grpProperties.Cursor = System.Windows.Forms.Cursors.Default
        Me.grpProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpProperties.Location = New System.Drawing.Point(0, 0)
        Me.grpProperties.Name = "grpProperties"
        Me.grpProperties.Size = New System.Drawing.Size(250, 445)
        Me.grpProperties.TabIndex = 5
        Me.grpProperties.TabStop = False
        Me.grpProperties.Text = "Properties"
        '
        'lblGuid
        '
        Me.lblGuid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblGuid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGuid.Location = New System.Drawing.Point(15, 405)
        Me.lblGuid.Name = "lblGuid"
        Me.lblGuid.Size = New System.Drawing.Size(220, 15)
        Me.lblGuid.TabIndex = 6
        Me.lblGuid.Text = "Technical ID"
        Me.lblGuid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDimensions
        '
        Me.txtDimensions.BackColor = System.Drawing.SystemColors.Control
        Me.txtDimensions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDimensions.Location = New System.Drawing.Point(15, 320)
        Me.txtDimensions.Name = "txtDimensions"
        Me.txtDimensions.Size = New System.Drawing.Size(220, 13)
        Me.txtDimensions.TabIndex = 5
        Me.txtDimensions.Text = "Dimensions"
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.AutoSize = False
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(15, 280)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Size = New System.Drawing.Size(220, 35)
        Me.txtDescription.TabIndex = 1
        Me.txtDescription.Text = "Description"
        '
        'pctPreviewBox
        '
        Me.pctPreviewBox.BackColor = System.Drawing.SystemColors.Window
        Me.pctPreviewBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctPreviewBox.Location = New System.Drawing.Point(10, 20)
        Me.pctPreviewBox.Name = "pctPreviewBox"
        Me.pctPreviewBox.Size = New System.Drawing.Size(230, 230)
        Me.pctPreviewBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pctPreviewBox.TabIndex = 4
        Me.pctPreviewBox.TabStop = False
        '
        'txtSize
        '
        Me.txtSize.BackColor = System.Drawing.SystemColors.Control
        Me.txtSize.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSize.Location = New System.Drawing.Point(15, 340)
        Me.txtSize.Name = "txtSize"
        Me.txtSize.Size = New System.Drawing.Size(220, 13)
        Me.txtSize.TabIndex = 5
        Me.txtSize.Text = "File Size"
        '
        'txtGuid
        '
        Me.txtGuid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtGuid.BackColor = System.Drawing.SystemColors.Control
        Me.txtGuid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGuid.Location = New System.Drawing.Point(20, 425)
        Me.txtGuid.Name = "txtGuid"
        Me.txtGuid.Size = New System.Drawing.Size(215, 13)
        Me.txtGuid.TabIndex = 5
        Me.txtGuid.Text = "Guid"
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.SystemColors.Control
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(15, 260)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(220, 13)
        Me.txtName.TabIndex = 5
        Me.txtName.Text = "Name"
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(35, 65)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(100, 20)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOriginalWidth
        '
        Me.lblOriginalWidth.Location = New System.Drawing.Point(35, 90)
        Me.lblOriginalWidth.Name = "lblOriginalWidth"
        Me.lblOriginalWidth.Size = New System.Drawing.Size(100, 20)
        Me.lblOriginalWidth.TabIndex = 0
        Me.lblOriginalWidth.Text = "Original Width"
        Me.lblOriginalWidth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOriginalWidth
        '
        Me.txtOriginalWidth.AutoSize = False
        Me.txtOriginalWidth.BackColor = System.Drawing.SystemColors.Control
        Me.txtOriginalWidth.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOriginalWidth.Location = New System.Drawing.Point(155, 75)
        Me.txtOriginalWidth.Name = "txtOriginalWidth"
        Me.txtOriginalWidth.ReadOnly = True
        Me.txtOriginalWidth.Size = New System.Drawing.Size(60, 20)
        Me.txtOriginalWidth.TabIndex = 1
        Me.txtOriginalWidth.Text = ""
        Me.txtOriginalWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOriginalHeight
        '
        Me.txtOriginalHeight.AutoSize = False
        Me.txtOriginalHeight.BackColor = System.Drawing.SystemColors.Control
        Me.txtOriginalHeight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOriginalHeight.Location = New System.Drawing.Point(155, 100)
        Me.txtOriginalHeight.Name = "txtOriginalHeight"
        Me.txtOriginalHeight.ReadOnly = True
        Me.txtOriginalHeight.Size = New System.Drawing.Size(60, 20)
        Me.txtOriginalHeight.TabIndex = 1
        Me.txtOriginalHeight.Text = ""
        Me.txtOriginalHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOriginalHeight
        '
        Me.lblOriginalHeight.Location = New System.Drawing.Point(35, 115)
        Me.lblOriginalHeight.Name = "lblOriginalHeight"
        Me.lblOriginalHeight.Size = New System.Drawing.Size(100, 20)
        Me.lblOriginalHeight.TabIndex = 0
        Me.lblOriginalHeight.Text = "Original Height"
        Me.lblOriginalHeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPxOH
        '
        Me.lblPxOH.Location = New System.Drawing.Point(220, 100)
        Me.lblPxOH.Name = "lblPxOH"
        Me.lblPxOH.Size = New System.Drawing.Size(25, 20)
        Me.lblPxOH.TabIndex = 0
        Me.lblPxOH.Text = "px"
        Me.lblPxOH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurrentHeight
        '
        Me.lblCurrentHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentHeight.Location = New System.Drawing.Point(65, 30)
        Me.lblCurrentHeight.Name = "lblCurrentHeight"
        Me.lblCurrentHeight.Size = New System.Drawing.Size(100, 20)
        Me.lblCurrentHeight.TabIndex = 0
        Me.lblCurrentHeight.Text = "Current Height"
        Me.lblCurrentHeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPxCH
        '
        Me.lblPxCH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPxCH.Location = New System.Drawing.Point(225, 30)
        Me.lblPxCH.Name = "lblPxCH"
        Me.lblPxCH.Size = New System.Drawing.Size(25, 20)
        Me.lblPxCH.TabIndex = 0
        Me.lblPxCH.Text = "px"
        Me.lblPxCH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurrentWidth
        '
        Me.lblCurrentWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentWidth.Location = New System.Drawing.Point(65, 5)
        Me.lblCurrentWidth.Name = "lblCurrentWidth"
        Me.lblCurrentWidth.Size = New System.Drawing.Size(100, 20)
        Me.lblCurrentWidth.TabIndex = 0
        Me.lblCurrentWidth.Text = "Current Width"
        Me.lblCurrentWidth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtWidth
        '
        Me.txtWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtWidth.BorderColor = System.Drawing.Color.Black
        Me.txtWidth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWidth.Location = New System.Drawing.Point(160, 5)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(60, 20)
        Me.txtWidth.TabIndex = 1
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWidth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtHeight
        '
        Me.txtHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeight.BorderColor = System.Drawing.Color.Black
        Me.txtHeight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHeight.Location = New System.Drawing.Point(160, 30)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(60, 20)
        Me.txtHeight.TabIndex = 1
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHeight.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblPxCW
        '
        Me.lblPxCW.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPxCW.Location = New System.Drawing.Point(225, 5)
        Me.lblPxCW.Name = "lblPxCW"
        Me.lblPxCW.Size = New System.Drawing.Size(25, 20)
        Me.lblPxCW.TabIndex = 0
        Me.lblPxCW.Text = "px"
        Me.lblPxCW.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPxOW
        '
        Me.lblPxOW.Location = New System.Drawing.Point(220, 75)
        Me.lblPxOW.Name = "lblPxOW"
        Me.lblPxOW.Size = New System.Drawing.Size(25, 20)
        Me.lblPxOW.TabIndex = 0
        Me.lblPxOW.Text = "px"
        Me.lblPxOW.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkKeepRatio
        '
        Me.chkKeepRatio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkKeepRatio.BackColor = System.Drawing.SystemColors.Control
        Me.chkKeepRatio.Checked = True
        Me.chkKeepRatio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkKeepRatio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkKeepRatio.Location = New System.Drawing.Point(60, 50)
        Me.chkKeepRatio.Name = "chkKeepRatio"
        Me.chkKeepRatio.Size = New System.Drawing.Size(190, 20)
        Me.chkKeepRatio.TabIndex = 6
        Me.chkKeepRatio.Text = "Keep Ratio"
        '
        'lblSize
        '
        Me.lblSize.Location = New System.Drawing.Point(20, 130)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(100, 20)
        Me.lblSize.TabIndex = 0
        Me.lblSize.Text = "File Size"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFileSize
        '
        Me.txtFileSize.AutoSize = False
        Me.txtFileSize.BackColor = System.Drawing.SystemColors.Control
        Me.txtFileSize.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFileSize.Location = New System.Drawing.Point(120, 130)
        Me.txtFileSize.Name = "txtFileSize"
        Me.txtFileSize.ReadOnly = True
        Me.txtFileSize.Size = New System.Drawing.Size(60, 20)
        Me.txtFileSize.TabIndex = 1
        Me.txtFileSize.Text = ""
        Me.txtFileSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBytes
        '
        Me.lblBytes.Location = New System.Drawing.Point(185, 130)
        Me.lblBytes.Name = "lblBytes"
        Me.lblBytes.Size = New System.Drawing.Size(50, 20)
        Me.lblBytes.TabIndex = 0
        Me.lblBytes.Text = "Bytes"
        Me.lblBytes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl100
        '
        Me.lbl100.Location = New System.Drawing.Point(35, 5)
        Me.lbl100.Name = "lbl100"
        Me.lbl100.Size = New System.Drawing.Size(40, 20)
        Me.lbl100.TabIndex = 0
        Me.lbl100.Text = "100%"
        Me.lbl100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'trScrollVertical
        '
        Me.trScrollVertical.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.trScrollVertical.AutoSize = False
        Me.trScrollVertical.BackColor = System.Drawing.SystemColors.Window
        Me.trScrollVertical.LargeChange = 1
        Me.trScrollVertical.Location = New System.Drawing.Point(0, 0)
        Me.trScrollVertical.Maximum = 100000
        Me.trScrollVertical.Minimum = 1
        Me.trScrollVertical.Name = "trScrollVertical"
        Me.trScrollVertical.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.trScrollVertical.Size = New System.Drawing.Size(70, 274)
        Me.trScrollVertical.TabIndex = 1
        Me.trScrollVertical.TickFrequency = 10000
        Me.trScrollVertical.Value = 100000
        '
        'pnlVertical
        '
        Me.pnlVertical.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVertical.BackColor = System.Drawing.SystemColors.Window
        Me.pnlVertical.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlVertical.Controls.Add(Me.lbl100)
        Me.pnlVertical.Controls.Add(Me.lbl0)
        Me.pnlVertical.Controls.Add(Me.trScrollVertical)
        Me.pnlVertical.Location = New System.Drawing.Point(392, 0)
        Me.pnlVertical.Name = "pnlVertical"
        Me.pnlVertical.Size = New System.Drawing.Size(70, 274)
        Me.pnlVertical.TabIndex = 3
        '
        'lbl0
        '
        Me.lbl0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl0.Location = New System.Drawing.Point(35, 249)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(40, 20)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "0%"
        Me.lbl0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlImage
        '
        Me.pnlImage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlImage.AutoScroll = True
        Me.pnlImage.BackColor = System.Drawing.SystemColors.Window
        Me.pnlImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlImage.Controls.Add(Me.pctBox)
        Me.pnlImage.Location = New System.Drawing.Point(0, 0)
        Me.pnlImage.Name = "pnlImage"
        Me.pnlImage.Size = New System.Drawing.Size(387, 274)
        Me.pnlImage.TabIndex = 3
        '
        'pnlHorizontal
        '
        Me.pnlHorizontal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlHorizontal.BackColor = System.Drawing.SystemColors.Window
        Me.pnlHorizontal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHorizontal.Controls.Add(Me.lbl100H)
        Me.pnlHorizontal.Controls.Add(Me.lbl0H)
        Me.pnlHorizontal.Controls.Add(Me.trScrollHorizontal)
        Me.pnlHorizontal.Location = New System.Drawing.Point(0, 279)
        Me.pnlHorizontal.Name = "pnlHorizontal"
        Me.pnlHorizontal.Size = New System.Drawing.Size(387, 60)
        Me.pnlHorizontal.TabIndex = 3
        '
        'lbl100H
        '
        Me.lbl100H.Location = New System.Drawing.Point(5, 35)
        Me.lbl100H.Name = "lbl100H"
        Me.lbl100H.Size = New System.Drawing.Size(40, 20)
        Me.lbl100H.TabIndex = 0
        Me.lbl100H.Text = "100%"
        Me.lbl100H.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl0H
        '
        Me.lbl0H.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl0H.Location = New System.Drawing.Point(342, 35)
        Me.lbl0H.Name = "lbl0H"
        Me.lbl0H.Size = New System.Drawing.Size(40, 20)
        Me.lbl0H.TabIndex = 0
        Me.lbl0H.Text = "0%"
        Me.lbl0H.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'trScrollHorizontal
        '
        Me.trScrollHorizontal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trScrollHorizontal.AutoSize = False
        Me.trScrollHorizontal.BackColor = System.Drawing.SystemColors.Window
        Me.trScrollHorizontal.LargeChange = 1
        Me.trScrollHorizontal.Location = New System.Drawing.Point(0, 0)
        Me.trScrollHorizontal.Maximum = 100000
        Me.trScrollHorizontal.Minimum = 1
        Me.trScrollHorizontal.Name = "trScrollHorizontal"
        Me.trScrollHorizontal.Size = New System.Drawing.Size(387, 70)
        Me.trScrollHorizontal.TabIndex = 1
        Me.trScrollHorizontal.TickFrequency = 10000
        Me.trScrollHorizontal.Value = 1
        '
        'tbPreviewResize
        '
        Me.tbPreviewResize.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbPreviewResize.Controls.Add(Me.tabPreview)
        Me.tbPreviewResize.Controls.Add(Me.tabResizing)
        Me.tbPreviewResize.Location = New System.Drawing.Point(25, 625)
        Me.tbPreviewResize.Name = "tbPreviewResize"
        Me.tbPreviewResize.SelectedIndex = 0
        Me.tbPreviewResize.Size = New System.Drawing.Size(470, 365)
        Me.tbPreviewResize.TabIndex = 6
        Me.tbPreviewResize.Visible = False
        '
        'tabPreview
        '
        Me.tabPreview.Controls.Add(Me.pnlPreview)
        Me.tabPreview.Location = New System.Drawing.Point(4, 22)
        Me.tabPreview.Name = "tabPreview"
        Me.tabPreview.Size = New System.Drawing.Size(462, 339)
        Me.tabPreview.TabIndex = 0
        Me.tabPreview.Text = "Preview"
        '
        'pnlPreview
        '
        Me.pnlPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPreview.AutoScroll = True
        Me.pnlPreview.BackColor = System.Drawing.SystemColors.Window
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreview.Location = New System.Drawing.Point(0, 0)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(462, 339)
        Me.pnlPreview.TabIndex = 4
        '
        'tabResizing
        '
        Me.tabResizing.Controls.Add(Me.pnlImage)
        Me.tabResizing.Controls.Add(Me.pnlVertical)
        Me.tabResizing.Controls.Add(Me.pnlHorizontal)
        Me.tabResizing.Location = New System.Drawing.Point(4, 22)
        Me.tabResizing.Name = "tabResizing"
        Me.tabResizing.Size = New System.Drawing.Size(462, 339)
        Me.tabResizing.TabIndex = 1
        Me.tabResizing.Text = "Resizing"
        '
        'tbFoldersList
        '
        Me.tbFoldersList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tbFoldersList.Controls.Add(Me.tabList)
        Me.tbFoldersList.Controls.Add(Me.tabFolders)
        Me.tbFoldersList.Location = New System.Drawing.Point(5, 620)
        Me.tbFoldersList.Name = "tbFoldersList"
        Me.tbFoldersList.SelectedIndex = 0
        Me.tbFoldersList.Size = New System.Drawing.Size(260, 485)
        Me.tbFoldersList.TabIndex = 7
        Me.tbFoldersList.Visible = False
        '
        'tabList
        '
        Me.tabList.Location = New System.Drawing.Point(4, 22)
        Me.tabList.Name = "tabList"
        Me.tabList.Size = New System.Drawing.Size(252, 459)
        Me.tabList.TabIndex = 1
        Me.tabList.Text = "List View"
        '
        'tabFolders
        '
        Me.tabFolders.Location = New System.Drawing.Point(4, 22)
        Me.tabFolders.Name = "tabFolders"
        Me.tabFolders.Size = New System.Drawing.Size(252, 459)
        Me.tabFolders.TabIndex = 0
        Me.tabFolders.Text = "Structure"
        '
        'lstFolder
        '
        Me.lstFolder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFolder.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colDescription, Me.colDimension, Me.colSize})
        Me.lstFolder.FullRowSelect = True
        Me.lstFolder.Location = New System.Drawing.Point(5, 20)
        Me.lstFolder.MultiSelect = False
        Me.lstFolder.Name = "lstFolder"
        Me.lstFolder.Size = New System.Drawing.Size(245, 420)
        Me.lstFolder.TabIndex = 0
        Me.lstFolder.View = System.Windows.Forms.View.Details
        '
        'colName
        '
        Me.colName.Text = "Name"
        Me.colName.Width = 243
        '
        'colDescription
        '
        Me.colDescription.Text = "Description"
        '
        'colDimension
        '
        Me.colDimension.Text = "Dimension"
        Me.colDimension.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'colSize
        '
        Me.colSize.Text = "File Size"
        Me.colSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpPath
        '
        Me.grpPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPath.BackColor = System.Drawing.SystemColors.Control
        Me.grpPath.Controls.Add(Me.lblActualPath)
        Me.grpPath.Location = New System.Drawing.Point(10, 75)
        Me.grpPath.Name = "grpPath"
        Me.grpPath.Size = New System.Drawing.Size(735, 40)
        Me.grpPath.TabIndex = 8
        Me.grpPath.TabStop = False
        Me.grpPath.Text = "Mime Path"
        '
        'pnlFolderPanel
        '
        Me.pnlFolderPanel.Controls.Add(Me.grpFolders)
        Me.pnlFolderPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFolderPanel.Location = New System.Drawing.Point(0, 0)
        Me.pnlFolderPanel.Name = "pnlFolderPanel"
        Me.pnlFolderPanel.Size = New System.Drawing.Size(220, 445)
        Me.pnlFolderPanel.TabIndex = 9
        '
        'grpFolders
        '
        Me.grpFolders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFolders.Controls.Add(Me.trvFolders)
        Me.grpFolders.Location = New System.Drawing.Point(0, 0)
        Me.grpFolders.Name = "grpFolders"
        Me.grpFolders.Size = New System.Drawing.Size(220, 445)
        Me.grpFolders.TabIndex = 0
        Me.grpFolders.TabStop = False
        Me.grpFolders.Text = "Folder View"
        '
        'pnlListPanel
        '
        Me.pnlListPanel.Controls.Add(Me.grpList)
        Me.pnlListPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlListPanel.Location = New System.Drawing.Point(225, 0)
        Me.pnlListPanel.Name = "pnlListPanel"
        Me.pnlListPanel.Size = New System.Drawing.Size(255, 445)
        Me.pnlListPanel.TabIndex = 10
        '
        'grpList
        '
        Me.grpList.Controls.Add(Me.lstFolder)
        Me.grpList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpList.Location = New System.Drawing.Point(0, 0)
        Me.grpList.Name = "grpList"
        Me.grpList.Size = New System.Drawing.Size(255, 445)
        Me.grpList.TabIndex = 0
        Me.grpList.TabStop = False
        Me.grpList.Text = "List View"
        '
        'pnlPreviewPanel
        '
        Me.pnlPreviewPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPreviewPanel.BackColor = System.Drawing.SystemColors.Control
        Me.pnlPreviewPanel.Controls.Add(Me.grpProperties)
        Me.pnlPreviewPanel.Location = New System.Drawing.Point(485, 40)
        Me.pnlPreviewPanel.Name = "pnlPreviewPanel"
        Me.pnlPreviewPanel.Size = New System.Drawing.Size(250, 445)
        Me.pnlPreviewPanel.TabIndex = 11
        '
        'pnlTemp
        '
        Me.pnlTemp.Controls.Add(Me.lblCurrentHeight)
        Me.pnlTemp.Controls.Add(Me.lblPxCH)
        Me.pnlTemp.Controls.Add(Me.lblCurrentWidth)
        Me.pnlTemp.Controls.Add(Me.txtHeight)
        Me.pnlTemp.Controls.Add(Me.txtWidth)
        Me.pnlTemp.Controls.Add(Me.lblPxCW)
        Me.pnlTemp.Controls.Add(Me.chkKeepRatio)
        Me.pnlTemp.Controls.Add(Me.lblOriginalHeight)
        Me.pnlTemp.Controls.Add(Me.lblDescription)
        Me.pnlTemp.Controls.Add(Me.lblOriginalWidth)
        Me.pnlTemp.Controls.Add(Me.txtOriginalHeight)
        Me.pnlTemp.Controls.Add(Me.lblPxOH)
        Me.pnlTemp.Controls.Add(Me.lblPxOW)
        Me.pnlTemp.Controls.Add(Me.txtOriginalWidth)
        Me.pnlTemp.Controls.Add(Me.lblBytes)
        Me.pnlTemp.Controls.Add(Me.lblSize)
        Me.pnlTemp.Controls.Add(Me.txtFileSize)
        Me.pnlTemp.Controls.Add(Me.btnOKCurrent)
        Me.pnlTemp.Controls.Add(Me.chkFolders)
        Me.pnlTemp.Controls.Add(Me.chkProperties)
        Me.pnlTemp.Location = New System.Drawing.Point(25, 640)
        Me.pnlTemp.Name = "pnlTemp"
        Me.pnlTemp.Size = New System.Drawing.Size(280, 150)
        Me.pnlTemp.TabIndex = 12
        Me.pnlTemp.Visible = False
        '
        'chkFolders
        '
        Me.chkFolders.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkFolders.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFolders.Location = New System.Drawing.Point(40, 5)
        Me.chkFolders.Name = "chkFolders"
        Me.chkFolders.Size = New System.Drawing.Size(90, 22)
        Me.chkFolders.TabIndex = 13
        Me.chkFolders.Text = "Folder View"
        Me.chkFolders.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkFolders.Visible = False
        '
        'chkProperties
        '
        Me.chkProperties.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkProperties.Checked = True
        Me.chkProperties.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProperties.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProperties.Location = New System.Drawing.Point(-10, 5)
        Me.chkProperties.Name = "chkProperties"
        Me.chkProperties.Size = New System.Drawing.Size(90, 22)
        Me.chkProperties.TabIndex = 13
        Me.chkProperties.Text = "Properties"
        Me.chkProperties.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(230, 10)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(25, 22)
        Me.btnUp.TabIndex = 14
        '
        'pnlRight
        '
        Me.pnlRight.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRight.Controls.Add(Me.pnlFolderPanel)
        Me.pnlRight.Controls.Add(Me.pnlListPanel)
        Me.pnlRight.Location = New System.Drawing.Point(0, 40)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(480, 445)
        Me.pnlRight.TabIndex = 16
        '
        'pnlTopButtons
        '
        Me.pnlTopButtons.Controls.Add(Me.btnSwitch)
        Me.pnlTopButtons.Controls.Add(Me.cmbFolder)
        Me.pnlTopButtons.Controls.Add(Me.btnUp)
        Me.pnlTopButtons.Controls.Add(Me.btnReloadAll)
        Me.pnlTopButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlTopButtons.Name = "pnlTopButtons"
        Me.pnlTopButtons.Size = New System.Drawing.Size(735, 40)
        Me.pnlTopButtons.TabIndex = 17
        '
        'btnSwitch
        '
        Me.btnSwitch.Location = New System.Drawing.Point(375, 10)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(90, 22)
        Me.btnSwitch.TabIndex = 16
        Me.btnSwitch.Text = "Switch List"
        '
        'cmbFolder
        '
        Me.cmbFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFolder.Location = New System.Drawing.Point(0, 10)
        Me.cmbFolder.MaxDropDownItems = 30
        Me.cmbFolder.Name = "cmbFolder"
        Me.cmbFolder.Size = New System.Drawing.Size(220, 21)
        Me.cmbFolder.TabIndex = 15
        '
        'btnReloadAll
        '
        Me.btnReloadAll.Location = New System.Drawing.Point(270, 10)
        Me.btnReloadAll.Name = "btnReloadAll"
        Me.btnReloadAll.Size = New System.Drawing.Size(90, 22)
        Me.btnReloadAll.TabIndex = 16
        Me.btnReloadAll.Text = "Reload All"
        '
        'pnlFull
        '
        Me.pnlFull.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFull.Controls.Add(Me.pnlTopButtons)
        Me.pnlFull.Controls.Add(Me.pnlPreviewPanel)
        Me.pnlFull.Controls.Add(Me.pnlRight)
        Me.pnlFull.Location = New System.Drawing.Point(10, 120)
        Me.pnlFull.Name = "pnlFull"
        Me.pnlFull.Size = New System.Drawing.Size(735, 485)
        Me.pnlFull.TabIndex = 18
        '
        'MimeFallBackBrowser
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(752, 656)
        Me.Controls.Add(Me.pnlFull)
        Me.Controls.Add(Me.grpPath)
        Me.Controls.Add(Me.pnlPath)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.tbPreviewResize)
        Me.Controls.Add(Me.tbFoldersList)
        Me.Controls.Add(Me.pnlTemp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "Browser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bex Mime Browser"
        CType(Me.trvFolders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.grpProperties.ResumeLayout(False)
        CType(Me.txtWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trScrollVertical, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVertical.ResumeLayout(False)
        Me.pnlImage.ResumeLayout(False)
        Me.pnlHorizontal.ResumeLayout(False)
        CType(Me.trScrollHorizontal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbPreviewResize.ResumeLayout(False)
        Me.tabPreview.ResumeLayout(False)
        Me.tabResizing.ResumeLayout(False)
        Me.tbFoldersList.ResumeLayout(False)
        Me.grpPath.ResumeLayout(False)
        Me.pnlFolderPanel.ResumeLayout(False)
        Me.grpFolders.ResumeLayout(False)
        Me.pnlListPanel.ResumeLayout(False)
        Me.grpList.ResumeLayout(False)
        Me.pnlPreviewPanel.ResumeLayout(False)
        Me.pnlTemp.ResumeLayout(False)
        Me.pnlRight.ResumeLayout(False)
        Me.pnlTopButtons.ResumeLayout(False)
        Me.pnlFull.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
