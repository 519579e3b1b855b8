Imports Syncfusion.Windows.Forms.Tools

Namespace BexMime
Partial Public Class Browser
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim treeNodeAdvStyleInfo1 As Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo = New Syncfusion.Windows.Forms.Tools.TreeNodeAdvStyleInfo()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Browser))
		Me.pbxPreview = New System.Windows.Forms.PictureBox()
		Me.trvFolders = New Syncfusion.Windows.Forms.Tools.TreeViewAdv()
		Me.grpPath = New System.Windows.Forms.GroupBox()
		Me.btnUp = New System.Windows.Forms.Button()
		Me.lblActualPath = New System.Windows.Forms.TextBox()
		Me.pnlBottom = New System.Windows.Forms.Panel()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.pnlBottomLine = New System.Windows.Forms.Panel()
		Me.btnInsert = New System.Windows.Forms.Button()
		Me.pnlTop = New System.Windows.Forms.Panel()
		Me.pnlTopLine = New System.Windows.Forms.Panel()
		Me.txtTopName = New System.Windows.Forms.Label()
		Me.txtTopDescription = New System.Windows.Forms.Label()
		Me.pnlPath = New System.Windows.Forms.Panel()
		Me.lstMimes = New System.Windows.Forms.ListView()
		Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.lblWidthxHeight = New System.Windows.Forms.Label()
		Me.lblImageName = New System.Windows.Forms.Label()
		Me.lblDimensions = New System.Windows.Forms.Label()
		Me.lblSize = New System.Windows.Forms.Label()
		Me.lblImageSize = New System.Windows.Forms.Label()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		CType(Me.trvFolders, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.grpPath.SuspendLayout()
		Me.pnlBottom.SuspendLayout()
		Me.pnlTop.SuspendLayout()
		Me.SuspendLayout()
		'
		'pbxPreview
		'
		Me.pbxPreview.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.pbxPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pbxPreview.Location = New System.Drawing.Point(376, 120)
		Me.pbxPreview.Name = "pbxPreview"
		Me.pbxPreview.Size = New System.Drawing.Size(300, 300)
		Me.pbxPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.pbxPreview.TabIndex = 19
		Me.pbxPreview.TabStop = False
		'
		'trvFolders
		'
		Me.trvFolders.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left))
		Me.trvFolders.BackgroundColor = New Syncfusion.Drawing.BrushInfo()
		treeNodeAdvStyleInfo1.EnsureDefaultOptionedChild = True
		Me.trvFolders.BaseStylePairs.AddRange(New Syncfusion.Windows.Forms.Tools.StyleNamePair() {New Syncfusion.Windows.Forms.Tools.StyleNamePair("Standard", treeNodeAdvStyleInfo1)})
		Me.trvFolders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.trvFolders.HelpTextControl.BackgroundColor = New Syncfusion.Drawing.BrushInfo()
		Me.trvFolders.HelpTextControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.trvFolders.HelpTextControl.Location = New System.Drawing.Point(0, 0)
		Me.trvFolders.HelpTextControl.Name = "helpText"
		Me.trvFolders.HelpTextControl.Size = New System.Drawing.Size(50, 17)
		Me.trvFolders.HelpTextControl.TabIndex = 0
		Me.trvFolders.HelpTextControl.Text = "help text"
		Me.trvFolders.Location = New System.Drawing.Point(15, 120)
		Me.trvFolders.Name = "trvFolders"
		Me.trvFolders.Size = New System.Drawing.Size(252, 346)
		Me.trvFolders.TabIndex = 12
		Me.trvFolders.ToolTipControl.BackColor = System.Drawing.SystemColors.Info
		Me.trvFolders.ToolTipControl.BackgroundColor = New Syncfusion.Drawing.BrushInfo()
		Me.trvFolders.ToolTipControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.trvFolders.ToolTipControl.Location = New System.Drawing.Point(0, 0)
		Me.trvFolders.ToolTipControl.Name = "toolTip"
		Me.trvFolders.ToolTipControl.Size = New System.Drawing.Size(41, 17)
		Me.trvFolders.ToolTipControl.TabIndex = 1
		Me.trvFolders.ToolTipControl.Text = "toolTip"
		Me.trvFolders.Visible = False
		'
		'grpPath
		'
		Me.grpPath.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right))
		Me.grpPath.BackColor = System.Drawing.SystemColors.Control
		Me.grpPath.Controls.Add(Me.lblActualPath)
		Me.grpPath.Controls.Add(Me.btnUp)
		Me.grpPath.Location = New System.Drawing.Point(10, 75)
		Me.grpPath.Name = "grpPath"
		Me.grpPath.Size = New System.Drawing.Size(670, 40)
		Me.grpPath.TabIndex = 17
		Me.grpPath.TabStop = False
		Me.grpPath.Text = "Mime Path"
		'
		'btnUp
		'
		Me.btnUp.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.BottomRight
		Me.btnUp.Location = New System.Drawing.Point(642, 14)
		Me.btnUp.Name = "btnUp"
		Me.btnUp.Size = New System.Drawing.Size(22, 22)
		Me.btnUp.TabIndex = 2
		Me.btnUp.TabStop = False
		'
		'lblActualPath
		'
		Me.lblActualPath.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right))
		Me.lblActualPath.AutoSize = False
		Me.lblActualPath.BackColor = System.Drawing.SystemColors.Control
		Me.lblActualPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblActualPath.Location = New System.Drawing.Point(5, 15)
		Me.lblActualPath.Multiline = True
		Me.lblActualPath.Name = "lblActualPath"
		Me.lblActualPath.ReadOnly = True
		Me.lblActualPath.Size = New System.Drawing.Size(627, 20)
		Me.lblActualPath.TabIndex = 0
		Me.lblActualPath.Text = ""
		'
		'pnlBottom
		'
		Me.pnlBottom.Controls.Add(Me.btnCancel)
		Me.pnlBottom.Controls.Add(Me.pnlBottomLine)
		Me.pnlBottom.Controls.Add(Me.btnInsert)
		Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlBottom.Location = New System.Drawing.Point(0, 497)
		Me.pnlBottom.Name = "pnlBottom"
		Me.pnlBottom.Size = New System.Drawing.Size(684, 45)
		Me.pnlBottom.TabIndex = 14
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.Location = New System.Drawing.Point(582, 12)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(90, 22)
		Me.btnCancel.TabIndex = 2
		Me.btnCancel.Text = "Cancel"
		'
		'pnlBottomLine
		'
		Me.pnlBottomLine.BackColor = System.Drawing.Color.Black
		Me.pnlBottomLine.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlBottomLine.Location = New System.Drawing.Point(0, 0)
		Me.pnlBottomLine.Name = "pnlBottomLine"
		Me.pnlBottomLine.Size = New System.Drawing.Size(684, 1)
		Me.pnlBottomLine.TabIndex = 0
		'
		'btnInsert
		'
		Me.btnInsert.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnInsert.Location = New System.Drawing.Point(477, 12)
		Me.btnInsert.Name = "btnInsert"
		Me.btnInsert.Size = New System.Drawing.Size(90, 22)
		Me.btnInsert.TabIndex = 1
		Me.btnInsert.Text = "Insert"
		'
		'pnlTop
		'
		Me.pnlTop.BackColor = System.Drawing.SystemColors.Window
		Me.pnlTop.Controls.Add(Me.PictureBox1)
		Me.pnlTop.Controls.Add(Me.pnlTopLine)
		Me.pnlTop.Controls.Add(Me.txtTopName)
		Me.pnlTop.Controls.Add(Me.txtTopDescription)
		Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlTop.Location = New System.Drawing.Point(0, 0)
		Me.pnlTop.Name = "pnlTop"
		Me.pnlTop.Size = New System.Drawing.Size(684, 70)
		Me.pnlTop.TabIndex = 13
		'
		'pnlTopLine
		'
		Me.pnlTopLine.BackColor = System.Drawing.Color.Black
		Me.pnlTopLine.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlTopLine.Location = New System.Drawing.Point(0, 69)
		Me.pnlTopLine.Name = "pnlTopLine"
		Me.pnlTopLine.Size = New System.Drawing.Size(684, 1)
		Me.pnlTopLine.TabIndex = 0
		'
		'txtTopName
		'
		Me.txtTopName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right))
		Me.txtTopName.BackColor = System.Drawing.SystemColors.Window
		Me.txtTopName.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.txtTopName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTopName.Location = New System.Drawing.Point(20, 5)
		Me.txtTopName.Name = "txtTopName"
		Me.txtTopName.Size = New System.Drawing.Size(607, 20)
		Me.txtTopName.TabIndex = 10010
		Me.txtTopName.TabStop = True
		Me.txtTopName.Text = "BEx Mime Browser"
		Me.txtTopName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtTopDescription
		'
		Me.txtTopDescription.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right))
		Me.txtTopDescription.BackColor = System.Drawing.SystemColors.Window
		Me.txtTopDescription.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.txtTopDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTopDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.txtTopDescription.Location = New System.Drawing.Point(40, 25)
		Me.txtTopDescription.Name = "txtTopDescription"
		Me.txtTopDescription.Size = New System.Drawing.Size(504, 42)
		Me.txtTopDescription.TabIndex = 10020
		Me.txtTopDescription.TabStop = True
		Me.txtTopDescription.Text = "Use the Mime folder tree on the left side to select your mime object. Images of t" & _
				"ype GIF, JPG, JPEG are supported. You can change image size using the sliders or " & _
				"typing your size directly in the current size fields."
		Me.txtTopDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'pnlPath
		'
		Me.pnlPath.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right))
		Me.pnlPath.BackColor = System.Drawing.Color.Transparent
		Me.pnlPath.Location = New System.Drawing.Point(10, 75)
		Me.pnlPath.Name = "pnlPath"
		Me.pnlPath.Size = New System.Drawing.Size(667, 40)
		Me.pnlPath.TabIndex = 15
		Me.pnlPath.Visible = False
		'
		'lstMimes
		'
		Me.lstMimes.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
						Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right)
		Me.lstMimes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstMimes.FullRowSelect = True
		Me.lstMimes.Location = New System.Drawing.Point(16, 120)
		Me.lstMimes.MultiSelect = False
		Me.lstMimes.Name = "lstMimes"
		Me.lstMimes.Size = New System.Drawing.Size(352, 370)
		Me.lstMimes.TabIndex = 20
		Me.lstMimes.View = System.Windows.Forms.View.Details
		'
		'lblWidthxHeight
		'
		Me.lblWidthxHeight.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.lblWidthxHeight.Location = New System.Drawing.Point(464, 448)
		Me.lblWidthxHeight.Name = "lblWidthxHeight"
		Me.lblWidthxHeight.Size = New System.Drawing.Size(208, 23)
		Me.lblWidthxHeight.TabIndex = 21
		Me.lblWidthxHeight.Text = "Width x Height"
		Me.lblWidthxHeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip.SetToolTip(Me.lblWidthxHeight, "Width x Height")
		'
		'lblImageName
		'
		Me.lblImageName.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.lblImageName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblImageName.Location = New System.Drawing.Point(376, 424)
		Me.lblImageName.Name = "lblImageName"
		Me.lblImageName.Size = New System.Drawing.Size(300, 23)
		Me.lblImageName.TabIndex = 21
		Me.lblImageName.Text = "Image Name"
		Me.lblImageName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblDimensions
		'
		Me.lblDimensions.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.lblDimensions.Location = New System.Drawing.Point(376, 448)
		Me.lblDimensions.Name = "lblDimensions"
		Me.lblDimensions.Size = New System.Drawing.Size(64, 23)
		Me.lblDimensions.TabIndex = 21
		Me.lblDimensions.Text = "Dimensions"
		Me.lblDimensions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblSize
		'
		Me.lblSize.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.lblSize.Location = New System.Drawing.Point(376, 472)
		Me.lblSize.Name = "lblSize"
		Me.lblSize.Size = New System.Drawing.Size(64, 23)
		Me.lblSize.TabIndex = 21
		Me.lblSize.Text = "Size"
		Me.lblSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblImageSize
		'
		Me.lblImageSize.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.lblImageSize.Location = New System.Drawing.Point(464, 472)
		Me.lblImageSize.Name = "lblImageSize"
		Me.lblImageSize.Size = New System.Drawing.Size(208, 23)
		Me.lblImageSize.TabIndex = 21
		Me.lblImageSize.Text = "2000 KB"
		Me.lblImageSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'PictureBox1
		'
		Me.PictureBox1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(641, 14)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox1.TabIndex = 10021
		Me.PictureBox1.TabStop = False
		'
		'Browser
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(684, 542)
		Me.Controls.Add(Me.lblImageName)
		Me.Controls.Add(Me.lstMimes)
		Me.Controls.Add(Me.pbxPreview)
		Me.Controls.Add(Me.trvFolders)
		Me.Controls.Add(Me.grpPath)
		Me.Controls.Add(Me.pnlBottom)
		Me.Controls.Add(Me.pnlTop)
		Me.Controls.Add(Me.pnlPath)
		Me.Controls.Add(Me.lblDimensions)
		Me.Controls.Add(Me.lblWidthxHeight)
		Me.Controls.Add(Me.lblSize)
		Me.Controls.Add(Me.lblImageSize)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "Browser"
		Me.Text = "BEx Mime Browser"
		CType(Me.trvFolders, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpPath.ResumeLayout(False)
		Me.pnlBottom.ResumeLayout(False)
		Me.pnlTop.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

#End Region
	Friend WithEvents pbxPreview As System.Windows.Forms.PictureBox
	Friend WithEvents trvFolders As TreeViewAdv
	Friend WithEvents grpPath As System.Windows.Forms.GroupBox
	Friend WithEvents btnUp As System.Windows.Forms.Button
	Friend WithEvents lblActualPath As System.Windows.Forms.TextBox
	Friend WithEvents pnlBottom As System.Windows.Forms.Panel
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents pnlBottomLine As System.Windows.Forms.Panel
	Friend WithEvents btnInsert As System.Windows.Forms.Button
	Friend WithEvents pnlTop As System.Windows.Forms.Panel
	Friend WithEvents pnlTopLine As System.Windows.Forms.Panel
	Friend WithEvents txtTopName As System.Windows.Forms.Label
	Friend WithEvents txtTopDescription As System.Windows.Forms.Label
	Friend WithEvents pnlPath As System.Windows.Forms.Panel
	Friend WithEvents lstMimes As System.Windows.Forms.ListView
	Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
	Friend WithEvents lblImageName As System.Windows.Forms.Label
	Friend WithEvents lblWidthxHeight As System.Windows.Forms.Label
	Friend WithEvents lblSize As System.Windows.Forms.Label
	Friend WithEvents lblImageSize As System.Windows.Forms.Label
	Friend WithEvents lblDimensions As System.Windows.Forms.Label
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
End Namespace
