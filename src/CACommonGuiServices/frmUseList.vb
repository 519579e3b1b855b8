Imports System

Imports com.sap.bi.et.common.CACommonGuiServices
Imports com.sap.bi.et.Communication
Imports com.sap.bi.et.common.BExTree.BExTreeConst

Namespace CACommonGuiServices

''' <summary>
''' Where-used dialog. The caller sets the object info and UseList, calls Init to fill the tree,
''' then shows the form. The Close button only hides it, so the caller can still read SelectedObjID
''' afterwards.
''' </summary>
Friend Class frmUseList

    Public Sub New()
        MyBase.New()

        ' A default instance is recorded only once. The DefInstance getter raises
        ' m_InitializingDefInstance so that the instance it creates registers itself here.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' EntryPoint is Nothing when the assembly is loaded as a library. The empty Catch
                ' swallows that failure, and the form simply does not become the default instance.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()
        '
        '+++ Added after InitializeComponent
        '
        InitTree()
        '--- End of added lines
    End Sub

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmUseList
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmUseList
        Get
            ' A disposed default instance is replaced with a fresh form, so DefInstance stays
            ' usable after the dialog has been closed.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmUseList()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmUseList)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The shown code only ever sets this to 0, when the Close button is clicked.
    ''' </summary>
    Public OKCode As Short

    '''
    '''<summary>
    '''Holds a reference to BExGlobal.
    '''</summary>
    ''' 
    ''' <remarks> Sets BExGlobal object.  </remarks>
    ''' <param name="Data"></param>

    Public WriteOnly Property GlobalData() As BExGlobal
        Set(ByVal Data As BExGlobal)
            ' Set reference to BExGlobal
            mGlobalData = Data
        End Set
    End Property
    Private mGlobalData As BExGlobal
    '''<summary>
    '''Holds the ADO Recordset that represents the where used list
    '''</summary>
    ''' 
    ''' <remarks> Sets UseList childs. </remarks>
    ''' <param name="Data"></param>

    Public WriteOnly Property UseList() As Object
        Set(ByVal Data As Object)
            mUseList = Data
        End Set
    End Property
    Private mUseList As Object

    Private gObjType As String
    Private gObjText As String
    Private gObjNameID As String
    ' Static
    Const gcMagicIconNr = 0 ' Will be used when no icon is available

    ''' <summary>
    ''' These column names are used as keys: "NameID" in InsertRowAsNode and SelectedObjID, "Text"
    ''' and "NameID" in the Load handler. Renaming one breaks those lookups.
    ''' </summary>
    Public Sub InitTree()


        ' Initialize the headers
        ocxTree.Headers.AddColumns(New String() {"Level", "Image", "Text", "NameID"})
    End Sub


    Private mSelectedNode As com.sap.bi.et.common.BExTree.IBExTreeNode

    '
    ' Retrieve the currently selected object ID as a string
    '
    Public ReadOnly Property SelectedObjID() As String
        Get
            ' With nothing selected, the result is an empty string, not Nothing.
            If mSelectedNode Is Nothing Then
                SelectedObjID = ""
            Else
                SelectedObjID = mSelectedNode.Items("NameID").Text
            End If
        End Get
    End Property

    '
    ' Retrieve the currently selected object text as a string
    '
    Public ReadOnly Property SelectedObjText() As String
        Get
            If mSelectedNode Is Nothing Then
                SelectedObjText = ""
            Else
                SelectedObjText = mSelectedNode.Text
            End If
        End Get
    End Property

    '
    '@func  Supplies information about the object to be investigated (type, text, ID)
    '
    Public Sub SetObjectInfo(ByVal iType As String, ByVal iText As String, ByVal iNameID As String)
        gObjType = iType
        gObjText = iText
        gObjNameID = iNameID
    End Sub

    '
    '@func  Fills the tree from the where used list
    '
    Public Sub Init()
        ' The row is late bound. It must expose REFOBJTYPE, REFOBJTEXT, REFOBJID and optionally
        ' REFOBJICON.
        Dim lRow As Object

        ' Without a UseList the tree keeps whatever it showed before.
        If mUseList Is Nothing Then
            Exit Sub
        End If

        ' Empty the tree; the earlier selection goes with it
        ocxTree.ClearButHeader()
        mSelectedNode = Nothing

        ' Fill the tree
        For Each lRow In mUseList.Rows
            InsertRowAsNode(lRow)
        Next
        ' Expand the root nodes
        Dim node As com.sap.bi.et.common.BExTree.IBExTreeNode
        For Each node In ocxTree.Nodes
            node.Expanded = True
        Next node
    End Sub
    '
    ' Retrieves the root node for an object type. If it does not exist yet it gets created
    '
    Private Function GetRoot(ByVal iObjType As String, ByVal iIconID As Integer) As Object
        Dim lRoot As com.sap.bi.et.common.BExTree.IBExTreeNode = Nothing

        ' Folders are keyed by the object type code, so all rows of one type share a single
        ' folder. The folder takes its icon from the first row of that type.
        If ocxTree.isKey(iObjType) Then
            lRoot = ocxTree.Nodes.item(iObjType)
        End If

        If lRoot Is Nothing Then
            lRoot = ocxTree.NodesAddEx2(Nothing, com.sap.bi.et.common.BExTree.BExTreeConst.TreeAddType.etatChild, iObjType, ObjTypeToText(iObjType, False), iIconID, iIconID, com.sap.bi.et.common.BExTree.BExTreeConst.TreeNodeType.etntFolderFolder)
            lRoot.IsFolder = True
        End If

        GetRoot = lRoot
    End Function
    '
    ' Add a row of the where used list as a child of the corresponding object type node
    '
    Private Sub InsertRowAsNode(ByVal iRow As Object)
        ' Static keeps counting across calls and across Init refills, so node keys stay unique
        ' after the tree is cleared. For example, the third row ever inserted gets key "L3".
        Static mAutoNodeKey As Integer
        Dim lRoot As com.sap.bi.et.common.BExTree.IBExTreeNode
        Dim lNode As com.sap.bi.et.common.BExTree.IBExTreeNode
        Dim lNodeKey As String
        Dim lIcon As Integer = -1

        ' A missing or non-numeric REFOBJICON leaves lIcon at -1 instead of aborting the fill.
        ' Adding it to 0 forces a numeric conversion.
        On Error Resume Next
        lIcon = 0 + iRow("REFOBJICON")
        On Error GoTo 0

        lRoot = GetRoot(iRow("REFOBJTYPE"), lIcon) ' Prelimeinary
        mAutoNodeKey += 1
        lNodeKey = "L" & mAutoNodeKey

        ' Appending as last child keeps the rows in the order the UseList returns them.
        lNode = ocxTree.NodesAddEx2(lRoot, com.sap.bi.et.common.BExTree.BExTreeConst.TreeAddType.etatLastChild, lNodeKey, iRow("REFOBJTEXT"), lIcon, lIcon, com.sap.bi.et.common.BExTree.BExTreeConst.TreeNodeType.etntTextItem)

        ' Store NameID in hidden column
        lNode.Items("NameID").Text = iRow("REFOBJID")
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        OKCode = 0

        ' The form is hidden rather than closed so that ShowDialog returns while the selection is
        ' still readable. Run closes it afterwards.
        Me.Hide()
    End Sub

    '
    ' Converts (object) names to texts
    '
    Private Function ObjTypeToText(ByVal iType As String, ByVal iSingular As Boolean) As String
        Dim lObjTypeText As String

        ' Unknown type codes fall back to the raw code as text. GetRoot always asks for the plural
        ' form.
        Select Case iType
            Case "HT"
                If iSingular Then
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_TMPL_S", "Template")
                Else
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_TMPL_P", "Templates")
                End If

            Case "IL"
                If iSingular Then
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_ITEMLIB_S", "Item library")
                Else
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_ITEMLIB_P", "Item libraries")
                End If

            Case "IT"
                If iSingular Then
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_ITEM_S", "Item")
                Else
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_ITEM_P", "Items")
                End If

            Case "VW"
                If iSingular Then
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_QVIEW_S", "Query view")
                Else
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_QVIEW_P", "Query views")
                End If

            Case "QU"
                If iSingular Then
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_QUERY_S", "Query")
                Else
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_QUERY_P", "Queries")
                End If

            Case "WB"
                If iSingular Then
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_XLWBK_S", "Workbook")
                Else
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_XLWBK_P", "Workbooks")
                End If

            Case "BR"
                If iSingular Then
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_BATCHREP_S", "Batch Report")
                Else
                    lObjTypeText = BExTextPool.R3Text("ID_OBJ_BATCHREP_P", "Batch Reports")
                End If

            Case Else
                lObjTypeText = iType
        End Select

        ObjTypeToText = lObjTypeText
    End Function
    '
    ' Retrieves the description of an object
    '
    Private Function ObjText() As String
        ' When no text was supplied, the heading names the object by its ID instead.
        If Len(gObjText) = 0 Then
            ObjText = gObjNameID
        Else
            ObjText = gObjText
        End If
    End Function

    Private Sub frmUseList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lObjText As String
        lObjText = ObjText()

        ' Textual information
        Me.Text = BExTextPool.R3Text("ID_UL_CAPTION", "Where-used list")
        ' lObjText is passed as the value for the &1 placeholder of the heading text.
        lblHeading.Text = BExTextPool.R3Text("ID_UL_HEADING", "&1 is still used by the following objects", lObjText)
        cmdOK.Text = BExTextPool.R3Text("ID_LOG_LBL_CLOSE", "Close")

        With ocxTree
            .Headers.Item("Text").Heading = BExTextPool.R3Text("ID_C_DESCRIPTION", "Description")
            .Headers.Item("NameID").Heading = BExTextPool.R3Text("ID_C_NAME_OR_ID", "Name / ID")
            ' Extended selection is enabled, but the selection handler keeps only the last
            ' non-folder node it was given.
            .SelectionMode = com.sap.bi.et.common.BExTree.BExTreeConst.SelectionMode.etsmExtended           ' Allow multiselect
        End With
    End Sub

    ''' <summary>
    ''' Folder nodes are deselected and never become mSelectedNode, so the previous selection is
    ''' kept.
    ''' </summary>
    Private Sub ocxTree_SelChange(ByVal Node As com.sap.bi.et.common.BExTree.IBExTreeNode, ByVal Index As Integer) Handles ocxTree.SelChange

        ' Events raised with the tree control itself instead of a node are ignored.
        If TypeName(Node) = "SAPTableTree" Then
            Exit Sub
        End If

        ' Support only single select
        If IsRoot(Node) Then
            Node.Selected = False
            Exit Sub
        End If

        ' Remember selected node
        mSelectedNode = Node
    End Sub

    Private Function IsRoot(ByVal iNode As com.sap.bi.et.common.BExTree.IBExTreeNode) As Boolean

        ' Folders are only created together with their first child, so every folder has children.
        ' A leaf never does, so this test separates the two.
        IsRoot = iNode.Children.Count > 0

    End Function

End Class

End Namespace
