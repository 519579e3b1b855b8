<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BExMessageDetailsCtrl
    Inherits System.Windows.Forms.UserControl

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

    Friend WithEvents mRTFBox As System.Windows.Forms.RichTextBox
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.mRTFBox = New System.Windows.Forms.RichTextBox
		Me.SuspendLayout()
		'
		'mRTFBox
		'
		Me.mRTFBox.Dock = System.Windows.Forms.DockStyle.Fill
		Me.mRTFBox.Location = New System.Drawing.Point(0, 0)
		Me.mRTFBox.Name = "mRTFBox"
		Me.mRTFBox.Size = New System.Drawing.Size(248, 192)
		Me.mRTFBox.TabIndex = 0
		Me.mRTFBox.Text = "RichTextBox1"
		'
		'BExMessageDetailsCtrl
		'
		Me.Controls.Add(Me.mRTFBox)
		Me.Name = "BExMessageDetailsCtrl"
		Me.Size = New System.Drawing.Size(248, 192)
		Me.ResumeLayout(False)

	End Sub

End Class
