Imports com.sap.bi.et.Communication
Imports com.sap.bi.et.common.appl
Imports System.Drawing.Drawing2D
Imports Syncfusion.Windows.Forms.Tools

Namespace BexMime

''' <summary>
''' This Form contains a mime browser that supports navigating through a folder/file structure.
''' </summary>
Partial Public Class Browser
	Inherits System.Windows.Forms.Form

#Region "Private Variables"

	Private mInitializing As Boolean = False
	Private cLoadingText As String = "Loading..."

	'used for returning arraylists from services with a recursive call.
	Private mFolderArray As ArrayList = New ArrayList()
	Private mFileArray As ArrayList = New ArrayList()
	Private mCurrFolder As Services.BExMimeFile
	Private mServicesException As Exception

	Private mPath As String
	Private mSelectedImage As Services.BExMimeFile
	Private mFilters As Hashtable = New Hashtable()
	''' <summary>
	''' This is the number of path names after the leading "/" that get no tree node of their own.
	''' </summary>
	Private mSkipTopNodes As Integer = 1
	Private mMaximumScroll As Integer = 100000

#End Region

#Region "Construction"
	Public Sub New()
		'
		' Required for Windows Form Designer support
		'
		InitializeComponent()
	End Sub
#End Region

#Region "Initialize controls"

	'''<summary>
	''' set language, set images, set texts in controls, set up listView
	'''</summary>
	Private Sub Init()
		mInitializing = True

		SetDialogTexts()
		trvFolders.StateImageList = BExSharedImageList.SmallImageList

		pbxPreview.SizeMode = PictureBoxSizeMode.CenterImage

		btnUp.ImageList = BExSharedImageList.SmallImageList
		btnUp.ImageIndex = 195 ' ImageHelper.ftp_up

		mInitializing = False

		lblImageName.Font = New Font(lblImageName.Font.FontFamily, lblImageName.Font.Size, FontStyle.Bold)
		lblSize.Text = "Size"
		lblDimensions.Text = "Dimensions"
	End Sub

#End Region

#Region "Private Methods"

	''' <summary>
	''' loads the passed path (or part of it) into the listview and the treeview
	''' </summary>
	Private Sub Browser_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
		Try
			Init()
			Path = Services.PrepareMimePath(Path)

			Dim lFileName As String = ""

			'in case the initial path is a file name, we store the file name and skip to the path
			If Path.Substring(Path.LastIndexOf("/")).IndexOf(".") <> -1 Then
				' The last segment counts as a file name when it contains a dot, e.g.
				' "/sap/bw/Customer/logo.gif" gives lFileName "logo.gif" and Path "/sap/bw/Customer/".
				' A dotted folder name is split off the same way.
				lFileName = Path.Substring(Path.LastIndexOf("/") + 1)
				Path = Path.Substring(0, Path.LastIndexOf("/") + 1)
			End If

			' Loading starts with the first two segments and adds one per level. For
			' "/sap/bw/Customer/x" it asks for "/sap/bw", then "/sap/bw/Customer", then
			' "/sap/bw/Customer/x", building the tree level by level.
			LoadPathRecursive(Path, 2)

			' Must run after LoadPathRecursive, because FillList shows whatever mFolderArray and
			' mFileArray hold from the last GetFolders call.
			LoadListView()

			'now a file is selected, when necessary
			If lFileName <> "" Then
				SelectFile(lFileName)
			End If

		Catch ex As Exception
			' Load errors are only logged, and the dialog still opens with whatever was filled.
			Log.Debug.Exception(ex, Nothing)
		End Try

	End Sub

	Private Sub SetDialogTexts()

		Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "M00", "BEx Mime Browser")

		txtTopName.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "M01", "BEx Mime Browser")
		txtTopDescription.Text = BExTextPool.BWTextReport("RS_REPORTDESIGNERTEXTS", "M01", "Images in Mime Repository") & _
			vbCrLf & _
			BExTextPool.BWTextReport("RSWADWADTEXTS", "M03", "Images of type GIF, JPG, JPEG are supported.")

		btnCancel.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "M12", "Cancel")

		grpPath.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "261", "Mime Repository Path")
		ToolTip.SetToolTip(btnUp, BExTextPool.BWTextReport("RS_REPORTDESIGNERTEXTS", "M03", "Up"))
	End Sub

	Private Sub LoadPathRecursive(ByVal lPath As String, ByVal lIndex As Integer)
		'divide path into elements and take away the trailing /
		If lPath.EndsWith("/") Then
			lPath = lPath.Substring(0, lPath.Length - 1)
		End If

		Dim lPathSplit As String() = lPath.Split("/"c)
		'skip ''
		Dim i As Integer = 0
		' lCorrectIndex counts the empty segments before the first name (one for a leading "/").
		' Tag rebuilding never goes below it.
		Dim lCorrectIndex As Integer = 0
		While lPathSplit.Length > i AndAlso lPathSplit(i) = ""
			i += 1
			lCorrectIndex += 1
		End While

		'loop through till index
		'assemble lPath till index is reached if possible
		Dim lNewPath As String = ""
		'still skip ""
		For j As Integer = i To lIndex + i - 1
			' The recursion stops here once every segment of lPath has been loaded.
			If lPathSplit.Length = j Then
				Exit Sub
			End If
			lNewPath = lNewPath & "/" & lPathSplit(j)
		Next

		'get folders from webservice
		'if folders exist, then get further
		'if not: then lNewPath should get shorter till error or index = 1
		Dim lResult As Boolean = Services.GetFolders(lNewPath, mFolderArray, mFileArray, mServicesException)

		If lResult = False Then
			' When a level cannot be read, its last segment is dropped and loading restarts from
			' two segments on the shorter path.
			lNewPath = lNewPath.Substring(0, lNewPath.LastIndexOf("/"))
			LoadPathRecursive(lNewPath, 2)
			Return
		End If

		If lResult Then
			FillupTree(lNewPath)
			lblActualPath.Text = Services.PrepareMimePath(lNewPath)
			LoadPathRecursive(lPath, lIndex + 1)
		End If

	End Sub

	Private Sub SelectFile(ByVal lFile As String)
		Path = Path & "/" & lFile
		Dim lNode As TreeNodeAdv = GetPathNode(Path)
		If lNode IsNot Nothing Then
			SelectElementInList(lNode)
			LoadMime(lNode)
			trvFolders.SelectedNode = lNode
			trvFolders.ActiveNode = lNode
			Return
		End If

		MsgBox("Image or folder '" & lFile & "' was not found in Mime Repository", MsgBoxStyle.Exclamation, "BEx Mime Browser")
		' If the file is not found, Path goes back to its folder so that later navigation starts
		' there.
		Path = Path.Substring(0, Path.LastIndexOf("/") + 1)
	End Sub

	Private Sub LoadListView()
		InitListView()
		FillList()
	End Sub

	Private Sub SelectElementInList(ByVal lnode As TreeNodeAdv)

	End Sub

