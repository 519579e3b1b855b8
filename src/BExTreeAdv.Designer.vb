Partial Class BExTreeAdv
    Inherits Syncfusion.Windows.Forms.Tools.TreeViewAdv

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.oSearch = New System.Windows.Forms.TextBox
        Me.oLabel = New System.Windows.Forms.Label
        Me.oOk = New System.Windows.Forms.Button
        Me.oCancel = New System.Windows.Forms.Button
        Me.oForm.SuspendLayout()

        Me.oSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oSearch.Location = New System.Drawing.Point(8, 24)
        Me.oSearch.Name = "oSearch"
        Me.oSearch.Size = New System.Drawing.Size(272, 20)
        Me.oSearch.TabIndex = 0
        Me.oSearch.Text = ""

        Me.oLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oLabel.Location = New System.Drawing.Point(8, 0)
        Me.oLabel.Name = "oLabel"
        Me.oLabel.Size = New System.Drawing.Size(272, 23)
        Me.oLabel.TabIndex = 1
        Me.oLabel.Text = "Find node"
        Me.oLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft

        Me.oOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oOk.Location = New System.Drawing.Point(128, 56)
        Me.oOk.Name = "oOk"
        Me.oOk.TabIndex = 2
        Me.oOk.Text = "OK"
        Me.oOk.FlatStyle = System.Windows.Forms.FlatStyle.System

        Me.oCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.oCancel.Location = New System.Drawing.Point(208, 56)
        Me.oCancel.Name = "oCancel"
        Me.oCancel.TabIndex = 3
        Me.oCancel.Text = "Cancel"
        Me.oCancel.FlatStyle = System.Windows.Forms.FlatStyle.System

        Me.oForm.AcceptButton = Me.oOk
        Me.oForm.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.oForm.CancelButton = Me.oCancel
        Me.oForm.ClientSize = New System.Drawing.Size(288, 91)
        Me.oForm.Controls.Add(oCancel)
        Me.oForm.Controls.Add(oOk)
        Me.oForm.Controls.Add(oLabel)
        Me.oForm.Controls.Add(oSearch)
        Me.oForm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.oForm.MaximizeBox = False
        Me.oForm.MinimizeBox = False
        Me.oForm.Name = "oForm"
        Me.oForm.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.oForm.Text = "Search"

        Me.oForm.ResumeLayout(False)

    End Sub

    Private WithEvents oForm As System.Windows.Forms.Form
    Private WithEvents oSearch As System.Windows.Forms.TextBox
    Private WithEvents oLabel As System.Windows.Forms.Label
    Private WithEvents oOk As System.Windows.Forms.Button
    Private WithEvents oCancel As System.Windows.Forms.Button

End Class
