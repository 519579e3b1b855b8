Option Strict On

Namespace BExDidYouKnow
    ''' <summary>
    ''' The did-you-know view inside a host's form: a title, the message, and Prev/Next buttons.
    ''' BExDidYouKnowProcessor.RunControl hands it its processor.
    ''' </summary>
    Public Class BExDidYouKnowControl
        Inherits UserControl

        ''' <summary>
        ''' Assigning this field hooks mProcessor_NewMessage to the processor's NewMessage event;
        ''' until then the view shows no message and Dispose has nothing to close.
        ''' </summary>
        Friend WithEvents mProcessor As BExDidYouKnowProcessor
        Friend WithEvents btnPrev As New Button
        Friend WithEvents btnNext As New Button
        Friend lblTitle As New Label
        Friend txtMessage As New TextBox
        Private pnlButtons As New Panel

        Public Sub New()
            MyBase.New()
            lblTitle.Dock = DockStyle.Top
            lblTitle.Height = 20
            ' The bold font is built from the control's font as it is at construction, so a later
            ' change of Font does not reach the title.
            lblTitle.Font = New Font(Font, FontStyle.Bold)
            txtMessage.Dock = DockStyle.Fill
            txtMessage.Multiline = True
            txtMessage.ReadOnly = True
            txtMessage.ScrollBars = ScrollBars.Vertical
            btnPrev.Text = "<"
            btnNext.Text = ">"
            btnPrev.Width = 40
            btnNext.Width = 40
            btnNext.Dock = DockStyle.Right
            btnPrev.Dock = DockStyle.Right
            pnlButtons.Dock = DockStyle.Bottom
            pnlButtons.Height = 26
            ' Of the two right-docked buttons, btnNext is laid out first and sits at the far
            ' right, with "<" to its left.
            pnlButtons.Controls.Add(btnPrev)
            pnlButtons.Controls.Add(btnNext)
            ' Docked controls are laid out from the last added to the first, so the title takes
            ' the top and the button panel the bottom before the message fills what is left.
            Controls.Add(txtMessage)
            Controls.Add(pnlButtons)
            Controls.Add(lblTitle)
            Size = New Size(300, 150)
        End Sub

        Private Sub mProcessor_NewMessage(ByVal Sender As Object, ByVal eArgs As BExDidYouKnowProcessor.BExDidYouKnowEventArgs) Handles mProcessor.NewMessage
            lblTitle.Text = eArgs.fLongTitle
            txtMessage.Text = eArgs.fMessage
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso mProcessor IsNot Nothing Then mProcessor.Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
