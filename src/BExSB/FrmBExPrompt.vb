' Shows modal prompts through one shared form instance, so every call reuses the same window. Each
' public entry point writes the title and message, calls SetButtons to rebuild the button row for
' a MsgBoxStyle, and then calls ShowDialog. ShowDialog's result is the DialogResult set by the
' clicked button's handler. Anything a call does not reset carries over into the next prompt, such
' as the start position and icon set by PromptMessage.
#Region "Imports"

Imports System.Windows.Forms
Imports System.Drawing
Imports com.sap.bi.et.Communication
Imports System.ComponentModel
Imports Microsoft.VisualBasic

#End Region

Namespace BExSB
Public Class FrmBExPrompt
    Inherits System.Windows.Forms.Form

#Region "Data"

    ''' <summary>
    ''' Created once when the type initializes. mCaption captures the designer-set title before any
    ''' call overwrites Text, so PromptMessage can fall back to it.
    ''' </summary>
    Private Shared mForm As FrmBExPrompt = New FrmBExPrompt()
    Private Shared mCaption As String = mForm.Text

    Private mHLPID As String

    ''' <summary>
    ''' Masks the low four bits of MsgBoxStyle, which select the button set; e.g. YesNo Or
    ''' DefaultButton2 is 4 Or 256 = 260, and 260 And 15 = 4 gives YesNo.
    ''' </summary>
    Const cStyleButtons = 15

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' ShowDialog in the shared methods returns the value set here, and the other three button
    ''' handlers follow the same pattern.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        DialogResult = DialogResult.No
        Close()
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        DialogResult = DialogResult.Yes
        Close()
    End Sub

    Private Sub txtMessage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMessage.TextChanged
    End Sub

    Private Sub txtMessage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMessage.MouseDown
    End Sub

    ''' <summary>
    ''' Load may fire before every showing (on Mono it does), so it localizes the button captions
    ''' only and leaves the title that the call has set.
    ''' </summary>
    Private Sub FrmBExPrompt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        btnCancel.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "002", "Cancel")
        btnOK.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "001", "OK")
        btnYes.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "M01", "Yes")
        btnNo.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "M02", "No")
        btnHelp.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "M04", "Help")
    End Sub

#End Region

#Region "Public methods"

    Public Shared Function BexPrompt(ByVal iBEXPrompt As BExSBPromptInfo) As DialogResult

        mForm.Text = iBEXPrompt.fTitle

        'adds message to text box
        mForm.txtMessage.Text = iBEXPrompt.fMsg

        mForm.SetButtons(iBEXPrompt.fStyle)
        Return mForm.ShowDialog()
    End Function

    Public Shared Function PromptBox(ByVal iPrompt As String, Optional ByVal iStyle As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal iTitle As String = Nothing) As DialogResult

        mForm.txtMessage.Text = iPrompt
        mForm.Text = iTitle

        'hi-jack buttons according to passed style
        mForm.SetButtons(iStyle)

        Return mForm.ShowDialog()

    End Function

    ''' <summary>
    ''' The title is a localized text with mCaption as the fallback, and the buttons are always OK
    ''' only, whatever the message.
    ''' </summary>
    Public Shared Function PromptMessage(ByVal iMsg As BExSBMsg, Optional ByVal iParent As Windows.Forms.Control = Nothing) As DialogResult
        Dim lParent As IWin32Window

        mForm.txtMessage.Text = iMsg.MsgDisplayText
        mForm.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "M03", mCaption)

        'hi-jack buttons according to passed style
        mForm.SetButtons(MsgBoxStyle.OkOnly)

        'add picture
        mForm.pctIcon.Image = BExIcons.ImageList.Images(iMsg.MsgIconIndex)
        ' The icon is hidden first, and only the states listed below make it visible again, so
        ' eCode shows the message without an icon.
        mForm.pctIcon.Visible = False

        Select Case iMsg.fState
            ' eDark messages return OK without showing anything, although the shared form's text,
            ' title and buttons have already been changed.
            Case BExSBMsg.EnumBEXSBState.eDark
                'do nothing
                Return DialogResult.OK

            Case BExSBMsg.EnumBEXSBState.eCode
                'do nothing

            Case BExSBMsg.EnumBEXSBState.eErronous, BExSBMsg.EnumBEXSBState.eCritical
                mForm.pctIcon.Visible = True

            Case BExSBMsg.EnumBEXSBState.eWarning, BExSBMsg.EnumBEXSBState.eCancel
                mForm.pctIcon.Visible = True

            Case BExSBMsg.EnumBEXSBState.eInformation
                mForm.pctIcon.Visible = True

            Case BExSBMsg.EnumBEXSBState.eSuccess
                mForm.pctIcon.Visible = True
        End Select


        ' With a parent, the dialog is owned by it and centered over it; otherwise it is centered
        ' on the screen.
        If iParent IsNot Nothing Then
            mForm.StartPosition = FormStartPosition.CenterParent
            lParent = iParent

            Return mForm.ShowDialog(lParent)
        Else
            'else center it
            mForm.StartPosition = FormStartPosition.CenterScreen
            Return mForm.ShowDialog()
        End If


    End Function

#End Region

#Region "Private methods"

    ''' <summary>
    ''' Gives the top-left corner for the button in slot iIndex, counted from the right edge with
    ''' slots 100 pixels apart; e.g. with a panel 400 wide, slot 1 is at x 290 and slot 3 at x 90.
    ''' </summary>
    Private Function GetPoint(ByVal iIndex As Integer) As Point

        GetPoint = New Point(pnlButtons.Width - 10 - iIndex * 100, 10)

    End Function

    Private Sub SetButtons(ByVal iStyle As MsgBoxStyle)

        SuspendLayout()
        ' The shared form keeps the last call's answer; closing the window must answer Cancel.
        DialogResult = DialogResult.None

        'set buttons
        pnlButtons.Controls.Remove(btnOne)
        pnlButtons.Controls.Remove(btnTwo)
        pnlButtons.Controls.Remove(btnThree)

        ' These fields are cleared so that a button chosen for the previous style does not survive
        ' into this one.
        btnOne = Nothing
        btnTwo = Nothing
        btnThree = Nothing

        btnHelp.Visible = (mHLPID <> String.Empty)


        btnYes.Visible = False
        pnlButtons.Controls.Remove(btnYes)

        btnNo.Visible = False
        pnlButtons.Controls.Remove(btnNo)

        btnCancel.Visible = False
        pnlButtons.Controls.Remove(btnCancel)

        btnOK.Visible = False
        pnlButtons.Controls.Remove(btnOK)


        ' OkOnly, OkCancel, YesNo and YesNoCancel have buttons of their own; the other styles
        ' (RetryCancel, AbortRetryIgnore) show OK and Cancel.
        If (iStyle And cStyleButtons) = MsgBoxStyle.OkOnly Then btnOne = btnOK
        If (iStyle And cStyleButtons) = MsgBoxStyle.OkCancel Then btnOne = btnOK : btnTwo = btnCancel
        If (iStyle And cStyleButtons) = MsgBoxStyle.YesNo Then btnOne = btnYes : btnTwo = btnNo
        If (iStyle And cStyleButtons) = MsgBoxStyle.YesNoCancel Then btnOne = btnYes : btnTwo = btnNo : btnThree = btnCancel
        If btnOne Is Nothing Then btnOne = btnOK : btnTwo = btnCancel

        AcceptButton = btnOne
        CancelButton = btnCancel

        ' The first button always takes the leftmost slot. With three buttons, btnThree sits at
        ' slot 1, btnTwo at 2 and btnOne at 3; with two, btnTwo sits at 1 and btnOne at 2.
        If Not btnTwo Is Nothing Then
            If Not btnThree Is Nothing Then
                btnThree.Location = GetPoint(1) : btnThree.Visible = True
                pnlButtons.Controls.Add(btnThree)
                btnTwo.Location = GetPoint(2) : btnTwo.Visible = True
                pnlButtons.Controls.Add(btnTwo)
                btnOne.Location = GetPoint(3) : btnOne.Visible = True
                pnlButtons.Controls.Add(btnOne)
            Else
                btnTwo.Location = GetPoint(1) : btnTwo.Visible = True
                pnlButtons.Controls.Add(btnTwo)
                btnOne.Location = GetPoint(2) : btnOne.Visible = True
                pnlButtons.Controls.Add(btnOne)
            End If
        Else
            btnOne.Location = GetPoint(1) : btnOne.Visible = True
            pnlButtons.Controls.Add(btnOne)
            ' With a single button, Escape also triggers it, because no separate Cancel button is
            ' shown.
            CancelButton = btnOne
        End If

        ' DefaultButton2 is 256 and DefaultButton3 is 512. With neither bit set, btnOne is the
        ' default; with both set, no case matches and btnOne stays the default. If the requested
        ' button was not created, for example DefaultButton2 with OkOnly, AcceptButton becomes
        ' Nothing and focus is left alone.
        Select Case iStyle And (MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.DefaultButton3)
            Case MsgBoxStyle.OkOnly
                AcceptButton = btnOne
            Case MsgBoxStyle.DefaultButton2
                AcceptButton = btnTwo
            Case MsgBoxStyle.DefaultButton3
                AcceptButton = btnThree
        End Select
        If AcceptButton IsNot Nothing Then ActiveControl = CType(AcceptButton, Control)

        ' ResumeLayout pairs with SuspendLayout above, so the removals and additions are laid out
        ' once, and Refresh repaints the reused form before it is shown.
        ResumeLayout()
        Refresh()

    End Sub

#End Region
End Class
End Namespace
