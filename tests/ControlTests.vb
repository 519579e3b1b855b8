Imports com.sap.bi.et.Common
Imports com.sap.bi.et.Common.BExSB
Imports com.sap.bi.et.Common.BExControls
Imports com.sap.bi.et.Communication
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Tools.XPMenus

Public Class ControlTests

    ' Messages reach every status bar; the system panel follows the connection; a click opens system information.
    <Fact>
    Public Sub StatusBarShowsMessagesAndTheSystem()
        LogOnTo()
        ' Logs on first, so that the system panel has a system to show. It is expected to read Q7B
        ' here and to read Disconnected once CommunicationFactory.LogOff runs at the end.
        Dim lBar As New BExStatusBar(False)
        ' The extra text box gives the form a second focusable control. The later Focused check
        ' therefore shows that SetFocusOnSB moved the focus, not that the panel held it by
        ' default.
        Dim lForm As Form = Host(New TextBox, lBar)
        Try
            ' The panel shows the message on one line, with the line break turned into "; ". For
            ' example, "Saved" & vbCrLf & "3 rows" becomes "Saved; 3 rows". The prompt opened by a
            ' double-click still gets the original text with its break.
            BExSBMgr.SetStatusBar(BExSBMsg.EnumBEXSBState.eWarning, "Saved" & vbCrLf & "3 rows")
            Assert.Equal("Saved; 3 rows", lBar.pnlText.Text)
            Assert.Equal("Q7B", lBar.pnlSystem.Text)
            ' The expected number text puts E, then the number 1, then the class CL in
            ' parentheses. Adding the eTemporary flag to eErronous leaves that text unchanged.
            Assert.Equal("E1(CL)", New BExSBMsg(BExSBMsg.EnumBEXSBState.eErronous Or BExSBMsg.EnumBEXSBState.eTemporary, "x", "CL", "1").MsgNumberText)
            BExSBMgr.SetFocusOnSB()
            Assert.True(lBar.pnlText.Focused)
            Dim lPrompted As String = ""
            ' The double-click opens a prompt whose txtMessage holds the full message. Pressing OK
            ' closes it, so the test can go on.
            Drive(Sub() Raise(lBar.pnlText, "OnDoubleClick", EventArgs.Empty), _
                  Sub(f)
                      lPrompted = f.Controls.Find("txtMessage", True)(0).Text
                      FindButton(f, "OK").PerformClick()
                  End Sub)
            Assert.Equal("Saved" & vbCrLf & "3 rows", lPrompted)
            ' A busy start with one text followed by a stop with another leaves the stop's text in
            ' the panel. The start's "Running" is not what remains.
            BExSBMgr.SetBusyStateWAD("WAD", True, "Running")
            BExSBMgr.SetBusyStateWAD("WAD", False, "Web template finished")
            Assert.Equal("Web template finished", lBar.pnlText.Text)
            Dim lSystem As String = ""
            ' A click on the system panel opens a dialog whose txtSystemID carries the logged-on
            ' system. Closing it directly needs no button.
            Drive(Sub() Raise(lBar.pnlSystem, "OnClick", EventArgs.Empty), _
                  Sub(f)
                      lSystem = f.Controls.Find("txtSystemID", True)(0).Text
                      f.Close()
                  End Sub)
            Assert.Equal("Q7B", lSystem)
            ' The log-off is not passed to the bar by the test. The panel reads Disconnected
            ' because it follows the connection state itself.
            CommunicationFactory.LogOff()
            Assert.Equal("Disconnected", lBar.pnlSystem.Text)
        Finally
            ' Terminate and Close sit in Finally, so the bar and its form are torn down even when
            ' an assertion above fails.
            lBar.Terminate()
            lForm.Close()
        End Try
    End Sub

    ' The busy counter counts starts and stops per application.
    <Fact>
    Public Sub BusyCounterCountsStartsAndStops()
        ' The busy counts are kept per application key and outlive a single test, so "T9" is reset
        ' before counting. Trace: reset 0, start 1, start 2, stop 1 (still busy), stop 0 (not
        ' busy).
        BExSBMgr.ResetBusy("T9")
        BExSBMgr.StartBusy("T9")
        BExSBMgr.StartBusy("T9")
        BExSBMgr.StopBusy("T9")
        Assert.True(BExSBMgr.Busy("T9"))
        BExSBMgr.StopBusy("T9")
        Assert.False(BExSBMgr.Busy("T9"))
        ' "OTHER" was never started, which shows the counts are kept separately for each key.
        Assert.False(BExSBMgr.Busy("OTHER"))
    End Sub

    ' The OK/Cancel control shows Help, OK and Cancel, and OK takes the focus when it is shown.
    <Fact>
    Public Sub OKCancelControlShowsItsButtonsWithOKFocused()
        Dim lButtons As New BExOKCancel.ctlOKCancel
        ' The control starts hidden and is made visible after hosting. The focus check then covers
        ' the moment it is shown, not the moment it is created.
        lButtons.Visible = False
        Dim lForm As Form = Host(New TextBox, lButtons)
        Try
            lButtons.Visible = True
            ' DoEvents lets the visibility change and the focus messages be processed before the
            ' buttons are inspected.
            Application.DoEvents()
            Dim lTexts As New List(Of String)
            For Each lButton As Control In lButtons.Controls
                If lButton.Visible Then lTexts.Add(lButton.Text)
            Next
            ' Only visible buttons are collected, and their texts are sorted, so the check does
            ' not depend on the order of the Controls collection.
            lTexts.Sort()
            Assert.Equal(New String() {"Cancel", "Help", "OK"}, lTexts.ToArray)
            Assert.True(lButtons.btnOK.Focused)
        Finally
            lForm.Close()
        End Try
        ' On a dialog, OK and Cancel close it with their result; Help asks the host for help.
        For Each lPressed As String In New String() {"OK", "Cancel"}
            ' Each pass hosts a fresh control on its own form. After the click, the form must be
            ' hidden and carry DialogResult.OK or DialogResult.Cancel to match the button pressed.
            Dim lDialog As Form = Host(New BExOKCancel.ctlOKCancel)
            FindButton(lDialog, lPressed).PerformClick()
            ' DoEvents lets the close caused by the click take effect before Visible is read.
            Application.DoEvents()
            Assert.False(lDialog.Visible)
            Assert.Equal(If(lPressed = "OK", DialogResult.OK, DialogResult.Cancel), lDialog.DialogResult)
        Next
        Dim lHelped As Boolean
        Dim lWithHelp As New BExOKCancel.ctlOKCancel
        ' HelpRequested is the only way the test sees Help. The handler just raises a flag that is
        ' checked after the host form is closed.
        AddHandler lWithHelp.HelpRequested, Sub() lHelped = True
        Dim lHost As Form = Host(lWithHelp)
        FindButton(lWithHelp, "Help").PerformClick()
        lHost.Close()
        Assert.True(lHelped)
    End Sub

    ' The prompt box shows the caller's title and the buttons of the style, focused on the default one, and
    ' returns the one pressed; the close box answers Cancel.
    <Fact>
    Public Sub PromptBoxReturnsThePressedButton()
        ' The texts row puts "Statusmeldung" in the pool under RSWADWADTEXTS and M03. The warning
        ' prompt further down is expected to use it as its title.
        LogOnTo("texts.txt", "RSWADWADTEXTS" & vbTab & "M03" & vbTab & "Statusmeldung")
        Dim lButtons As New List(Of String)
        Dim lFocused As String = ""
        Dim lTitle As String = ""
        ' Drive is given a Function here, so it hands back the prompt's DialogResult for the
        ' asserts below.
        Dim lResult As DialogResult = Drive(Function() FrmBExPrompt.PromptBox("Delete the query?", MsgBoxStyle.YesNoCancel, "Confirm"), _
            Sub(f)
                For Each lControl As Control In f.Controls.Find("pnlButtons", True)(0).Controls
                    ' btnHelp is left out, so only the buttons of the chosen style are pinned,
                    ' whether or not Help is visible.
                    If lControl.Visible AndAlso lControl.Name <> "btnHelp" Then lButtons.Add(lControl.Name)
                Next
                ' The active control is read before any button is pressed. With plain YesNoCancel
                ' and no DefaultButton flag, it is expected to be btnYes.
                lFocused = f.ActiveControl.Name
                lTitle = f.Text
                FindButton(f, "No").PerformClick()
            End Sub)
        Assert.Equal(DialogResult.No, lResult)
        Assert.Equal("Confirm", lTitle)
        Assert.Equal("btnYes", lFocused)
        lButtons.Sort()
        Assert.Equal(New String() {"btnCancel", "btnNo", "btnYes"}, lButtons.ToArray)
        ' DefaultButton2 moves the starting focus to the second button, btnNo.
        lResult = Drive(Function() FrmBExPrompt.PromptBox("Delete ZQ1?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Confirm delete"), _
              Sub(f)
                  lFocused = f.ActiveControl.Name
                  ' Closing the form without a button yields DialogResult.Cancel, even though
                  ' YesNo has no Cancel button.
                  f.Close()
              End Sub)
        Assert.Equal("btnNo", lFocused)
        Assert.Equal(DialogResult.Cancel, lResult)

        ' BexPrompt takes the title and message from the BExSBPromptInfo, which the test reads
        ' back as "Question|Go on?".
        lResult = Drive(Function() FrmBExPrompt.BexPrompt(New BExSBPromptInfo("Go on?", MsgBoxStyle.OkCancel, "Question")), _
            Sub(f)
                lTitle = f.Text & "|" & f.Controls.Find("txtMessage", True)(0).Text
                FindButton(f, "Cancel").PerformClick()
            End Sub)
        Assert.Equal(DialogResult.Cancel, lResult)
        Assert.Equal("Question|Go on?", lTitle)

        ' This call is not wrapped in Drive. An eDark message must therefore return OK without
        ' opening any box, or the test would block.
        Assert.Equal(DialogResult.OK, FrmBExPrompt.PromptMessage(New BExSBMsg(BExSBMsg.EnumBEXSBState.eDark, "nothing")))
        Assert.Equal(DialogResult.OK, Drive(Function() FrmBExPrompt.PromptMessage(New BExSBMsg(BExSBMsg.EnumBEXSBState.eWarning, "careful")), _
            Sub(f)
                lTitle = f.Text
                FindButton(f, "OK").PerformClick()
            End Sub))
        Assert.Equal("Statusmeldung", lTitle)
        ' Styles without buttons of their own show OK and Cancel.
        Assert.Equal(DialogResult.Cancel, Drive(Function() FrmBExPrompt.PromptBox("Retry?", MsgBoxStyle.RetryCancel, "Retry"), Click("Cancel")))
    End Sub

    ' Entered texts go into the history, which a new combo of the same name gets back.
    <Fact>
    Public Sub HistoryComboKeepsEnteredTexts()
        ' A fresh name per run keeps history left by other runs from leaking in, since a new combo
        ' with the same name gets the texts back.
        Dim lName As String = "HistoryCombo" & Guid.NewGuid.ToString("N")
        Dim lCombo As New BExHistoryComboBoxFromSyncfusion
        lCombo.Name = lName
        Dim lForm As Form = Host(lCombo, New TextBox)
        lCombo.Text = "ZSALES_01"
        ' OnLeave is raised directly rather than by moving the focus. Leaving the combo is what
        ' puts its text into the history.
        Raise(lCombo, "OnLeave", EventArgs.Empty)
        lForm.Close()
        Dim lAgain As New BExHistoryComboBoxFromSyncfusion
        lAgain.Name = lName
        lForm = Host(lAgain)
        ' Exactly one entry is expected: the text entered before the first form closed.
        Assert.Equal(New Object() {"ZSALES_01"}, New ArrayList(lAgain.Items).ToArray)
        ' The combo's ItemHeight must match that of a plain ComboBox.
        Assert.Equal(New ComboBox().ItemHeight, lAgain.ItemHeight)
        lForm.Close()
    End Sub

    ' Tab moves into and out of the toolbar; the items' texts become their tooltips for screen readers.
    <Fact>
    Public Sub ToolbarTakesAndPassesTheFocus()
        Dim lBefore As New TextBox, lAfter As New TextBox
        Dim lBar As New BExXPToolbar
        ' The item has no text of its own, only a tooltip. After the bar takes the focus, the
        ' tooltip becomes the text ("Open query").
        Dim lItem As New BarItem("")
        lItem.Tooltip = "Open query"
        lBar.Items.Add(lItem)
        Dim lClicked As Boolean
        AddHandler lItem.Click, Sub() lClicked = True
        Dim lForm As Form = Host(lBefore, lBar, lAfter)
        Try
            lBar.Focus()
            Application.DoEvents()
            Assert.Equal("Open query", lItem.Text)
            ' The first Tab leaves the focus in the toolbar. The second Tab, raised on the bar as
            ' well, hands it to the text box after the bar.
            Raise(lBar, "OnKeyUp", New KeyEventArgs(Keys.Tab))
            Assert.True(lBar.Focused)
            Raise(lBar, "OnKeyUp", New KeyEventArgs(Keys.Tab))
            Assert.True(lAfter.Focused)
            ' The point (8, 8) lies inside the only item, so the mouse-up raises that item's
            ' Click.
            Raise(lBar, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 8, 8, 0))
            Assert.True(lClicked)
            ' Once its only item is disabled, the bar gives the focus straight on to the next
            ' control when it is focused.
            lItem.Enabled = False
            lBar.Focus()
            Application.DoEvents()
            Assert.True(lAfter.Focused)
        Finally
            lForm.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The subclass exposes the protected OnKeyDown through Press and lets the test veto an expand
    ''' through KeepCollapsed.
    ''' </summary>
    Private Class SearchableTree
        Inherits BExTreeAdv
        Public KeepCollapsed As Boolean
        Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewAdvCancelableNodeEventArgs)
            ' Cancel is set before MyBase runs, so the base handling already sees the vetoed
            ' expand.
            e.Cancel = KeepCollapsed
            MyBase.OnBeforeExpand(e)
        End Sub
        Public Sub Press(ByVal iKeys As Keys)
            OnKeyDown(New KeyEventArgs(iKeys))
        End Sub
    End Class

    ' Ctrl+F finds a node, F3 the next one; the watermark text is drawn.
    <Fact>
    Public Sub TreeFindsNodesWithCtrlFAndF3()
        Dim lTree As New SearchableTree
        lTree.Height = 200
        lTree.DisplayBackgroundText = True
        lTree.BackgroundText = "No query"
        Dim lQueries As New TreeNodeAdv("Queries")
        lQueries.Nodes.Add(New TreeNodeAdv("Sales 2020"))
        lQueries.Nodes.Add(New TreeNodeAdv("Sales 2021"))
        lTree.Nodes.Add(lQueries)
        lTree.Nodes.Add(New TreeNodeAdv("Workbooks"))
        Dim lForm As Form = Host(lTree)
        Try
            ' A handler that cancels the expand is obeyed.
            lTree.KeepCollapsed = True
            ' With KeepCollapsed set, Expand must leave Queries collapsed. This shows a cancelling
            ' handler is obeyed.
            lQueries.Expand()
            Assert.False(lQueries.Expanded)
            lTree.KeepCollapsed = False
            ' Ctrl+F opens the search dialog. The handler enters "Sales", gives OK the focus and
            ' clicks it.
            Drive(Sub() lTree.Press(Keys.Control Or Keys.F), _
                  Sub(f)
                      f.Controls.Find("oSearch", True)(0).Text = "Sales"
                      ' A click on OK moves the focus to it.
                      f.ActiveControl = FindButton(f, "OK")
                      FindButton(f, "OK").PerformClick()
                  End Sub)
            ' The first match sits under the collapsed Queries node. Finding it selects "Sales
            ' 2020" and expands its parent.
            Assert.Equal("Sales 2020", lTree.SelectedNode.Text)
            Assert.True(lQueries.Expanded)
            ' F3 moves on to the next match, "Sales 2021".
            lTree.Press(Keys.F3)
            Assert.Equal("Sales 2021", lTree.SelectedNode.Text)
            ' An F3 past the last match opens a box. Answering No leaves the selection on the last
            ' match.
            Drive(Sub() lTree.Press(Keys.F3), Click("No"))
            Assert.Equal("Sales 2021", lTree.SelectedNode.Text)
            ' The search dialog opens again with the focus in its search field.
            Dim lFocused As Control = Nothing
            ' A second Ctrl+F must open with a text box as the active control, so typing can start
            ' at once.
            Drive(Sub() lTree.Press(Keys.Control Or Keys.F), _
                  Sub(f)
                      lFocused = f.ActiveControl
                      f.Close()
                  End Sub)
            Assert.IsType(Of TextBox)(lFocused)
        Finally
            lForm.Close()
        End Try
    End Sub

End Class
