Imports com.sap.bi.et.Common.CACommonGuiServices
Imports com.sap.bi.et.Common.BExTree

Public Class UseListTests

    ' Made as its hosts make it; one folder per object type with the using objects in columns.
    <Fact>
    Public Sub WhereUsedListShowsAFolderPerType()
        LogOnTo()
        ' Three rows in the order QU, WB, QU, so grouping must gather the two queries apart from
        ' the workbook in between.
        Dim lUseList As New DataTable
        For Each lColumn As String In New String() {"REFOBJTYPE", "REFOBJTEXT", "REFOBJID"}
            lUseList.Columns.Add(lColumn)
        Next
        lUseList.Rows.Add("QU", "Sales by region", "ZQ_SALES")
        lUseList.Rows.Add("WB", "Planning workbook", "WB0001")
        lUseList.Rows.Add("QU", "Costs", "ZQ_COSTS")
        ' Created by ProgID and held as Object, so every property and method call on it is bound
        ' late, at run time.
        Dim lDialog As Object = CreateObject("UseListDialog_NET.UseListDialog")
        lDialog.GlobalData = New com.sap.bi.et.Common.BExGlobal
        lDialog.UseList = lUseList
        ' The heading is built from the text "Region" given here.
        lDialog.SetObjectInfo("IOBJ", "Region", "0REGION")
        Dim lShown As New List(Of String)
        Dim lSelected As String = ""
        Drive(Sub() lDialog.Run(), _
              Sub(f)
                  Dim lForm As frmUseList = CType(f, frmUseList)
                  lShown.Add(lForm.lblHeading.Text)
                  ' Each folder line lists its children as shown text and the NameID item of the
                  ' node behind them.
                  For Each lFolder As IBExTreeNode In lForm.ocxTree.Nodes
                      Dim lChildren As New List(Of String)
                      For Each lChild As TreeNode In lFolder.Children
                          lChildren.Add(lChild.Text & "=" & CType(lChild.Tag, IBExTreeNode).Items("NameID").Text)
                      Next
                      lShown.Add(lFolder.Text & ": " & String.Join(", ", lChildren.ToArray))
                  Next
                  CType(lForm.ocxTree.Nodes.item("WB"), IBExTreeNode).Selected = True
                  ' The selection in the inner tree, not the folder flag, decides the result: the
                  ' first folder's second child is Costs, so SelectedObjID is ZQ_COSTS.
                  lForm.ocxTree.InnerTree.SelectedNode = lForm.ocxTree.InnerTree.Nodes(0).Nodes(1)
                  lSelected = lForm.SelectedObjID
                  lForm.cmdOK.PerformClick()
              End Sub)
        ' QU becomes Queries and WB Workbooks, folders ordered by first appearance and children
        ' kept in table order.
        Assert.Equal(New String() {"Region is still used by the following objects", _
                                   "Queries: Sales by region=ZQ_SALES, Costs=ZQ_COSTS", "Workbooks: Planning workbook=WB0001"}, lShown.ToArray)
        Assert.Equal("ZQ_COSTS", lSelected)
    End Sub

End Class