#End Region

#Region "Properties"

	''' <summary>
	''' Current Mime Path. Do not include any file names!
	''' </summary>
	Public Property Path() As String
		Get
			Return mPath
		End Get
		Set(ByVal value As String)
			' Every assignment is normalized. The label is updated only when it exists.
			mPath = Services.PrepareMimePath(value)
			If lblActualPath IsNot Nothing Then
				lblActualPath.Text = mPath
			End If
		End Set
	End Property

	''' <summary>
	''' The selected image that the user selects with the insert button.
	''' </summary>
	Public Property SelectedImage() As Services.BExMimeFile
		Get
			Return mSelectedImage
		End Get
		Set(ByVal value As Services.BExMimeFile)
			mSelectedImage = value
		End Set
	End Property

	''' <summary>
	''' Hashtable should be filled with mime types all in lowercase wich should be shown
	''' </summary>
	Public WriteOnly Property Filters() As Hashtable
		Set(ByVal value As Hashtable)
			' This replaces the whole table. FillList reads Count, so the table must not be
			' Nothing.
			mFilters = value
		End Set
	End Property

#End Region

#Region "Treeview"

	Private Sub FillupTree(ByVal lPath As String)
		CreatePathNode(lPath)
		FillTreeOnPathNode(lPath)
	End Sub

	Private Sub FillTreeOnPathNode(ByVal lPath As String)
		Try
			'get node with lPath
			Dim lNode As TreeNodeAdv = GetPathNode(lPath)

			'delete all subnodes
			lNode.Nodes.Clear()

			'add folder-nodes
			For Each lMime As Services.BExMimeFile In mFolderArray
				Dim lNewNode As TreeNodeAdv = New TreeNodeAdv(lMime.Url)
				lNode.Nodes.Add(lNewNode)

				'assure that Tree and Folder Structure match !
				If lMime.FullPath <> CStr(lNewNode.Parent.Tag) & lMime.Url Then
					Log.Debug.Fail("possible?", "")
				End If

				' Folder tags get a trailing "/" and file tags do not. GetPathNode depends on this
				' to match both kinds.
				lNewNode.Tag = lMime.FullPath & "/"
				lNewNode.TagObject = lMime
				lNewNode.OpenImgIndex = 43 ' ImageHelper.tree_folder_closed
				lNewNode.ClosedImgIndex = 43 ' ImageHelper.tree_folder_closed
				lNewNode.NoChildrenImgIndex = 43 ' ImageHelper.tree_folder_closed

				'add loading node
				Dim lLoadingNode As TreeNodeAdv = New TreeNodeAdv(cLoadingText)
				lLoadingNode.OpenImgIndex = 43 ' ImageHelper.tree_folder_closed
				lLoadingNode.ClosedImgIndex = 43 ' ImageHelper.tree_folder_closed
				lLoadingNode.NoChildrenImgIndex = 43 ' ImageHelper.tree_folder_closed
				lNewNode.Nodes.Add(lLoadingNode)
				' loading node in tree
			Next

			'display all images
			For Each lMime As Services.BExMimeFile In mFileArray
				Dim lNewNode As TreeNodeAdv = New TreeNodeAdv(lMime.Description)
				lNode.Nodes.Add(lNewNode)

				'assure that Tree and Folder Structure match !
				If lMime.FullPath <> CStr(lNewNode.Parent.Tag) & lMime.Url Then
					Log.Debug.Fail("possible?", "")
				End If

				lNewNode.Tag = lMime.FullPath
				lNewNode.OpenImgIndex = 252 ' ImageHelper.blackframe
				lNewNode.ClosedImgIndex = 252 ' ImageHelper.blackframe
				lNewNode.NoChildrenImgIndex = 252 ' ImageHelper.blackframe
				lNewNode.TagObject = lMime
			Next

			lNode.Expand()

			trvFolders.SelectedNode = lNode
			trvFolders.ActiveNode = lNode
		Catch ex As Exception

			Log.Debug.Exception(ex, Nothing)
		End Try

	End Sub

	''' <summary>
	''' should create nodes in tree with lPath
	''' </summary>
	Private Sub CreatePathNode(ByVal lPath As String)
		'divide path into elements and take away the trailing /
		If lPath.EndsWith("/") Then
			lPath = lPath.Substring(0, lPath.Length - 1)
		End If

		Dim lPathSplit As String() = lPath.Split("/"c)

		'skip ''
		Dim i As Integer = 0
		Dim lCorrectIndex As Integer = 0
		While lPathSplit.Length > i AndAlso lPathSplit(i) = ""
			i += 1
			lCorrectIndex += 1
		End While

		'skip root path
		For j As Integer = 1 To mSkipTopNodes
			'skip root-root path
			i += 1
		Next

		'search in toplevel for ./startnodes
		For Each mTopNode As TreeNodeAdv In trvFolders.Nodes
			' Top nodes are matched by the last name of their Tag, not by full path.
			If CStr(mTopNode.Tag).EndsWith("/" & lPathSplit(i) & "/") Then
				CreatePathNode(mTopNode, lPathSplit, i + 1, lCorrectIndex)
				Return
			End If
		Next


		'top level startnodes not yet filled -> create top levels
		Dim lNode As TreeNodeAdv = New TreeNodeAdv(lPathSplit(i))
		trvFolders.Nodes.Add(lNode)
		lNode.Tag = ""
		'fill node
		'fill in stack of path elements
		For j As Integer = i To lCorrectIndex Step -1
			lNode.Tag = lPathSplit(j) & "/" & CStr(lNode.Tag)
		Next
		lNode.Tag = "/" & CStr(lNode.Tag)
		'add a start path item for later uses ;-)

		Dim lMime As Services.BExMimeFile = New Services.BExMimeFile()

		lMime.Type = "M_FOLDER"
		lMime.Description = lNode.Text
		lMime.FullPath = CStr(lNode.Tag)
		lMime.Url = CStr(lNode.Tag).Substring(CStr(lNode.Tag).LastIndexOf("/") + 1)
		lNode.TagObject = lMime

		lNode.OpenImgIndex = 43 ' ImageHelper.tree_folder_closed
		lNode.ClosedImgIndex = 43 ' ImageHelper.tree_folder_closed
		lNode.NoChildrenImgIndex = 43 ' ImageHelper.tree_folder_closed

		lNode.Expand()

		CreatePathNode(lNode, lPathSplit, i + 1, lCorrectIndex)
	End Sub

	''' <summary>
	''' searches for a child node with the identifier or creates
	''' </summary>
	Private Sub CreatePathNode(ByVal lNode As TreeNodeAdv, ByVal lPathSplit As String(), ByVal lIndex As Integer, ByVal lMinimumIndex As Integer)
		'end recursive index
		If lIndex >= lPathSplit.Length Then
			' All segments have nodes, so there is nothing left to create.
			Return
			'do nothing
		End If

		'search for child with folder name, if found do same again with next path item
		For Each lNode2 As TreeNodeAdv In lNode.Nodes
			If CStr(lNode2.Tag).EndsWith("/" & lPathSplit(lIndex) & "/") Then
				'go on with next path item on next stack
				CreatePathNode(lNode2, lPathSplit, lIndex + 1, lMinimumIndex)
				Return
			End If

			'else create child node with folder name
		Next

		Dim lNewNode As TreeNodeAdv = New TreeNodeAdv(lPathSplit(lIndex))
		lNode.Nodes.Add(lNewNode)

		'fill node
		lNewNode.Tag = ""
		'fill in stack of path elements
		For j As Integer = lIndex To lMinimumIndex Step -1
			lNewNode.Tag = lPathSplit(j) & "/" & CStr(lNewNode.Tag)
		Next

		lNewNode.Tag = "/" & CStr(lNewNode.Tag)

		lNewNode.OpenImgIndex = 43 ' ImageHelper.tree_folder_closed
		lNewNode.ClosedImgIndex = 43 ' ImageHelper.tree_folder_closed
		lNewNode.NoChildrenImgIndex = 43 ' ImageHelper.tree_folder_closed

		lNewNode.Expand()

		' and go on with next on next stack
		CreatePathNode(lNewNode, lPathSplit, lIndex + 1, lMinimumIndex)
	End Sub

	''' <summary>
	''' get the node to the node by given path (for first time on root level)
	''' </summary>
	Private Function GetPathNode(ByVal lPath As String) As TreeNodeAdv
		If lPath.EndsWith("/") Then
			lPath = lPath.Substring(0, lPath.Length - 1)
		End If
		Dim lPathSplit As String() = lPath.Split("/"c)

		'skip ''
		Dim i As Integer = 0
		Dim lCorrectIndex As Integer = 0
		While lPathSplit.Length > i AndAlso lPathSplit(i) = ""
			i += 1
			lCorrectIndex += 1
		End While

		'skip root path
		For j As Integer = 1 To mSkipTopNodes
			i += 1
		Next

		'search for child with folder name, if found do same again with next path item
		For Each lTopNode As TreeNodeAdv In trvFolders.Nodes
			' Folder tags end with "/" and file tags do not, so both endings are accepted. The name
			' must be whole, so "Logos" does not match ".../ALogos/".
			If CStr(lTopNode.Tag).EndsWith("/" & lPathSplit(i) & "/") OrElse CStr(lTopNode.Tag).EndsWith("/" & lPathSplit(i)) Then
				'go on with next path item on next stack
				Return GetPathNode(lTopNode, lPathSplit, i + 1)
			End If
		Next

		Return Nothing
	End Function

	Private Function GetPathNode(ByVal lNode As TreeNodeAdv, ByVal lPathSplit As String(), ByVal lIndex As Integer) As TreeNodeAdv
		'end recursive index
		If lIndex >= lPathSplit.Length Then
			' Returns the node once every segment has been matched; any unmatched segment yields
			' Nothing.
			Return lNode
		End If

		'search for child with folder name, if found do same again with next path item
		For Each lTopNode As TreeNodeAdv In lNode.Nodes
			If CStr(lTopNode.Tag).EndsWith("/" & lPathSplit(lIndex) & "/") OrElse CStr(lTopNode.Tag).EndsWith("/" & lPathSplit(lIndex)) Then
				'go on with next path item on next stack
				Return GetPathNode(lTopNode, lPathSplit, lIndex + 1)
			End If
		Next
		'else not found
		Return Nothing
	End Function

