' A dialog that displays the processor's messages: the caption shows the prefixed heading and the
' text box shows the long text. On load it passes its own buttons to Init, which also ties the
' timer to this form. The checkbox stores the preference that RunForm checks before showing tips.
Option Strict On

Imports com.sap.bi.et.common.BExLogManager

Namespace BExDidYouKnow
Friend Class FrmBExDidYouKnow
    Inherits System.Windows.Forms.Form

    Friend WithEvents mProcessor As BExDidYouKnowProcessor

    Friend Sub New(ByVal iProc As BExDidYouKnowProcessor)
        MyBase.New()
        mProcessor = iProc
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Leaves mProcessor as Nothing, so Load and Close skip all processor calls.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        If Not mProcessor Is Nothing Then
            ' Stops the timer so no further Elapsed events reach the closing form.
            mProcessor.Close()
        End If
        Close()
    End Sub

    Private Sub FrmBExDidYouKnow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not mProcessor Is Nothing Then
            mProcessor.Init(Me, Me.btnPrev, Me.btnNext)
        End If
    End Sub

    Private Sub mProcessor_NewMessage(ByVal Sender As Object, ByVal eArgs As BExDidYouKnowProcessor.BExDidYouKnowEventArgs) Handles mProcessor.NewMessage
        Me.Text = eArgs.fLongTitle
        Me.TextBox1.Text = eArgs.fMessage

    End Sub

    Private Sub chkDontShow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDontShow.CheckedChanged
        BExRegistryServices.RegistrySetBool(BExTrace.APPPrefix, BExDidYouKnowProcessor.cTIPOFDAYHIDE, CBool(Me.chkDontShow.Checked))
    End Sub


End Class
End Namespace
