Imports com.sap.bi.et.Common
Imports com.sap.bi.et.Common.BExDidYouKnow

Public Class DidYouKnowTests

    ''' <summary>
    ''' Each row holds a class, a number, a title and a text, separated by tabs, one row per line.
    ''' The form shows the title after "Did you know: " and the text in TextBox1.
    ''' </summary>
    Private Const cTips As String = "TIPS" & vbTab & "10" & vbTab & "Press F3" & vbTab & "F3 finds the next node." & vbLf & _
                                    "TIPS" & vbTab & "11" & vbTab & "Drag columns" & vbTab & "Columns move by drag and drop." & vbLf & _
                                    "TIPS" & vbTab & "12" & vbTab & "Use filters" & vbTab & "Filters keep results small." & vbLf

    ' The form steps through the class's messages with Next and Prev; "don't show again" hides the tip of the day.
    <Fact>
    Public Sub FormStepsThroughTheMessagesAndHonoursDontShowAgain()
        LogOnTo("messages.txt", cTips)
        ' The hide flag is kept in the registry between runs, so it is cleared first, or the form
        ' would not open.
        BExRegistryServices.RegistrySetBool(BExTrace.APPPrefix, "TIPOFDAYHIDE", False)
        Dim lShown As New List(Of String)
        Drive(Sub() BExDidYouKnowProcessor.RunForm(BExDidYouKnowProcessor.EnumDidYouKnowStyle.TIPOFDAY, "TIPS"), _
              Sub(f)
                  Dim lForm As FrmBExDidYouKnow = CType(f, FrmBExDidYouKnow)
                  ' The starting tip is not pinned. Two Next clicks must still visit all three
                  ' tips, and Prev must come back to the second one shown.
                  lShown.Add(f.Text & "|" & lForm.TextBox1.Text)
                  lForm.btnNext.PerformClick()
                  lShown.Add(f.Text & "|" & lForm.TextBox1.Text)
                  lForm.btnNext.PerformClick()
                  lShown.Add(f.Text & "|" & lForm.TextBox1.Text)
                  lForm.btnPrev.PerformClick()
                  lShown.Add(f.Text & "|" & lForm.TextBox1.Text)
                  ' Next and Prev leave DialogResult at None, so neither of them closes the form.
                  Assert.Equal(DialogResult.None, f.DialogResult)
                  lForm.chkDontShow.Checked = True
                  lForm.btnClose.PerformClick()
              End Sub)
        Dim lAll As New List(Of String)(New String() {"Did you know: Press F3|F3 finds the next node.", _
            "Did you know: Drag columns|Columns move by drag and drop.", "Did you know: Use filters|Filters keep results small."})
        Dim lDistinct As New List(Of String)(lShown.GetRange(0, 3))
        lDistinct.Sort()
        lAll.Sort()
        Assert.Equal(lAll, lDistinct)
        Assert.Equal(lShown(1), lShown(3))
        Assert.True(BExRegistryServices.RegistryGetBool(BExTrace.APPPrefix, "TIPOFDAYHIDE", False))
        ' This call is not wrapped in Drive. With the hide flag now set, RunForm must open no
        ' form.
        BExDidYouKnowProcessor.RunForm(BExDidYouKnowProcessor.EnumDidYouKnowStyle.TIPOFDAY, "TIPS")
        ' A class with no rows gives no processor at all.
        Assert.Null(BExDidYouKnowProcessor.getProcessor("NOTIPS"))
    End Sub

    ' Inside a host's control the processor shows a message and moves on by itself.
    <Fact>
    Public Sub ControlShowsAMessageAndAdvancesByItself()
        LogOnTo("messages.txt", cTips)
        Dim lControl As New BExDidYouKnowControl
        Dim lForm As Form = Host(lControl)
        Try
            Dim lProcessor As BExDidYouKnowProcessor = BExDidYouKnowProcessor.getProcessor("TIPS")
            ' A small SwitchTime makes the processor move on within the three seconds the loop
            ' below waits.
            lProcessor.SwitchTime = 1
            BExDidYouKnowProcessor.RunControl(BExDidYouKnowProcessor.EnumDidYouKnowStyle.AUTONEXT, "TIPS", lControl, lProcessor)
            Dim lFirst As String = lControl.txtMessage.Text
            Assert.StartsWith("Did you know: ", lControl.lblTitle.Text)
            Dim lUntil As Date = Now.AddSeconds(3)
            ' Messages are pumped while waiting, so the processor's switch can run on this thread.
            While lControl.txtMessage.Text = lFirst AndAlso Now < lUntil
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            Assert.NotEqual(lFirst, lControl.txtMessage.Text)
            ' Whatever message comes next must be one of the texts in cTips.
            Assert.Contains(lControl.txtMessage.Text, cTips)
        Finally
            lForm.Close()
        End Try
    End Sub

End Class
