' Builds tree nodes from SAP image index numbers: both numbers become Image objects through
' BExImageServices, and all other arguments pass unchanged to the inherited NodesAddEx.
Imports System
Imports com.sap.bi.et.common.CACommonGuiServices
Imports com.sap.bi.et.common.BExTree.BExTreeConst
Imports System.Drawing

Namespace CACommonGuiServices
Friend Class XBExTableTree
    Inherits com.sap.bi.et.common.BExTree.NBExTableTree

    '
    ' Create node based on image NR key
    '
    Public Function NodesAddEx2(ByVal iRoot As com.sap.bi.et.common.BExTree.IBExTreeNode, ByVal iAddType As TreeAddType, ByVal iItemOpenKey As String, ByVal iObj As Object, ByVal iImgNr As Integer, ByVal iSelectedImgNr As Integer, ByVal iNodeType As TreeNodeType) As com.sap.bi.et.common.BExTree.IBExTreeNode
        Dim iImage As Image
        Dim iSelectedImage As Image

        ' The normal and selected images are resolved separately, so a node can show a different
        ' picture when selected; the where-used dialog passes the same number for both.
        iImage = BExImageServices.SAPImageBySAPIndex(iImgNr, -1)
        iSelectedImage = BExImageServices.SAPImageBySAPIndex(iSelectedImgNr, -1)

        Return NodesAddEx(iRoot, iAddType, iItemOpenKey, iObj, iImage, iSelectedImage, iNodeType)
    End Function

End Class
End Namespace
