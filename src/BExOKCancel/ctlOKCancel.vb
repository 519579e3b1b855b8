' Supplies a reusable OK/Cancel/Help button strip. OK and Cancel close whichever form hosts the
' control and set that form's DialogResult, so a ShowDialog caller receives OK or Cancel. Help
' raises the control's HelpRequested event at the cursor's screen position.
Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace BExOKCancel
Public Class ctlOKCancel
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub ctlOKCancel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        btnOK.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CloseForm(DialogResult.Cancel)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        CloseForm(DialogResult.OK)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        OnHelpRequested(New HelpEventArgs(MousePosition))
    End Sub

    ''' <summary>
    ''' Closes the form holding the control with iResult.
    ''' </summary>
    Private Sub CloseForm(ByVal iResult As DialogResult)
        Dim lForm As Form = FindForm()
        ' Without a hosting form, for example before the control is added to one, the click does
        ' nothing.
        If lForm Is Nothing Then Exit Sub
        lForm.DialogResult = iResult
        lForm.Close()
    End Sub

End Class
End Namespace