#End Region

#Region "ListView"

	''' <summary>
	''' InitListView
	''' </summary>
	''' <remarks></remarks>
	Private Sub InitListView()
		System.Diagnostics.Trace.WriteLine("MimeBrowser : " & CStr(Now))

		lstMimes.View = View.Details
		' Called once from Load. The single column spans the list width without a header, so the
		' list looks like a plain list.
		lstMimes.Columns.Add(New ColumnHeader())
		lstMimes.Columns(0).Width = lstMimes.Width
		lstMimes.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None

		lstMimes.SmallImageList = BExSharedImageList.SmallImageList

	End Sub

	''' <summary>
	''' FillList
	''' </summary>
	''' <remarks></remarks>
	Private Sub FillList()
		pbxPreview.Image = Nothing
		SelectedImage = Nothing

		lstMimes.Items.Clear()
		Try
			'display all folders
			For Each lMime As Services.BExMimeFile In mFolderArray
				lstMimes.Items.Add(lMime.Description, 43).Tag = lMime ' ImageHelper.tree_folder_closed
				System.Diagnostics.Trace.WriteLine("list box is filled with folder : " & lMime.Url)
			Next

			'display all images
			For Each lFolder As Services.BExMimeFile In mFileArray
				' An empty filter table shows every file. Otherwise Type must be a key, and the
				' default Hashtable compares keys case-sensitively. Folders are never filtered.
				If mFilters.Count > 0 Then
					If mFilters.ContainsKey(lFolder.Type) Then
						lstMimes.Items.Add(lFolder.Description, 252).Tag = lFolder ' ImageHelper.blackframe
						System.Diagnostics.Trace.WriteLine("list box is filled with image : " & lFolder.Url)
					Else
						System.Diagnostics.Trace.WriteLine("Mime Type not in Filter: " & lFolder.Type & ", " & lFolder.Url)
					End If
				Else
					lstMimes.Items.Add(lFolder.Description, 252).Tag = lFolder ' ImageHelper.blackframe
					System.Diagnostics.Trace.WriteLine("list box is filled with image : " & lFolder.Url)
				End If
			Next

			'if there are no images
			If lstMimes.Items.Count = 0 Then
				' This item has no Tag, so the selection handlers ignore it.
				lstMimes.Items.Add("There are no images in this folder...")
			End If

		Catch ex As Exception

			lstMimes.Items.Add("An error occured..")
			System.Diagnostics.Trace.WriteLine("MIME browser " & CStr(Now) & " : " & ex.StackTrace)

		End Try
	End Sub

	Private Sub GetMimesFromTree(ByVal iNode As TreeNodeAdv)
		mFolderArray.Clear()
		mFileArray.Clear()

		For Each lNode As TreeNodeAdv In iNode.Nodes
			Dim lMime As Services.BExMimeFile = CType(lNode.TagObject, Services.BExMimeFile)
			' The placeholder child has no TagObject and is skipped here, so an unloaded folder
			' yields empty arrays.
			If lMime IsNot Nothing Then
				If lMime.Type = "M_FOLDER" Then
					mFolderArray.Add(lMime)
				Else
					mFileArray.Add(lMime)
				End If
			End If
		Next
	End Sub

