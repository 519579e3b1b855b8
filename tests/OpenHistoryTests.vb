Imports com.sap.bi.et.Common.BExOH
Imports com.sap.bi.et.Common.BExObjects
Imports Syncfusion.Windows.Forms.Tools.XPMenus
Imports com.sap.bi.et.Communication

Public Class OpenHistoryTests

    ''' <summary>
    ''' Two distinct entry types; the link list in the last test shows only the cQuery ones.
    ''' </summary>
    Private Shared ReadOnly cQuery As BExObjectType = CType(1, BExObjectType)
    Private Shared ReadOnly cWorkbook As BExObjectType = CType(2, BExObjectType)
    ''' <summary>
    ''' Set by Selected from each SelectOpenEntry event and read after a click.
    ''' </summary>
    Private mSelected As String

    Private Sub Selected(ByVal iArgs As BExOpenHistory.BExOpenHistoryEventArgs)
        mSelected = iArgs.Techname
    End Sub

    ''' <summary>
    ''' Starts with a fresh logon and an empty history, then opens three objects 20 ms apart so
    ''' their times differ and the newest-first order is fixed. Closing Q_SALES keeps it recorded
    ''' but no longer open.
    ''' </summary>
    Private Shared Sub RecordSome()
        LogOnTo()
        BExOpenHistory.ResetHistory()
        BExOpenHistory.RecordDocumentOpen("Q_SALES", "Sales", cQuery)
        Threading.Thread.Sleep(20)
        BExOpenHistory.RecordDocumentOpen("Q_COSTS", "Costs", cQuery)
        Threading.Thread.Sleep(20)
        BExOpenHistory.RecordDocumentOpen("WB_PLAN", "Plan", cWorkbook)
        BExOpenHistory.RecordDocumentClose("Q_SALES", cQuery)
    End Sub

    ' Recorded objects fill the menus newest first, come back after a reload, and a chosen entry raises SelectOpenEntry.
    <Fact>
    Public Sub OpenHistoryFillsTheMenusAndRaisesTheChosenEntry()
        RecordSome()
        ' Deleting WB_PLAN leaves two entries.
        BExOpenHistory.RecordDocumentDelete("WB_PLAN", cWorkbook)
        ' ReInit reloads the history, so the entries checked next are those that survive a reload.
        BExOpenHistory.TestAction(BExOpenHistory.BExOHTestCalls.ReInit)
        Dim lBar As New ParentBarItem
        BExOpenHistory.SetMenuOH(lBar, New MainFrameBarManager)
        Dim lTexts As New List(Of String)
        For Each lItem As BarItem In lBar.Items
            ' Checked marks an entry that is still open: Q_COSTS, not the closed Q_SALES.
            lTexts.Add(lItem.Text & If(lItem.Checked, " open", ""))
        Next
        ' Entries are numbered from 1, newest first, with the technical name in brackets.
        Assert.Equal(New String() {"1 Costs (Q_COSTS) open", "2 Sales (Q_SALES)"}, lTexts.ToArray)
        AddHandler BExOpenHistory.SelectOpenEntry, AddressOf Selected
        Dim lMenu As New MenuItem
        Try
            ' Index 1 is the older Sales entry, and clicking it raises SelectOpenEntry with its
            ' technical name.
            CType(lBar.Items(1), BarItem).PerformClick()
            Assert.Equal("Q_SALES", mSelected)
            BExOpenHistory.SetMenuOH(lMenu)
            Assert.Equal(2, lMenu.MenuItems.Count)
            lMenu.MenuItems(0).PerformClick()
            Assert.Equal("Q_COSTS", mSelected)
        Finally
            ' The event is shared, so the handler is removed in Finally to keep this instance off
            ' it for later tests.
            RemoveHandler BExOpenHistory.SelectOpenEntry, AddressOf Selected
        End Try
        Assert.Equal(2, BExOpenHistory.GetCurrentList().Count)
        ' A re-opened entry moves to the top of the menu, checked.
        Threading.Thread.Sleep(20)
        BExOpenHistory.RecordDocumentOpen("Q_SALES", "Sales", cQuery)
        ' The menu passed to SetMenuOH is updated by the open itself, with no further call.
        Assert.Equal("1 Sales (Q_SALES)", lMenu.MenuItems(0).Text)
        Assert.True(lMenu.MenuItems(0).Checked)
        ' A rename without a text keeps the description.
        BExOpenHistory.RecordDocumentRename("Q_COSTS", "Q_COSTS2", cQuery)
        ' After the rename the renamed entry comes first and keeps its old description.
        Assert.Contains("Costs (Q_COSTS2)", lMenu.MenuItems(0).Text)
        ' A reset empties the menu.
        BExOpenHistory.ResetHistory()
        Assert.Equal(0, lMenu.MenuItems.Count)
    End Sub

    ' A menu set before logon gets the system's stored history at logon, which stays stored.
    <Fact>
    Public Sub MenuSetBeforeLogOnGetsTheStoredHistory()
        ' RecordSome leaves three entries, WB_PLAN included, since this test deletes nothing.
        RecordSome()
        CommunicationFactory.LogOff()
        BExOpenHistory.TestAction(BExOpenHistory.BExOHTestCalls.ReInit)
        Dim lMenu As New MenuItem
        BExOpenHistory.SetMenuOH(lMenu)
        Assert.Equal(0, lMenu.MenuItems.Count)
        LogOnTo()
        ' The logon fills the menu set earlier, without another SetMenuOH call.
        Assert.Equal(3, lMenu.MenuItems.Count)
        BExOpenHistory.TestAction(BExOpenHistory.BExOHTestCalls.ReInit)
        ' A further reload still finds three entries, so they were kept across the logoff.
        Assert.Equal(3, BExOpenHistory.GetCurrentList().Count)
    End Sub

    ' The link list shows the entries of one type as links; a click raises SelectOpenEntry.
    <Fact>
    Public Sub LinkListShowsTheEntriesOfATypeAsLinks()
        RecordSome()
        Dim lList As New BExOHLinkListView
        ' Host shows the list docked in a real form, so the rows get positions that can be
        ' compared.
        Dim lForm As Form = Host(lList)
        AddHandler BExOpenHistory.SelectOpenEntry, AddressOf Selected
        Try
            ' Only entries of cQuery are listed: two links, with WB_PLAN left out.
            lList.Init(cQuery)
            ' Lets the form process pending layout before positions are read.
            Application.DoEvents()
            Dim lLinks As New List(Of LinkLabel)
            For Each lLink As Control In lList.Controls.Find("lblLinkName", True)
                lLinks.Add(CType(lLink, LinkLabel))
            Next
            Assert.Equal(2, lLinks.Count)
            ' The header stays on top, the rows below it newest first.
            Assert.Same(lList.pnlHistory, lList.pnlHeaderLIne.Parent)
            Assert.True(lList.pnlHeaderLIne.Bottom <= lLinks(0).Parent.Top)
            Assert.True(lLinks.Find(Function(l) l.Text = "Costs (Q_COSTS)").Parent.Top < lLinks.Find(Function(l) l.Text = "Sales (Q_SALES)").Parent.Top)
            Dim lSales As LinkLabel = lLinks.Find(Function(l) l.Text = "Sales (Q_SALES)")
            ' Raising OnLinkClicked with the label's first link acts as a user's click.
            Raise(lSales, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(lSales.Links(0)))
            Assert.Equal("Q_SALES", mSelected)
        Finally
            RemoveHandler BExOpenHistory.SelectOpenEntry, AddressOf Selected
            lForm.Close()
        End Try
    End Sub

End Class
