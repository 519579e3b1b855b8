Partial Class BExMessageListCtrl
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents mListBox As System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mListBox = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'mListBox
        '
        Me.mListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mListBox.Location = New System.Drawing.Point(0, 0)
        Me.mListBox.Name = "mListBox"
        Me.mListBox.Size = New System.Drawing.Size(256, 147)
        Me.mListBox.TabIndex = 0
        '
        'BExMessageListCtrl
        '
        Me.Controls.Add(Me.mListBox)
        Me.Name = "BExMessageListCtrl"
        Me.Size = New System.Drawing.Size(256, 150)
        Me.ResumeLayout(False)
    End Sub

End Class
