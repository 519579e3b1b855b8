Namespace BExMsg
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BExAssertMessagePopup
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BExAssertMessagePopup))
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.ttpMessagePopup = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.hlpError = New System.Windows.Forms.HelpProvider()
        Me.lblSummaryMessage = New System.Windows.Forms.Label()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlMessageInformation = New System.Windows.Forms.Panel()
        Me.lnkAtt1 = New System.Windows.Forms.LinkLabel()
        Me.lblInformation = New System.Windows.Forms.Label()
        Me.lblHelpImprove = New System.Windows.Forms.Label()
        Me.lnkAtt2 = New System.Windows.Forms.LinkLabel()
        Me.lblID = New System.Windows.Forms.Label()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lblProblemDescription = New System.Windows.Forms.Label()
        Me.lblToolInfo = New System.Windows.Forms.Label()
        Me.lblAdditionalInformation = New System.Windows.Forms.Label()
        Me.lblAttachTrace = New System.Windows.Forms.Label()
        Me.lblDetailedErrorMessage = New System.Windows.Forms.Label()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlMessageInformation.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOk.Location = New System.Drawing.Point(340, 10)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(140, 22)
        Me.cmdOk.TabIndex = 9
        Me.cmdOk.Text = "Close"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblSummaryMessage
        '
        Me.lblSummaryMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSummaryMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummaryMessage.Location = New System.Drawing.Point(60, 10)
        Me.lblSummaryMessage.Name = "lblSummaryMessage"
        Me.lblSummaryMessage.Size = New System.Drawing.Size(427, 45)
        Me.lblSummaryMessage.TabIndex = 14
        Me.lblSummaryMessage.Text = "BEx Web Application Designer has encountered a problem and cannot proceed with th" & _
            "e curent action. We are sorry for the inconvenience."
        '
        'pnlTop
        '
        Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Window
        Me.pnlTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTop.Controls.Add(Me.PictureBox1)
        Me.pnlTop.Controls.Add(Me.lblSummaryMessage)
        Me.pnlTop.Location = New System.Drawing.Point(-1, -1)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(498, 61)
        Me.pnlTop.TabIndex = 16
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(15, 10)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBottom.Controls.Add(Me.cmdOk)
        Me.pnlBottom.Location = New System.Drawing.Point(-1, 280)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(502, 40)
        Me.pnlBottom.TabIndex = 17
        '
        'pnlMessageInformation
        '
        Me.pnlMessageInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlMessageInformation.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMessageInformation.Controls.Add(Me.lnkAtt1)
        Me.pnlMessageInformation.Controls.Add(Me.lblInformation)
        Me.pnlMessageInformation.Controls.Add(Me.lblHelpImprove)
        Me.pnlMessageInformation.Controls.Add(Me.lnkAtt2)
        Me.pnlMessageInformation.Controls.Add(Me.lblID)
        Me.pnlMessageInformation.Controls.Add(Me.lblMessage)
        Me.pnlMessageInformation.Controls.Add(Me.lblProblemDescription)
        Me.pnlMessageInformation.Controls.Add(Me.lblToolInfo)
        Me.pnlMessageInformation.Controls.Add(Me.lblAdditionalInformation)
        Me.pnlMessageInformation.Controls.Add(Me.lblAttachTrace)
        Me.pnlMessageInformation.Controls.Add(Me.lblDetailedErrorMessage)
        Me.pnlMessageInformation.Location = New System.Drawing.Point(0, 60)
        Me.pnlMessageInformation.Name = "pnlMessageInformation"
        Me.pnlMessageInformation.Size = New System.Drawing.Size(497, 220)
        Me.pnlMessageInformation.TabIndex = 18
        '
        'lnkAtt1
        '
        Me.lnkAtt1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkAtt1.Location = New System.Drawing.Point(25, 105)
        Me.lnkAtt1.Name = "lnkAtt1"
        Me.lnkAtt1.Size = New System.Drawing.Size(462, 15)
        Me.lnkAtt1.TabIndex = 18
        Me.lnkAtt1.TabStop = True
        Me.lnkAtt1.Text = "Open..."
        Me.lnkAtt1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblInformation
        '
        Me.lblInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation.Location = New System.Drawing.Point(15, 10)
        Me.lblInformation.Name = "lblInformation"
        Me.lblInformation.Size = New System.Drawing.Size(472, 40)
        Me.lblInformation.TabIndex = 14
        Me.lblInformation.Text = "If you have processed some functions, the results might be lost. The applicatio" & _
            "n will not close, but processing is not secure. Try to backup your work and rest" & _
            "art the application."
        '
        'lblHelpImprove
        '
        Me.lblHelpImprove.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHelpImprove.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpImprove.Location = New System.Drawing.Point(15, 55)
        Me.lblHelpImprove.Name = "lblHelpImprove"
        Me.lblHelpImprove.Size = New System.Drawing.Size(475, 15)
        Me.lblHelpImprove.TabIndex = 14
        Me.lblHelpImprove.Text = "Please inform SAP about this problem."
        Me.lblHelpImprove.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lnkAtt2
        '
        Me.lnkAtt2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkAtt2.Location = New System.Drawing.Point(25, 120)
        Me.lnkAtt2.Name = "lnkAtt2"
        Me.lnkAtt2.Size = New System.Drawing.Size(462, 15)
        Me.lnkAtt2.TabIndex = 18
        Me.lnkAtt2.TabStop = True
        Me.lnkAtt2.Text = "Open folder..."
        Me.lnkAtt2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblID
        '
        Me.lblID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblID.Location = New System.Drawing.Point(25, 170)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(465, 15)
        Me.lblID.TabIndex = 14
        Me.lblID.Text = "Internal Error ID: WAD00785"
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(25, 185)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(465, 15)
        Me.lblMessage.TabIndex = 14
        Me.lblMessage.Text = "Error Message: NullPointerException"
        '
        'lblProblemDescription
        '
        Me.lblProblemDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProblemDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProblemDescription.Location = New System.Drawing.Point(15, 75)
        Me.lblProblemDescription.Name = "lblProblemDescription"
        Me.lblProblemDescription.Size = New System.Drawing.Size(472, 15)
        Me.lblProblemDescription.TabIndex = 14
        Me.lblProblemDescription.Text = "Please describe detailed how to reproduce this problem."
        Me.lblProblemDescription.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblToolInfo
        '
        Me.lblToolInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblToolInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToolInfo.Location = New System.Drawing.Point(25, 155)
        Me.lblToolInfo.Name = "lblToolInfo"
        Me.lblToolInfo.Size = New System.Drawing.Size(462, 15)
        Me.lblToolInfo.TabIndex = 14
        Me.lblToolInfo.Text = "<tool info>"
        Me.lblToolInfo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblAdditionalInformation
        '
        Me.lblAdditionalInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAdditionalInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdditionalInformation.Location = New System.Drawing.Point(15, 140)
        Me.lblAdditionalInformation.Name = "lblAdditionalInformation"
        Me.lblAdditionalInformation.Size = New System.Drawing.Size(472, 15)
        Me.lblAdditionalInformation.TabIndex = 14
        Me.lblAdditionalInformation.Text = "Additional Information"
        Me.lblAdditionalInformation.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblAttachTrace
        '
        Me.lblAttachTrace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAttachTrace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAttachTrace.Location = New System.Drawing.Point(15, 90)
        Me.lblAttachTrace.Name = "lblAttachTrace"
        Me.lblAttachTrace.Size = New System.Drawing.Size(472, 15)
        Me.lblAttachTrace.TabIndex = 14
        Me.lblAttachTrace.Text = "Attach following traces to your description, too."
        Me.lblAttachTrace.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblDetailedErrorMessage
        '
        Me.lblDetailedErrorMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDetailedErrorMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetailedErrorMessage.Location = New System.Drawing.Point(55, 200)
        Me.lblDetailedErrorMessage.Name = "lblDetailedErrorMessage"
        Me.lblDetailedErrorMessage.Size = New System.Drawing.Size(435, 15)
        Me.lblDetailedErrorMessage.TabIndex = 14
        Me.lblDetailedErrorMessage.Text = "Object not set to instance"
        '
        'BExAssertMessagePopup
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.cmdOk
        Me.ClientSize = New System.Drawing.Size(494, 318)
        Me.Controls.Add(Me.pnlMessageInformation)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BExAssertMessagePopup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Application Error"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlMessageInformation.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ttpMessagePopup As System.Windows.Forms.ToolTip
    Friend WithEvents hlpError As System.Windows.Forms.HelpProvider
    Friend WithEvents lblSummaryMessage As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlMessageInformation As System.Windows.Forms.Panel
    Friend WithEvents lblHelpImprove As System.Windows.Forms.Label
    Friend WithEvents lnkAtt1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAtt2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInformation As System.Windows.Forms.Label
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblToolInfo As System.Windows.Forms.Label
    Friend WithEvents lblAdditionalInformation As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblProblemDescription As System.Windows.Forms.Label
    Friend WithEvents lblAttachTrace As System.Windows.Forms.Label
    Friend WithEvents lblDetailedErrorMessage As System.Windows.Forms.Label

End Class
End Namespace
