Namespace trans
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BExTransportDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pctTop As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTopLine As System.Windows.Forms.Panel
    Friend WithEvents txtTopName As System.Windows.Forms.Label
    Friend WithEvents txtTopDescription As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlBottomLine As System.Windows.Forms.Panel
    Friend WithEvents pnlList As System.Windows.Forms.Panel
    Friend WithEvents pnlTopFrame As System.Windows.Forms.Panel
    Friend WithEvents lblPackage As System.Windows.Forms.Label
    Friend WithEvents lblRequest As System.Windows.Forms.Label
    Friend WithEvents pnlOneContent As System.Windows.Forms.Panel
    Friend WithEvents lblOnePackage As System.Windows.Forms.Label
    Friend WithEvents lblOneRequest As System.Windows.Forms.Label
    Friend WithEvents txtOnePackage As System.Windows.Forms.TextBox
    Friend WithEvents txtOneRequest As System.Windows.Forms.TextBox
    Friend WithEvents btnOnePackageF4 As System.Windows.Forms.Button
    Friend WithEvents btnOneRequestF4 As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BExTransportDialog))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pctTop = New System.Windows.Forms.PictureBox
        Me.pnlTopLine = New System.Windows.Forms.Panel
        Me.txtTopName = New System.Windows.Forms.Label
        Me.txtTopDescription = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlBottomLine = New System.Windows.Forms.Panel
        Me.btnOK = New System.Windows.Forms.Button
        Me.pnlOneContent = New System.Windows.Forms.Panel
        Me.btnOnePackageF4 = New System.Windows.Forms.Button
        Me.txtOnePackage = New System.Windows.Forms.TextBox
        Me.lblOnePackage = New System.Windows.Forms.Label
        Me.lblOneRequest = New System.Windows.Forms.Label
        Me.txtOneRequest = New System.Windows.Forms.TextBox
        Me.btnOneRequestF4 = New System.Windows.Forms.Button
        Me.pnlList = New System.Windows.Forms.Panel
        Me.pnlTopFrame = New System.Windows.Forms.Panel
        Me.lblPackage = New System.Windows.Forms.Label
        Me.lblRequest = New System.Windows.Forms.Label
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlOneContent.SuspendLayout()
        Me.pnlList.SuspendLayout()
        Me.pnlTopFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTop.Controls.Add(Me.pctTop)
        Me.pnlTop.Controls.Add(Me.pnlTopLine)
        Me.pnlTop.Controls.Add(Me.txtTopName)
        Me.pnlTop.Controls.Add(Me.txtTopDescription)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(368, 70)
        Me.pnlTop.TabIndex = 14
        '
        'pctTop
        '
        Me.pctTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pctTop.Location = New System.Drawing.Point(325, 14)
        Me.pctTop.Name = "pctTop"
        Me.pctTop.Size = New System.Drawing.Size(32, 32)
        Me.pctTop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctTop.TabIndex = 10021
        Me.pctTop.TabStop = False
        '
        'pnlTopLine
        '
        Me.pnlTopLine.BackColor = System.Drawing.Color.Black
        Me.pnlTopLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTopLine.Location = New System.Drawing.Point(0, 69)
        Me.pnlTopLine.Name = "pnlTopLine"
        Me.pnlTopLine.Size = New System.Drawing.Size(368, 1)
        Me.pnlTopLine.TabIndex = 0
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
        Me.txtTopName.Size = New System.Drawing.Size(291, 20)
        Me.txtTopName.TabIndex = 10010
        Me.txtTopName.TabStop = True
        Me.txtTopName.Text = "BEx Transport"
        Me.txtTopName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.txtTopDescription.Size = New System.Drawing.Size(272, 47)
        Me.txtTopDescription.TabIndex = 10020
        Me.txtTopDescription.TabStop = True
        Me.txtTopDescription.Text = "Specify the package and request for your objects"
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.pnlBottomLine)
        Me.pnlBottom.Controls.Add(Me.btnOK)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 171)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(368, 40)
        Me.pnlBottom.TabIndex = 15
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(266, 8)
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
        Me.pnlBottomLine.Size = New System.Drawing.Size(368, 1)
        Me.pnlBottomLine.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(161, 8)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 22)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'pnlOneContent
        '
        Me.pnlOneContent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOneContent.BackColor = System.Drawing.SystemColors.Window
        Me.pnlOneContent.Controls.Add(Me.btnOnePackageF4)
        Me.pnlOneContent.Controls.Add(Me.txtOnePackage)
        Me.pnlOneContent.Controls.Add(Me.lblOnePackage)
        Me.pnlOneContent.Controls.Add(Me.lblOneRequest)
        Me.pnlOneContent.Controls.Add(Me.txtOneRequest)
        Me.pnlOneContent.Controls.Add(Me.btnOneRequestF4)
        Me.pnlOneContent.Location = New System.Drawing.Point(8, 80)
        Me.pnlOneContent.Name = "pnlOneContent"
        Me.pnlOneContent.Size = New System.Drawing.Size(352, 80)
        Me.pnlOneContent.TabIndex = 16
        '
        'btnOnePackageF4
        '
        Me.btnOnePackageF4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOnePackageF4.Location = New System.Drawing.Point(320, 16)
        Me.btnOnePackageF4.Name = "btnOnePackageF4"
        Me.btnOnePackageF4.Size = New System.Drawing.Size(20, 20)
        Me.btnOnePackageF4.TabIndex = 2
        Me.btnOnePackageF4.Text = "..."
        '
        'txtOnePackage
        '
        Me.txtOnePackage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOnePackage.Location = New System.Drawing.Point(120, 16)
        Me.txtOnePackage.Name = "txtOnePackage"
        Me.txtOnePackage.Size = New System.Drawing.Size(192, 20)
        Me.txtOnePackage.TabIndex = 1
        Me.txtOnePackage.Text = ""
        '
        'lblOnePackage
        '
        Me.lblOnePackage.Location = New System.Drawing.Point(16, 16)
        Me.lblOnePackage.Name = "lblOnePackage"
        Me.lblOnePackage.TabIndex = 0
        Me.lblOnePackage.Text = "Package"
        Me.lblOnePackage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOneRequest
        '
        Me.lblOneRequest.Location = New System.Drawing.Point(16, 48)
        Me.lblOneRequest.Name = "lblOneRequest"
        Me.lblOneRequest.TabIndex = 0
        Me.lblOneRequest.Text = "Request"
        Me.lblOneRequest.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOneRequest
        '
        Me.txtOneRequest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOneRequest.Location = New System.Drawing.Point(120, 48)
        Me.txtOneRequest.Name = "txtOneRequest"
        Me.txtOneRequest.Size = New System.Drawing.Size(192, 20)
        Me.txtOneRequest.TabIndex = 1
        Me.txtOneRequest.Text = ""
        '
        'btnOneRequestF4
        '
        Me.btnOneRequestF4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOneRequestF4.Location = New System.Drawing.Point(320, 48)
        Me.btnOneRequestF4.Name = "btnOneRequestF4"
        Me.btnOneRequestF4.Size = New System.Drawing.Size(20, 20)
        Me.btnOneRequestF4.TabIndex = 2
        Me.btnOneRequestF4.Text = "..."
        '
        'pnlList
        '
        Me.pnlList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlList.AutoScroll = True
        Me.pnlList.Controls.Add(Me.pnlTopFrame)
        Me.pnlList.Location = New System.Drawing.Point(8, 80)
        Me.pnlList.Name = "pnlList"
        Me.pnlList.Size = New System.Drawing.Size(352, 80)
        Me.pnlList.TabIndex = 17
        '
        'pnlTopFrame
        '
        Me.pnlTopFrame.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTopFrame.Controls.Add(Me.lblPackage)
        Me.pnlTopFrame.Controls.Add(Me.lblRequest)
        Me.pnlTopFrame.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopFrame.Location = New System.Drawing.Point(0, 0)
        Me.pnlTopFrame.Name = "pnlTopFrame"
        Me.pnlTopFrame.Size = New System.Drawing.Size(352, 24)
        Me.pnlTopFrame.TabIndex = 0
        '
        'lblPackage
        '
        Me.lblPackage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPackage.Location = New System.Drawing.Point(22, 2)
        Me.lblPackage.Name = "lblPackage"
        Me.lblPackage.Size = New System.Drawing.Size(100, 20)
        Me.lblPackage.TabIndex = 0
        Me.lblPackage.Text = "Package"
        Me.lblPackage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRequest
        '
        Me.lblRequest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequest.Location = New System.Drawing.Point(180, 2)
        Me.lblRequest.Name = "lblRequest"
        Me.lblRequest.Size = New System.Drawing.Size(100, 20)
        Me.lblRequest.TabIndex = 0
        Me.lblRequest.Text = "Request"
        Me.lblRequest.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BExTransportDialog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(368, 211)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlList)
        Me.Controls.Add(Me.pnlOneContent)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BExTransportDialog"
        Me.Text = "BEx Transport"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlOneContent.ResumeLayout(False)
        Me.pnlList.ResumeLayout(False)
        Me.pnlTopFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
