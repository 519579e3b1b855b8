Namespace trans

    Partial Class BExTransportEntry

        'UserControl overrides dispose to clean up the component list.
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

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        Friend WithEvents pnlBack As System.Windows.Forms.Panel
        Friend WithEvents btnPackageF4 As System.Windows.Forms.Button
        Friend WithEvents txtPackage As System.Windows.Forms.TextBox
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.pnlBack = New System.Windows.Forms.Panel
            Me.btnPackageF4 = New System.Windows.Forms.Button
            Me.txtPackage = New System.Windows.Forms.TextBox
            Me.txtRequest = New System.Windows.Forms.TextBox
            Me.btnRequestF4 = New System.Windows.Forms.Button
            Me.pnlBack.SuspendLayout()
            Me.SuspendLayout()
            '
            'pnlBack
            '
            Me.pnlBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.pnlBack.Controls.Add(Me.btnPackageF4)
            Me.pnlBack.Controls.Add(Me.txtPackage)
            Me.pnlBack.Controls.Add(Me.txtRequest)
            Me.pnlBack.Controls.Add(Me.btnRequestF4)
            Me.pnlBack.Location = New System.Drawing.Point(2, 2)
            Me.pnlBack.Name = "pnlBack"
            Me.pnlBack.Size = New System.Drawing.Size(330, 30)
            Me.pnlBack.TabIndex = 0
            '
            'btnPackageF4
            '
            Me.btnPackageF4.BackColor = System.Drawing.SystemColors.Window
            Me.btnPackageF4.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnPackageF4.Location = New System.Drawing.Point(133, 4)
            Me.btnPackageF4.Name = "btnPackageF4"
            Me.btnPackageF4.Size = New System.Drawing.Size(20, 20)
            Me.btnPackageF4.TabIndex = 5
            Me.btnPackageF4.Text = "..."
            '
            'txtPackage
            '
            Me.txtPackage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.txtPackage.Location = New System.Drawing.Point(8, 4)
            Me.txtPackage.Name = "txtPackage"
            Me.txtPackage.Size = New System.Drawing.Size(120, 20)
            Me.txtPackage.TabIndex = 4
            Me.txtPackage.Text = ""
            '
            'txtRequest
            '
            Me.txtRequest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.txtRequest.Location = New System.Drawing.Point(178, 4)
            Me.txtRequest.Name = "txtRequest"
            Me.txtRequest.Size = New System.Drawing.Size(120, 20)
            Me.txtRequest.TabIndex = 4
            Me.txtRequest.Text = ""
            '
            'btnRequestF4
            '
            Me.btnRequestF4.BackColor = System.Drawing.SystemColors.Window
            Me.btnRequestF4.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnRequestF4.Location = New System.Drawing.Point(304, 4)
            Me.btnRequestF4.Name = "btnRequestF4"
            Me.btnRequestF4.Size = New System.Drawing.Size(20, 20)
            Me.btnRequestF4.TabIndex = 5
            Me.btnRequestF4.Text = "..."
            '
            'BExTransportEntry
            '
            Me.BackColor = System.Drawing.SystemColors.Window
            Me.Controls.Add(Me.pnlBack)
            Me.Name = "BExTransportEntry"
            Me.Size = New System.Drawing.Size(332, 32)
            Me.pnlBack.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents txtRequest As System.Windows.Forms.TextBox
        Friend WithEvents btnRequestF4 As System.Windows.Forms.Button

    End Class

End Namespace