#End Region

#Region "Events"

	Private Sub lstMimes_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstMimes.SelectedIndexChanged
		If lstMimes.SelectedItems.Count = 0 Then
			Return
		End If

		Dim lMime As Services.BExMimeFile = CType(lstMimes.SelectedItems(0).Tag, Services.BExMimeFile)
		If lMime IsNot Nothing Then
			If lMime.Type = "M_FOLDER" Then
				' The folder is stored first so ShowImageProperties(False) can show its name
				' before it clears SelectedImage again.
				SelectedImage = lMime
				ShowImageProperties(False)
			ElseIf lMime.Type.StartsWith("image/") Or lMime.Type.StartsWith("application/") Then
				Preview_Mime(lMime)
			Else
				Trace.WriteLine("unsupported image type")
			End If
		End If
	End Sub

	Private Sub lstMimes_ItemActivate(ByVal sender As Object, ByVal e As EventArgs) Handles lstMimes.ItemActivate
		If lstMimes.SelectedItems.Count = 0 Then
			Return
		End If

		Dim lMime As Services.BExMimeFile = CType(lstMimes.SelectedItems(0).Tag, Services.BExMimeFile)
		If lMime IsNot Nothing Then
			If lMime.Type = "M_FOLDER" Then
				Expand_Folder(lMime)
			End If
		End If
	End Sub

	Private Sub Preview_Mime(ByVal iMime As Services.BExMimeFile)
		'seach node in tree
		Dim lNode As TreeNodeAdv = GetPathNode(iMime.FullPath)

		If lNode IsNot Nothing Then
			'set selected node in tree
			trvFolders.SelectedNode = lNode

			'if SelectedItem == N/A -> Select new Mime/Folder.
			If SelectedImage Is Nothing Then
				' Selecting the node may not load the file. The handler is called directly so that
				' LoadMime fills SelectedImage.
				trvFolders_AfterSelect(Nothing, Nothing)
			End If

			If SelectedImage IsNot Nothing Then
				Dim lImage As Image = SelectedImage.Image
				' Only images larger than the 300x300 preview are scaled. Smaller ones are shown
				' centred at their own size.
				If SelectedImage.Image.Height > pbxPreview.Height Or SelectedImage.Image.Width > pbxPreview.Width Then
					lImage = StretchImage(SelectedImage.Image)
				End If

				pbxPreview.Image = lImage
				ShowImageProperties(True)
			End If
		End If
	End Sub

	Private Function StretchImage(ByVal iSelectedImage As Image) As Image

		Dim lHeight As Integer = iSelectedImage.Height
		Dim lWidth As Integer = iSelectedImage.Width

		Dim lMax As Integer
		If lHeight > lWidth Then
			lMax = lHeight
		Else
			lMax = lWidth
		End If

		' The box height is used for both axes because the preview is square. For example, a
		' 600x400 image gets factor 0.5 and becomes 300x200.
		Dim lStretchFactor As Double = CDbl(pbxPreview.Height) / CDbl(lMax)

		' The drawing uses a copy, which is disposed here. The caller's image stays with its
		' BExMimeFile, and the caller owns the returned bitmap.
		Dim lOldImage As Bitmap = New Bitmap(iSelectedImage)

		Dim lNewImage As Bitmap = New Bitmap(CInt(lWidth * lStretchFactor), CInt(lHeight * lStretchFactor))

		Dim lGraphics As System.Drawing.Graphics = Graphics.FromImage(lNewImage)
		lGraphics.InterpolationMode = InterpolationMode.HighQualityBicubic
		lGraphics.DrawImage(lOldImage, New Rectangle(0, 0, CInt(lWidth * lStretchFactor), CInt(lHeight * lStretchFactor)), New Rectangle(0, 0, lOldImage.Width, lOldImage.Height), System.Drawing.GraphicsUnit.Pixel)
		lGraphics.Dispose()
		lOldImage.Dispose()

		Return lNewImage
	End Function

	Private Sub Expand_Folder(ByVal iMime As Services.BExMimeFile)

		'seach node in tree
		Dim lNode As TreeNodeAdv = GetPathNode(iMime.FullPath)

		If lNode IsNot Nothing Then
			'set selected node in tree
			trvFolders.SelectedNode = lNode
			'fill item arrays for filling listview
			GetMimesFromTree(lNode)
			'fill listview
			FillList()
		End If

		Dim lRootPath As String = Services.PrepareMimePath("/sap/bw/")
		Dim lActualPath As String = Services.PrepareMimePath(iMime.FullPath)

		'...and up-folder button if not /sap/bw
		btnUp.Enabled = Len(lActualPath) > Len(lRootPath)

	End Sub

	Private Sub trvFolders_AfterSelect(ByVal sender As Object, ByVal e As EventArgs) Handles trvFolders.AfterSelect
		Try
			Dim lCurrentNode As TreeNodeAdv = trvFolders.SelectedNode
			If lCurrentNode Is Nothing Then
				Return
			End If
			If lCurrentNode.TagObject IsNot Nothing Then
				Dim lMime As Services.BExMimeFile = CType(lCurrentNode.TagObject, Services.BExMimeFile)
				If lMime.Type = "M_FOLDER" Then
					UpdateNode(lCurrentNode)
				ElseIf lMime.Type.StartsWith("image/") Or lMime.Type.StartsWith("application/") Then
					LoadMime(lCurrentNode)
				Else
					Log.Debug.Fail("not possible?", "")
				End If
			End If
		Catch ex As Exception
			Log.Debug.Exception(ex, Nothing)
		End Try
	End Sub

	Private Sub trvFolders_AfterExpand(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Tools.TreeViewAdvNodeEventArgs) Handles trvFolders.AfterExpand
		Try
			UpdateNode(e.Node)
		Catch ex As Exception
			Log.Debug.Exception(ex, Nothing)
		End Try
	End Sub

	Private Sub UpdateNode(ByVal lCurrentNode As TreeNodeAdv)
		'inform toppart about changing node
		Path = CStr(lCurrentNode.Tag)

		'if Nodes not yet loaded..: load!
		Me.Cursor = Cursors.WaitCursor

		' A folder is fetched only while its sole child is the placeholder, so every folder is
		' read from the service at most once.
		If lCurrentNode.Nodes.Count = 1 Then
			If lCurrentNode.Nodes(0).Text = cLoadingText Then
				'Return the directories using a (remote?) Web Service
				If Not Services.GetFolders(CStr(lCurrentNode.Tag), mFolderArray, mFileArray, mServicesException) Then
					MsgBox("Nodes could not be loaded")
				Else
					FillupTree(Path)
				End If

				'FillupTree will remove and replace Loading node
			End If
		End If
		' Changing folders always clears the preview and the selected image.
		ShowImageProperties(False)

		Me.Cursor = Cursors.Default
	End Sub

	Private Sub LoadMime(ByVal lCurrentNode As TreeNodeAdv)
		'inform toppart about changing node
		Path = CStr(lCurrentNode.Tag)

		'if Nodes not yet loaded..: load!
		Me.Cursor = Cursors.WaitCursor

		If lCurrentNode.TagObject IsNot Nothing Then
			Dim lMime As Services.BExMimeFile = CType(lCurrentNode.TagObject, Services.BExMimeFile)

			'load item from webservice
			If lMime.Image Is Nothing Then
				' The image is fetched once and cached on the node's BExMimeFile. Later selections
				' reuse it without calling the service.
				Dim mUrl As String = CStr(lCurrentNode.Tag)
				Dim lMimeDetail As Services.BExMimeFile
				Dim ex As Exception = Nothing
				lMimeDetail = Services.GetBExMimeFile(mUrl, ex)

				lMime.Image = lMimeDetail.Image
				lMime.Length = lMimeDetail.Length
				' CurrentWidth and CurrentHeight start at the image's full pixel size.
				lMime.CurrentWidth = lMimeDetail.Image.Width
				lMime.CurrentHeight = lMimeDetail.Image.Height
				lMime.Loio = lMimeDetail.Loio
			End If

			'else is already loaded
			SelectedImage = lMime
			ShowImageProperties(True)
		Else
			Log.Debug.Fail("not possible", "")
		End If
		Me.Cursor = Cursors.Default
	End Sub

	Private Sub ShowImageProperties(ByVal iShow As Boolean)
		' A True argument requires mSelectedImage to be set. A False argument clears the preview
		' and the selection.
		If iShow Then
			lblImageName.Text = mSelectedImage.Url
			lblWidthxHeight.Text = CStr(mSelectedImage.CurrentWidth) & " x " & CStr(mSelectedImage.CurrentHeight)
			' CInt rounds to the nearest even number, so 1536 bytes shows 2 KB and 2560 bytes also
			' shows 2 KB.
			lblImageSize.Text = CStr(CInt(mSelectedImage.Length / 1024)) & " KB"
		Else
			If SelectedImage IsNot Nothing Then
				lblImageName.Text = SelectedImage.Url
			Else
				lblImageName.Text = ""
			End If
			lblWidthxHeight.Text = ""
			lblImageSize.Text = ""
			pbxPreview.Image = Nothing
			SelectedImage = Nothing
		End If
	End Sub

	Private Sub btnUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUp.Click
		'get last level folder-path and search corresponding node
		'get the index to first folder.
		'if this is at least the first below the first folder then
		'...select next lower stack for images
		'select next lower node. if this is a subnode of the first folder then....
		'...get its path and refresh toppart and listview.

		'search current actual path in tree
		Dim sPath As String = Services.PrepareMimePath(lblActualPath.Text)
		Dim lNode As TreeNodeAdv = GetPathNode(sPath)

		'if found change path one level up.
		If lNode IsNot Nothing Then
			'if is a file: go one up
			Dim lMime As Services.BExMimeFile = CType(lNode.TagObject, Services.BExMimeFile)
			' When the current path is a file, step to its folder first, so that the parent below
			' is the folder one level up.
			If lMime.Type <> "M_FOLDER" Then
				lNode = lNode.Parent
			End If

			'change one level up
			lMime = CType(lNode.Parent.TagObject, Services.BExMimeFile)

			' If the parent node has no BExMimeFile, nothing changes.
			If lMime IsNot Nothing Then
				'refresh Node
				Expand_Folder(lMime)
				'set selected node
				mSelectedImage = lMime
				ShowImageProperties(False)
			End If
		Else
			MsgBox("Error")
		End If

	End Sub

	Private Sub btnInsert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInsert.Click
		'when an copyResult is generated, the preview stays
		If pbxPreview.Image IsNot Nothing Then
			' DialogResult is set before Close so the caller receives it.
			DialogResult = DialogResult.OK
			' The reported size is the image's own size, not the scaled preview bitmap.
			mSelectedImage.CurrentWidth = mSelectedImage.Image.Width
			mSelectedImage.CurrentHeight = mSelectedImage.Image.Height
		Else
			DialogResult = DialogResult.Cancel
			mSelectedImage = Nothing
		End If
		Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
		DialogResult = DialogResult.Cancel
		Close()
	End Sub

#End Region

#Region "ImimeListview"

	Private Interface IMimeListControl
		Property Filters() As Collection

		Sub InitListView()

		Sub FillList(ByVal iFolders As ArrayList, ByVal iMimes As ArrayList)

		Event Mime_Selected(ByVal iMime As Services.BExMimeFile)
		Event Expand_Folder(ByVal iFolder As Services.BExMimeFile)
	End Interface

#End Region

End Class
End Namespace
