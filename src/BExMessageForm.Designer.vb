<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BExMessageForm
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

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlDisplay As System.Windows.Forms.Panel
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnToggleDetails As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkFlag As System.Windows.Forms.CheckBox
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents picMaxMsgType As System.Windows.Forms.PictureBox


    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BExMessageForm))
		Me.pnlTop = New System.Windows.Forms.Panel
		Me.pnlDisplay = New System.Windows.Forms.Panel
		Me.pnlButtons = New System.Windows.Forms.Panel
		Me.btnToggleDetails = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.chkFlag = New System.Windows.Forms.CheckBox
		Me.lblSummary = New System.Windows.Forms.Label
		Me.picMaxMsgType = New System.Windows.Forms.PictureBox
		Me.pnlTop.SuspendLayout()
		Me.pnlButtons.SuspendLayout()
		Me.SuspendLayout()
		'
		'pnlTop
		'
		Me.pnlTop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlTop.Controls.Add(Me.picMaxMsgType)
		Me.pnlTop.Controls.Add(Me.lblSummary)
		Me.pnlTop.Location = New System.Drawing.Point(8, 8)
		Me.pnlTop.Name = "pnlTop"
		Me.pnlTop.Size = New System.Drawing.Size(384, 32)
		Me.pnlTop.TabIndex = 0
		'
		'pnlDisplay
		'
		Me.pnlDisplay.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlDisplay.Location = New System.Drawing.Point(8, 48)
		Me.pnlDisplay.Name = "pnlDisplay"
		Me.pnlDisplay.Size = New System.Drawing.Size(384, 168)
		Me.pnlDisplay.TabIndex = 1
		'
		'pnlButtons
		'
		Me.pnlButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlButtons.Controls.Add(Me.btnOK)
		Me.pnlButtons.Controls.Add(Me.btnToggleDetails)
		Me.pnlButtons.Location = New System.Drawing.Point(8, 243)
		Me.pnlButtons.Name = "pnlButtons"
		Me.pnlButtons.Size = New System.Drawing.Size(376, 24)
		Me.pnlButtons.TabIndex = 3
		'
		'btnToggleDetails
		'
		Me.btnToggleDetails.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnToggleDetails.Location = New System.Drawing.Point(272, 0)
		Me.btnToggleDetails.Name = "btnToggleDetails"
		Me.btnToggleDetails.Size = New System.Drawing.Size(104, 24)
		Me.btnToggleDetails.TabIndex = 0
		Me.btnToggleDetails.Text = "Details >>"
		'
		'btnOK
		'
		Me.btnOK.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnOK.Location = New System.Drawing.Point(176, 0)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(88, 24)
		Me.btnOK.TabIndex = 1
		Me.btnOK.Text = "OK"
		'
		'chkFlag
		'
		Me.chkFlag.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chkFlag.Location = New System.Drawing.Point(8, 224)
		Me.chkFlag.Name = "chkFlag"
		Me.chkFlag.Size = New System.Drawing.Size(384, 16)
		Me.chkFlag.TabIndex = 4
		Me.chkFlag.Text = "Flag"
		'
		'lblSummary
		'
		Me.lblSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblSummary.Location = New System.Drawing.Point(24, 0)
		Me.lblSummary.Name = "lblSummary"
		Me.lblSummary.Size = New System.Drawing.Size(354, 32)
		Me.lblSummary.TabIndex = 0
		Me.lblSummary.Text = "Label1"
		Me.lblSummary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'picMaxMsgType
		'
		Me.picMaxMsgType.Location = New System.Drawing.Point(0, 8)
		Me.picMaxMsgType.Name = "picMaxMsgType"
		Me.picMaxMsgType.Size = New System.Drawing.Size(20, 20)
		Me.picMaxMsgType.TabIndex = 1
		Me.picMaxMsgType.TabStop = False
		'
		'BExMessageForm
		'
		Me.AcceptButton = Me.btnOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(400, 277)
		Me.Controls.Add(Me.chkFlag)
		Me.Controls.Add(Me.pnlButtons)
		Me.Controls.Add(Me.pnlDisplay)
		Me.Controls.Add(Me.pnlTop)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "BExMessageForm"
		Me.Text = "BExMessageForm"
		Me.pnlTop.ResumeLayout(False)
		Me.pnlButtons.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
