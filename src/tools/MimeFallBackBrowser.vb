' Modal picker that lets the user browse a mime repository folder tree, preview an image,
' optionally resize it and hand it back through SelectedImage with the chosen width and height.
' Nothing is loaded until Init runs, and Init reads Path, so Path is set first. Init builds the
' tree one level at a time through LoadPathRecursive, CreatePathNode and FillupTree, then mirrors
' the current folder's children into the list view and its ancestor chain into the combo box.
' Folder nodes carry a "Loading..." child until UpdateNode fills them on demand, and LoadMime
' fetches image content once and caches it on the node's BExMimeFile. Tree, list, combo and size
' controls drive each other through events, so the flags mFillingTree, mCausedByListSelection,
' mComboSelfSelection and mSelfRatioUpdate mark changes the code makes itself and keep the
' handlers from re-entering.
Imports com.sap.bi.et.common.appl

Namespace tools
Public Class MimeFallBackBrowser
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Small (16x16) and large thumbnail lists share indexes: every append goes to both, so an
	''' index taken from the small list also picks the matching large image.
	''' </summary>
	Private mSmallImageList As ImageList
	Private mLargeImageList As ImageList
	''' <summary>
	''' True while the constructor or Init runs; the tab handlers then skip writing the registry.
	''' </summary>
	Private mInitializing As Boolean = False
	''' <summary>
	''' Edge length in pixels of the large list icons and of the thumbnails made for them.
	''' </summary>
	Private cLargeImageSize As Integer = 50
	''' <summary>
	''' Text of the placeholder child; UpdateNode treats a node whose only child has this text as
	''' not yet loaded.
	''' </summary>
	Private cLoadingText As String = "Loading..."
	''' <summary>
	''' Filled by each GetFolders call and read by FillTreeOnPathNode, so FillTreeOnPathNode must
	''' follow the GetFolders call for the same path.
	''' </summary>
	Private mFolderArray As ArrayList = New ArrayList
	Private mFileArray As ArrayList = New ArrayList
	Private mServicesException As Exception

	Private mPath As String
	Private mSelectedImage As BExMime.Services.BExMimeFile
	''' <summary>
	''' Number of path segments, after the leading empty ones, that get no tree node: with 1,
	''' "/sap/bw/Mime" maps to a top node "bw" with a child "Mime".
	''' </summary>
	Private mSkipTopNodes As Integer = 1
	''' <summary>
	''' Scale of both trackbars: vertical value v gives a height of v/100000 of the original,
	''' horizontal value h gives a width of (100001 - h)/100000.
	''' </summary>
	Private mMaximumScroll As Integer = 100000
	''' <summary>
	''' Set by FillupTree so that selection and expand events raised while filling are ignored.
	''' </summary>
	Private mFillingTree As Boolean = False
	''' <summary>
	''' Set while the list handler selects a tree node, so AfterSelect loads the image but leaves
	''' the list, and the user's list selection, alone.
	''' </summary>
	Private mCausedByListSelection As Boolean = False
	''' <summary>
	''' Set while FillUpCombo selects items itself, so cmbFolder_SelectedIndexChanged does not
	''' navigate.
	''' </summary>
	Private mComboSelfSelection As Boolean = False
	''' <summary>
	''' Set while code changes sliders or size fields, so their change handlers do not start another
	''' resize.
	''' </summary>
	Private mSelfRatioUpdate As Boolean = False
	<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")> _
	Public Sub New()
		MyBase.New()
		Me.Cursor = Cursors.WaitCursor
		' SelectTabs below runs with this flag set, so the tab change events it raises do not
		' write the restored choice back to the registry.
		mInitializing = True
		'Ziehmlich am Anfang machen!
		InitializeComponent()
		'Reihenfolge!
		SelectTabs()
		' Small and large lists get the folder icon and the generic file icon in the same order,
		' which keeps later appended thumbnail pairs on matching indexes.
		mSmallImageList = New ImageList
		mSmallImageList.ImageSize = New System.Drawing.Size(16, 16)
		mSmallImageList.TransparentColor = Color.Fuchsia
		mSmallImageList.Images.Add(BExSharedImageList.SmallImageList.Images.Item(BExSharedImageList.BExSharedImages.Folder3))         'Index 0
		mSmallImageList.Images.Add(BExSharedImageList.SmallImageList.Images.Item(252))  'Index 1


		mLargeImageList = New ImageList
		mLargeImageList.ImageSize = New System.Drawing.Size(cLargeImageSize, cLargeImageSize)
		mLargeImageList.TransparentColor = Color.Fuchsia
		mLargeImageList.Images.Add(BExSharedImageList.LargeImageList.Images.Item(BExSharedImageList.BExSharedImages.Folder3))
		mLargeImageList.Images.Add(BExSharedImageList.LargeImageList.Images.Item(252))
		SetDialogTexts()
		' The tree and every list view draw from these lists; FillUpList copies tree image indexes
		' straight into list items.
		trvFolders.StateImageList = mSmallImageList
		lstFolder.LargeImageList = mLargeImageList
		lstFolder.SmallImageList = mSmallImageList
		lstFolder.StateImageList = mSmallImageList
		mInitializing = False
		Me.Cursor = Cursors.Default
	End Sub
	''' <summary>
	''' Loads the tree down to Path, fills list and combo, and selects a file if Path names one; any
	''' exception is logged, and the cursor and mInitializing are reset.
	''' </summary>
	Public Sub Init()
		Try
			mInitializing = True
			Me.Cursor = Cursors.WaitCursor
			Path = com.sap.bi.et.common.BexMime.Services.PrepareMimePath(Path)
			Dim lFileName As String = ""
			' A dot in the last segment marks a file: "/sap/bw/Mime/logo.gif" gives lFileName
			' "logo.gif" and sets Path to the folder part up to and including its last slash.
			If Path.Substring(Path.LastIndexOf("/")).IndexOf(".") <> -1 Then
				lFileName = Path.Substring(Path.LastIndexOf("/") + 1)
				Path = Path.Substring(0, Path.LastIndexOf("/") + 1)
			End If
			' Starts with the first two segments; when that level cannot be read LoadPathRecursive
			' rewrites Path, so the list and file selection below work on the rewritten Path.
			LoadPathRecursive(Path, 2)
			FillUpList(Path)
			If (lFileName <> "") Then
				SelectFile(lFileName)
			End If
			' Called directly so panel visibility and layout match the check boxes from the start.
			chkProperties_CheckedChanged(Nothing, Nothing)
			chkFolders_CheckedChanged(Nothing, Nothing)
			Me.Cursor = Cursors.Default
			mInitializing = False
		Catch ex As Exception
			Log.Trace.Exception(ex, Nothing)
			Me.Cursor = Cursors.Default
			mInitializing = False
		End Try
	End Sub
	''' <summary>
	''' Loads every caption from the text pool, each call naming a key pair and an English text; the
	''' top description joins three entries with spaces.
	''' </summary>
	Private Sub SetDialogTexts()
		Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M00", "BEx Mime Browser")
		btnUp.Image = BExSharedImageList.SmallImageList.Images.Item(BExSharedImageList.BExSharedImages.FolderUp)
		txtTopName.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M01", "BEx Mime Browser")
		txtTopDescription.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M02", "Use the Mime folder tree on the left side to select your mime object.") + " " + _
		com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M03", "Images of type GIF, JPG, JPEG are supported.") + " " + _
		com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M04", "You can change image size using the sliders or typing your size directly in the current size fields.")
		chkKeepRatio.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M05", "Keep Ratio")
		lblCurrentHeight.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M06", "Current Height")
		lblCurrentWidth.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M07", "Current Width")
		lblDescription.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M08", "Description")
		lblOriginalHeight.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M09", "Original Height")
		lblOriginalWidth.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M10", "Original Width")
		grpProperties.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M11", "Properties")
		btnCancel.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M12", "Cancel")
		btnOKCurrent.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M13", "Select with Current Size")
		btnOKOriginal.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "485", "Insert")
		lblSize.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M15", "File Size")
		tabPreview.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M18", "Preview")
		tabResizing.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M19", "Resizing")
		tabFolders.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M16", "Folder View")
		tabList.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "M17", "List View")
		grpPath.Text = com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSWADWADTEXTS", "261", "Mime Repository Path")
	End Sub
	''' <summary>
	''' Restores the last tab choices from the registry: 1 picks List and Preview, 2 picks Folders
	''' and Resizing, the values the tab handlers write; any other value keeps the designer's tabs.
	''' </summary>
	Private Sub SelectTabs()
		Dim lResult As Integer
		lResult = com.sap.bi.et.common.BExRegistryServices.RegistryGetInt("COMMON", "MIME_DLG_FOLDER_LIST", 1)
		Select Case lResult
			Case 1
				tbFoldersList.SelectedTab = tabList
			Case 2
				tbFoldersList.SelectedTab = tabFolders

		End Select
		lResult = com.sap.bi.et.common.BExRegistryServices.RegistryGetInt("COMMON", "MIME_DLG_PREV_RESIZE", 1)
		Select Case lResult
			Case 1
				tbPreviewResize.SelectedTab = tabPreview
			Case 2
				tbPreviewResize.SelectedTab = tabResizing
		End Select
	End Sub

#Region "Folder Tree View Recursive Loading"

	''' <summary>
	''' Loads the tree one path level per call: lIndex is how many segments go into the search path,
	''' and each successful level recurses with lIndex + 1 until all segments are used.
	''' </summary>
	Private Sub LoadPathRecursive(ByVal lPath As String, ByVal lIndex As Integer)
		If lPath.EndsWith("/") Then
			lPath = lPath.Substring(0, lPath.Length - 1)
		End If
		Dim lPathSplit As String() = lPath.Split(New Char() {"/"c})
		Dim lPathSplitIndex As Integer = 0
		Dim lMinimumIndex As Integer = 0
		' Leading empty segments come from the leading slash and are skipped.
		While lPathSplit.Length > lPathSplitIndex AndAlso lPathSplit(lPathSplitIndex) = ""
			lPathSplitIndex += 1
			lMinimumIndex += 1
		End While
		Dim lFullSearchPath As String = ""
		' "/sap/bw/Mime" splits into "", "sap", "bw", "Mime"; lIndex 2 builds "/sap/bw", 3 builds
		' "/sap/bw/Mime", and 4 reaches the end of the array and returns.
		For i As Integer = lPathSplitIndex To lIndex + lPathSplitIndex - 1
			If lPathSplit.Length = i Then
				Exit Sub
			End If
			lFullSearchPath += "/" + lPathSplit(i)
		Next
		' Only tests whether the level can be read; FillupTree repeats the call to fill the arrays
		' it uses.
		Dim lResult As Boolean = com.sap.bi.et.common.BexMime.Services.GetFolders(lFullSearchPath, mFolderArray, mFileArray, mServicesException)

		If Not lResult Then
			' Only a failure at the first level falls back to "/sap/bw", once; deeper failures, and
			' a failure of "/sap/bw" itself, show a message and keep the levels already loaded.
			If (lIndex = 2) AndAlso lFullSearchPath <> "/sap/bw" Then
				Path = "/sap/bw"
				LoadPathRecursive(Path, 2)
				Exit Sub
			Else
				MsgBox("Path '" + lFullSearchPath + "' was not found in Mime Repository", MsgBoxStyle.Exclamation, "BEx Mime Browser")
				Exit Sub
			End If
		Else
			If lResult Then
				FillupTree(lFullSearchPath, True)
				' The label swaps the leading "/sap/bw" for "/sap/bw/mime", so "/sap/bw/Mime"
				' shows as "/sap/bw/mime/Mime".
				lblActualPath.Text = ("/sap/bw/mime" + lFullSearchPath.Substring("/sap/bw".Length))
				' Recurses with the full path, not the search path, so the next call adds one more
				' segment.
				LoadPathRecursive(lPath, lIndex + 1)
			End If
		End If
	End Sub
	''' <summary>
	''' Appends the file name to Path and looks up its tree node; if found, the image is loaded and
	''' the node selected, otherwise a message is shown and Path goes back to the folder with a
	''' trailing slash.
	''' </summary>
	Private Sub SelectFile(ByVal lFile As String)
		Path = Path + "/" + lFile
		Dim lFileNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = GetPathNode(Path)
		If Not lFileNode Is Nothing Then
			SelectElementInList(lFileNode)
			LoadMime(lFileNode)
			' Selecting raises AfterSelect, which runs LoadMime again with the image already
			' cached and lists the file's folder.
			trvFolders.SelectedNode = lFileNode
			trvFolders.ActiveNode = lFileNode
		Else
			MsgBox("Image or folder '" + lFile + "' was not found in Mime Repository", MsgBoxStyle.Exclamation, "BEx Mime Browser")
			Path = Path.Substring(0, Path.LastIndexOf("/") + 1)
		End If
	End Sub
	Private Sub SelectElementInList(ByVal lnode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv)
	End Sub
#End Region

#Region "Path/Folder Handling"
	''' <summary>
	''' Setting normalises through PrepareMimePath, updates the path label once that exists and
	''' enables the Up button everywhere except at "/sap/bw".
	''' </summary>
	Public Property Path() As String
		Get
			Return mPath
		End Get
		Set(ByVal value As String)
			mPath = com.sap.bi.et.common.BexMime.Services.PrepareMimePath(value)
			If Not lblActualPath Is Nothing Then
				' Expects the normalised path to start with the seven characters of "/sap/bw";
				' everything after them is shown behind "/sap/bw/mime".
				lblActualPath.Text = "/sap/bw/mime" + mPath.Substring("/sap/bw".Length)
			End If

			If mPath = "/sap/bw/" OrElse mPath = "/sap/bw" Then
				btnUp.Enabled = False
			Else
				btnUp.Enabled = True
			End If
		End Set
	End Property

	''' <summary>
	''' Path without its trailing slash and without a last segment holding a dot:
	''' "/sap/bw/Mime/logo.gif" and "/sap/bw/Mime/" both give "/sap/bw/Mime".
	''' </summary>
	Public ReadOnly Property FolderPath() As String
		Get
			Dim lFolderPath As String = Path
			If (lFolderPath.EndsWith("/")) Then
				lFolderPath = lFolderPath.Substring(0, lFolderPath.Length - 1)
			End If
			If (lFolderPath.Substring(lFolderPath.LastIndexOf("/")).IndexOf(".") > -1) Then
				lFolderPath = lFolderPath.Substring(0, lFolderPath.LastIndexOf("/"))
			End If
			Return lFolderPath
		End Get
	End Property

	''' <summary>
	''' Result of the dialog: after an OK button, the chosen image's BExMimeFile with CurrentWidth
	''' and CurrentHeight set by that button, or Nothing when no image was shown.
	''' </summary>
	Public Property SelectedImage() As BExMime.Services.BExMimeFile
		Get
			Return mSelectedImage
		End Get
		Set(ByVal Value As BExMime.Services.BExMimeFile)
			mSelectedImage = Value
		End Set
	End Property

#End Region

#Region "Nodes"

	''' <summary>
	''' Lists lPath's folders and files, makes sure nodes exist down to lPath, then rebuilds that
	''' node's children; lLoadImages also downloads every file for thumbnails. mFillingTree covers
	''' the whole step so tree events raised by it are ignored.
	''' </summary>
	Private Sub FillupTree(ByVal lPath As String, ByVal iSelectAfterFill As Boolean, Optional ByVal lLoadImages As Boolean = False)
		mFillingTree = True
		' Fills mFolderArray and mFileArray for FillTreeOnPathNode, so no other GetFolders call
		' may come in between.
		Dim lResult As Boolean = com.sap.bi.et.common.BexMime.Services.GetFolders(lPath, mFolderArray, mFileArray, mServicesException)

		If Not lResult Then
			MsgBox("Nodes could not be loaded")
		Else
			CreatePathNode(lPath)
			FillTreeOnPathNode(lPath, iSelectAfterFill, lLoadImages)
		End If
		mFillingTree = False
	End Sub

	''' <summary>
	''' Replaces the children of lPath's node with folder nodes from mFolderArray followed by file
	''' nodes from mFileArray; an error is logged and leaves the node as far as it got.
	''' </summary>
	Private Sub FillTreeOnPathNode(ByVal lPath As String, ByVal iSelectAfterFill As Boolean, ByVal lLoadImages As Boolean)
		Try
			Dim lCurrentFolderNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = GetPathNode(lPath)
			lCurrentFolderNode.Nodes.Clear()
			For Each lMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile In mFolderArray
				Dim lFolderNode As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv(lMimeFile.Url)
				lFolderNode.Tag = lMimeFile.FullPath
				lFolderNode.TagObject = lMimeFile
				lFolderNode.OpenImgIndex = 0
				lFolderNode.ClosedImgIndex = 0
				lFolderNode.NoChildrenImgIndex = 0
				' Each folder gets one placeholder child so the tree shows it as expandable;
				' UpdateNode recognises the placeholder and fills the folder on first use.
				Dim lDummy As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = New Syncfusion.Windows.Forms.Tools.TreeNodeAdv(cLoadingText)
				lDummy.OpenImgIndex = 0
				lDummy.ClosedImgIndex = 0
				lDummy.NoChildrenImgIndex = 0
				lFolderNode.Nodes.Add(lDummy)
				' After the clear only entries of the arrays themselves can collide; the first
				' node with a given text wins, and since folder text is Url and file text is
				' Description, a file whose description equals a folder name is dropped.
				Dim lExists As Boolean = False
				For Each lNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In lCurrentFolderNode.Nodes
					If lNode.Text = lFolderNode.Text Then
						lExists = True
						Exit For
					End If
				Next
				If Not lExists Then
					lCurrentFolderNode.Nodes.Add(lFolderNode)
				End If
			Next

			Dim lBExMimeFileList As com.sap.bi.et.common.BexMime.Services.BExMimeFileList = Nothing
			' All file contents are fetched in one call; without lLoadImages every file keeps the
			' generic icon at index 1.
			If (lLoadImages) Then
				Dim lFileNames As New ArrayList
				For Each lMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile In mFileArray
					lFileNames.Add(lMimeFile.FullPath)
				Next
				lBExMimeFileList = com.sap.bi.et.common.BexMime.Services.GetBexMimeFiles(lFileNames, Nothing)
			End If
			For Each lMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile In mFileArray
				Dim lFileNode As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv(lMimeFile.Description)
				lFileNode.Tag = lMimeFile.FullPath
				If (lBExMimeFileList Is Nothing) Then
					lFileNode.OpenImgIndex = 1
					lFileNode.ClosedImgIndex = 1
					lFileNode.NoChildrenImgIndex = 1
				Else
					Dim lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = lBExMimeFileList.GetImage(lMimeFile.FullPath)
					If (Not (lBExMimeFile Is Nothing)) Then
						' Copies the content into the BExMimeFile that becomes the node's
						' TagObject, so LoadMime later finds Image set and skips the fetch.
						lMimeFile.Image = lBExMimeFile.Image
						lMimeFile.Length = lBExMimeFile.Length
						lMimeFile.Loio = lBExMimeFile.Loio
						Dim lSmallImage As Drawing.Image = lMimeFile.ImageForFitIn(16, 16)
						Dim lLargeImage As Drawing.Image = lMimeFile.ImageForFitIn(cLargeImageSize, cLargeImageSize)
						' Appended to both lists in the same order, so the last index of the small
						' list is also the large thumbnail's index.
						mLargeImageList.Images.Add(lLargeImage)
						mSmallImageList.Images.Add(lSmallImage)
						Dim lImageIndex As Integer = lstFolder.SmallImageList.Images.Count - 1
						lFileNode.OpenImgIndex = lImageIndex
						lFileNode.ClosedImgIndex = lImageIndex
						lFileNode.NoChildrenImgIndex = lImageIndex
					Else
						lFileNode.OpenImgIndex = 1
						lFileNode.ClosedImgIndex = 1
						lFileNode.NoChildrenImgIndex = 1
					End If
				End If

				lFileNode.TagObject = lMimeFile
				Dim lExists As Boolean = False
				For Each lNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In lCurrentFolderNode.Nodes
					If lNode.Text = lFileNode.Text Then
						lExists = True
						Exit For
					End If
				Next
				If Not lExists Then
					lCurrentFolderNode.Nodes.Add(lFileNode)
				End If
			Next
			lCurrentFolderNode.Expand()

			' When called from FillupTree, mFillingTree is still set, so the AfterSelect raised
			' here returns at once.
			If (iSelectAfterFill) Then
				trvFolders.SelectedNode = lCurrentFolderNode
				trvFolders.ActiveNode = lCurrentFolderNode
			End If
		Catch ex As Exception
			Log.Trace.Exception(ex, Nothing)
		End Try
	End Sub

	''' <summary>
	''' Rebuilds the list view from the children of lPath's tree node, each item tagged with the
	''' node's BExMimeFile, then rebuilds the combo; when no node matches, the list keeps its old
	''' items.
	''' </summary>
	Private Sub FillUpList(ByVal lPath As String)
		Dim lCurrentFolderNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = GetPathNode(lPath)
		If Not lCurrentFolderNode Is Nothing Then
			lstFolder.Items.Clear()
			For Each lLVI As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In lCurrentFolderNode.Nodes
				Dim lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = lLVI.TagObject
				Dim lLVIt As New ListViewItem
				lLVIt.Tag = lBExMimeFile
				lLVIt.Text = lBExMimeFile.Url
				' Folders and images reuse the tree node's image index, which the shared image
				' lists make valid in the list; other types keep the default index.
				If lBExMimeFile.Type = "M_FOLDER" Then
					lLVIt.ImageIndex = lLVI.NoChildrenImgIndex
				Else
					If lBExMimeFile.Type.StartsWith("image/") Then
						lLVIt.ImageIndex = lLVI.NoChildrenImgIndex
					End If

				End If
				' Images not loaded yet show "N/A" for dimensions and size until LoadMime or a
				' full reload calls UpdateListItem.
				If (Not lBExMimeFile.Image Is Nothing) Then
					UpdateListItem(lLVIt, lBExMimeFile)
				Else
					Dim lItem As New ListViewItem.ListViewSubItem(lLVIt, lBExMimeFile.Description)
					lLVIt.SubItems.Add(lItem)
					lItem = New ListViewItem.ListViewSubItem(lLVIt, "N/A")
					lLVIt.SubItems.Add(lItem)
					lItem = New ListViewItem.ListViewSubItem(lLVIt, "N/A")
					lLVIt.SubItems.Add(lItem)
				End If
				lstFolder.Items.Add(lLVIt)
			Next
		End If
		FillUpCombo(lPath)
	End Sub

	''' <summary>
	''' Writes the four columns for a loaded image: name, description, "width x height" and length
	''' in bytes; Image must not be Nothing.
	''' </summary>
	Private Sub UpdateListItem(ByVal lItem As ListViewItem, ByVal lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile)
		lItem.SubItems.Clear()
		' Text is set again after the clear so the name column comes before the three appended
		' ones.
		lItem.Text = lBExMimeFile.Url
		Dim lSubItem As New ListViewItem.ListViewSubItem(lItem, lBExMimeFile.Description)
		lItem.SubItems.Add(lSubItem)
		lSubItem = New ListViewItem.ListViewSubItem(lItem, CStr(lBExMimeFile.Image.Width) + " x " + CStr(lBExMimeFile.Image.Height))
		lItem.SubItems.Add(lSubItem)
		lSubItem = New ListViewItem.ListViewSubItem(lItem, CStr(lBExMimeFile.Length))
		lItem.SubItems.Add(lSubItem)
	End Sub

	''' <summary>
	''' Walks from lPath's node up through its parents until a node with the text "root", then adds
	''' the collected BExMimeFile objects outermost first, so the current folder comes last and ends
	''' up selected. mComboSelfSelection is held around each selection so the combo's handler does
	''' not navigate; errors, such as a missing node, are logged.
	''' </summary>
	Private Sub FillUpCombo(ByVal lPath As String)
		Try
			Dim lNodeOfPath As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = GetPathNode(lPath)
			Dim list As ArrayList = New ArrayList
			Dim lNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = lNodeOfPath
			Dim lIndex As Integer = 0
			While (lNode.Text <> "root")
				list.Add(CType(lNode.TagObject, com.sap.bi.et.common.BexMime.Services.BExMimeFile))
				lNode = lNode.Parent
				lIndex += lIndex
				If lIndex > 100 Then
					Exit While
				End If
			End While
			cmbFolder.Items.Clear()
			For i As Integer = list.Count - 1 To 0 Step -1
				Dim lBexMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = CType(list(i), com.sap.bi.et.common.BexMime.Services.BExMimeFile)
				cmbFolder.Items.Add(lBexMimeFile)
				mComboSelfSelection = True
				cmbFolder.SelectedItem = lBexMimeFile
				mComboSelfSelection = False
			Next
		Catch ex As Exception
			Log.Trace.Exception(ex, Nothing)
		End Try
	End Sub

	''' <summary>
	''' Makes sure a tree node exists for every segment of lPath below the skipped top segments,
	''' reusing nodes whose Tag ends with "/" plus the segment and creating the rest as folder
	''' nodes.
	''' </summary>
	Private Sub CreatePathNode(ByVal lPath As String)
		If lPath.EndsWith("/") Then
			lPath = Path.Substring(0, lPath.Length - 1)
		End If
		Dim lPathSplit As String() = lPath.Split(New Char() {"/"c})
		Dim lPathSplitIndex As Integer = 0
		Dim lMinimumIndex As Integer = 0
		While lPathSplit.Length > lPathSplitIndex AndAlso lPathSplit(lPathSplitIndex) = ""
			lPathSplitIndex += 1
			lMinimumIndex += 1
		End While
		' Skips the segments without a node of their own: for "/sap/bw/Mime" the index moves from
		' 1 ("sap") to 2 ("bw").
		For i As Integer = 1 To mSkipTopNodes
			lPathSplitIndex += 1
		Next

		For Each lChildNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In trvFolders.Nodes
			If CStr(lChildNode.Tag).EndsWith("/" + lPathSplit(lPathSplitIndex)) Then
				CreatePathNode(lChildNode, lPathSplit, lPathSplitIndex + 1, lMinimumIndex)
				Exit Sub
			End If
		Next
		Dim lNewChildNode As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv(lPathSplit(lPathSplitIndex))
		trvFolders.Nodes.Add(lNewChildNode)
		lNewChildNode.Tag = ""

		' Builds the Tag from the first segment through this one: for "bw" it grows to "bw/", then
		' "sap/bw/", gets a leading slash and is cut at its last slash to "/sap/bw".
		For i As Integer = lPathSplitIndex To lMinimumIndex Step -1
			lNewChildNode.Tag = (lPathSplit(i) + "/") + CStr(lNewChildNode.Tag)
		Next
		lNewChildNode.Tag = "/" + CStr(lNewChildNode.Tag)
		lNewChildNode.Tag = CStr(lNewChildNode.Tag).Substring(0, CStr(lNewChildNode.Tag).LastIndexOf("/"))

		' A made-up BExMimeFile of type "M_FOLDER" lets the select and list handlers treat the
		' node as a folder; Url is the last Tag segment.
		Dim lBeXMimeFile As New com.sap.bi.et.common.BexMime.Services.BExMimeFile
		lBeXMimeFile.Type = "M_FOLDER"
		lBeXMimeFile.Description = lNewChildNode.Text
		lBeXMimeFile.FullPath = CStr(lNewChildNode.Tag)
		lBeXMimeFile.Url = CStr(lNewChildNode.Tag).Substring(CStr(lNewChildNode.Tag).LastIndexOf("/") + 1)
		lNewChildNode.TagObject = lBeXMimeFile
		lNewChildNode.OpenImgIndex = 43
		lNewChildNode.ClosedImgIndex = 43
		lNewChildNode.NoChildrenImgIndex = 43
		lNewChildNode.Expand()

		CreatePathNode(lNewChildNode, lPathSplit, lPathSplitIndex + 1, lMinimumIndex)
	End Sub

	''' <summary>
	''' Continues one segment per call until lIndex passes the last segment, descending into a
	''' matching child or creating it; for "Mime" under "bw" the Tag becomes "/sap/bw/Mime".
	''' </summary>
	Private Sub CreatePathNode(ByVal lNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv, ByVal lPathSplit As String(), ByVal lIndex As Integer, ByVal lMinimumIndex As Integer)
		If lIndex < lPathSplit.Length Then
			For Each lChildNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In lNode.Nodes
				If CStr(lChildNode.Tag).EndsWith("/" + lPathSplit(lIndex)) Then
					CreatePathNode(lChildNode, lPathSplit, lIndex + 1, lMinimumIndex)
					Exit Sub
				End If
			Next

			Dim lNewChildNode As New Syncfusion.Windows.Forms.Tools.TreeNodeAdv(lPathSplit(lIndex))
			lNode.Nodes.Add(lNewChildNode)
			lNewChildNode.Tag = ""
			For i As Integer = lIndex To lMinimumIndex Step -1
				lNewChildNode.Tag = (lPathSplit(i) + "/") + CStr(lNewChildNode.Tag)
			Next
			lNewChildNode.Tag = "/" + CStr(lNewChildNode.Tag)
			lNewChildNode.Tag = CStr(lNewChildNode.Tag).Substring(0, CStr(lNewChildNode.Tag).LastIndexOf("/"))
			Dim lBeXMimeFile As New com.sap.bi.et.common.BexMime.Services.BExMimeFile
			lBeXMimeFile.Type = "M_FOLDER"
			lBeXMimeFile.Description = lNewChildNode.Text
			lBeXMimeFile.FullPath = CStr(lNewChildNode.Tag)
			lBeXMimeFile.Url = lNewChildNode.Text
			lNewChildNode.TagObject = lBeXMimeFile
			lNewChildNode.OpenImgIndex = 43
			lNewChildNode.ClosedImgIndex = 43
			lNewChildNode.NoChildrenImgIndex = 43
			lNewChildNode.Expand()
			CreatePathNode(lNewChildNode, lPathSplit, lIndex + 1, lMinimumIndex)
		End If
	End Sub

	''' <summary>
	''' Finds the node for lPath with the same segment handling as CreatePathNode, so any path that
	''' method created is found; file nodes match too, since their Tag is the file's FullPath.
	''' </summary>
	Private Function GetPathNode(ByVal lPath As String) As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
		If lPath.EndsWith("/") Then
			lPath = lPath.Substring(0, lPath.Length - 1)
		End If
		Dim lPathSplit As String() = lPath.Split(New Char() {"/"c})
		Dim lPathSplitIndex As Integer = 0
		Dim lMinimumIndex As Integer = 0
		While lPathSplit.Length > lPathSplitIndex AndAlso lPathSplit(lPathSplitIndex) = ""
			lPathSplitIndex += 1
			lMinimumIndex += 1
		End While
		For i As Integer = 1 To mSkipTopNodes
			lPathSplitIndex += 1
		Next

		For Each lChildNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In trvFolders.Nodes
			' A node matches when its Tag ends with the whole segment, with or without a trailing
			' slash; the first match in child order wins. Nothing is returned when no top node
			' matches.
			If CStr(lChildNode.Tag).EndsWith("/" + lPathSplit(lPathSplitIndex) + "/") OrElse CStr(lChildNode.Tag).EndsWith("/" + lPathSplit(lPathSplitIndex)) Then
				Return GetPathNode(lChildNode, lPathSplit, lPathSplitIndex + 1)
			End If
		Next
		Return Nothing
	End Function

	''' <summary>
	''' Returns the node once every segment has been matched, or Nothing as soon as a segment has no
	''' matching child.
	''' </summary>
	Private Function GetPathNode(ByVal lNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv, ByVal lPathSplit As String(), ByVal lIndex As Integer) As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
		If lIndex >= lPathSplit.Length Then
			Return lNode
		End If

		For Each lChildNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv In lNode.Nodes
			If CStr(lChildNode.Tag).EndsWith("/" + lPathSplit(lIndex) + "/") OrElse CStr(lChildNode.Tag).EndsWith("/" + lPathSplit(lIndex)) Then
				Return GetPathNode(lChildNode, lPathSplit, lIndex + 1)
			End If
		Next
		Return Nothing
	End Function

	''' <summary>
	''' Handles a selection in the tree: a folder is filled on demand and listed, an image is loaded
	''' and its folder listed. mSelfRatioUpdate stays set so that resetting the size fields does not
	''' start a resize.
	''' </summary>
	Private Sub trvFolders_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trvFolders.AfterSelect
		If (mFillingTree) Then
			Exit Sub
		End If
		Me.Cursor = Cursors.WaitCursor
		mSelfRatioUpdate = True
		Try
			Dim lCurrentNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = trvFolders.SelectedNode
			If lCurrentNode Is Nothing Then
				Exit Try
			End If
			If Not lCurrentNode.TagObject Is Nothing Then
				Dim lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = lCurrentNode.TagObject
				If lBExMimeFile.Type = "M_FOLDER" Then
					UpdateNode(lCurrentNode, True)
					If mCausedByListSelection = False Then
						FillUpList(lBExMimeFile.FullPath)
					End If
				ElseIf lBExMimeFile.Type.StartsWith("image/") Then
					LoadMime(lCurrentNode)
					If mCausedByListSelection = False Then
						' The folder is the FullPath up to its last slash: "/sap/bw/Mime/logo.gif"
						' lists "/sap/bw/Mime".
						FillUpList(lBExMimeFile.FullPath.Substring(0, lBExMimeFile.FullPath.LastIndexOf("/")))
					End If
				End If
			End If
		Catch ex As Exception
			Log.Trace.Exception(ex, Nothing)
		End Try
		mSelfRatioUpdate = False
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Fills an expanded folder on demand without making it current; UpdateNode sets Path to the
	''' node, so the old Path is restored, though the property panel is still reset for that folder.
	''' </summary>
	Private Sub trvFolders_AfterExpand(ByVal sender As System.Object, ByVal e As Syncfusion.Windows.Forms.Tools.TreeViewAdvNodeEventArgs) Handles trvFolders.AfterExpand
		If mFillingTree Then
			Exit Sub
		End If
		Me.Cursor = Cursors.WaitCursor
		mSelfRatioUpdate = True
		Try
			Dim lOldPath As String = Path
			UpdateNode(e.Node, False)
			Path = lOldPath
		Catch ex As Exception
			Log.Trace.Exception(ex, Nothing)
		End Try
		mSelfRatioUpdate = False
		Me.Cursor = Cursors.Default
	End Sub

#End Region

#Region "List Handling"

	''' <summary>
	''' Single click in the list: a folder is only filled in the tree, keeping Path; an image is
	''' selected in the tree so AfterSelect loads it.
	''' </summary>
	Private Sub lstFolder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFolder.SelectedIndexChanged
		If mFillingTree Then
			Exit Sub
		End If
		Me.Cursor = Cursors.WaitCursor
		mSelfRatioUpdate = True
		Try
			If lstFolder.SelectedItems.Count > 0 Then
				Dim lLocalItem As ListViewItem
				lLocalItem = lstFolder.SelectedItems.Item(0)
				If Not lLocalItem Is Nothing Then

					Dim lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = lLocalItem.Tag
					If lBExMimeFile.Type = "M_FOLDER" Then
						Dim lPath As String = lBExMimeFile.FullPath
						Dim lNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
						lNode = GetPathNode(lPath)
						Dim lOldPath As String = Path
						UpdateNode(lNode, False)
						Path = lOldPath
					ElseIf lBExMimeFile.Type.StartsWith("image/") Then
						Dim lPath As String = lBExMimeFile.FullPath
						Dim lNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
						lNode = GetPathNode(lPath)
						' Keeps AfterSelect from refilling the list, which would clear the
						' selection being handled here.
						mCausedByListSelection = True
						trvFolders.SelectedNode = lNode
						trvFolders.ActiveNode = lNode
						mCausedByListSelection = False
						' Takes over the node's image index, which LoadMime sets to the new
						' thumbnail when it loads the image.
						lLocalItem.ImageIndex = lNode.NoChildrenImgIndex
					End If
				End If
			End If
		Catch ex As Exception
			Log.Trace.Exception(ex, Nothing)
		End Try
		mSelfRatioUpdate = False
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Opening a folder fills and selects its node and lists its content; an image does nothing
	''' here. Enter in the list calls this as well.
	''' </summary>
	Private Sub lstFolder_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFolder.DoubleClick
		If mFillingTree Then
			Exit Sub
		End If
		Me.Cursor = Cursors.WaitCursor
		mSelfRatioUpdate = True
		Try
			If lstFolder.SelectedItems.Count > 0 Then
				Dim lItem As ListViewItem
				lItem = lstFolder.SelectedItems(0)
				If Not lItem Is Nothing Then
					Dim lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = lItem.Tag
					If lBExMimeFile.Type = "M_FOLDER" Then
						Dim lPath As String = lBExMimeFile.FullPath
						Dim lNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv
						lNode = GetPathNode(lPath)
						UpdateNode(lNode, True)
						FillUpList(lPath)
					ElseIf lBExMimeFile.Type.StartsWith("image/") Then
					End If
				End If
			End If
		Catch ex As Exception
			Log.Trace.Exception(ex, Nothing)
		End Try
		mSelfRatioUpdate = False
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Shows or hides the preview panel and redoes the layout; Init calls it with Nothing to apply
	''' the start state.
	''' </summary>
	Private Sub chkProperties_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProperties.CheckedChanged
		pnlPreviewPanel.Visible = chkProperties.Checked
		DoResize()
	End Sub

	Private Sub chkFolders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFolders.CheckedChanged
		pnlFolderPanel.Visible = chkFolders.Checked
		DoResize()
	End Sub

	''' <summary>
	''' Goes to the parent of the current folder: from "/sap/bw/Mime/logo.gif" FolderPath is
	''' "/sap/bw/Mime" and Path becomes "/sap/bw", where the setter disables the button.
	''' </summary>
	Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
		Me.Cursor = Cursors.WaitCursor
		Dim lFolderPath As String = FolderPath
		Path = lFolderPath.Substring(0, lFolderPath.LastIndexOf("/"))
		Dim lPathNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = GetPathNode(Path)
		trvFolders.SelectedNode = lPathNode
		trvFolders.ActiveNode = lPathNode
		' Resets of sliders and size fields in UpdateNode must not be taken as user resizing.
		mSelfRatioUpdate = True
		UpdateNode(lPathNode, True)
		mSelfRatioUpdate = False
		If mCausedByListSelection = False Then
			FillUpList(Path)
		End If

		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' Cycles the list view Large icons, Details, List and back to Large icons; Small icons also
	''' goes to Large icons, and any other view stays.
	''' </summary>
	Private Sub btnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
		Select Case lstFolder.View
			Case View.SmallIcon
				lstFolder.View = View.LargeIcon
			Case View.Details
				lstFolder.View = View.List
			Case View.List
				lstFolder.View = View.LargeIcon
			Case View.LargeIcon
				lstFolder.View = View.Details
		End Select
	End Sub

	''' <summary>
	''' Backspace acts as the Up button and Enter as a double-click; e.Handled stops the list's own
	''' handling of those keys.
	''' </summary>
	Private Sub lstFolder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFolder.KeyDown
		If e.KeyCode = Keys.Back Then
			btnUp_Click(Nothing, Nothing)
			e.Handled = True
		ElseIf e.KeyCode = Keys.Return Then
			lstFolder_DoubleClick(Nothing, Nothing)
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Re-reads the current folder with lLoadImages set, so every file is downloaded and gets a
	''' thumbnail, then rebuilds list and combo with sizes and dimensions filled in.
	''' </summary>
	Private Sub btnReloadAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReloadAll.Click
		Me.Cursor = Cursors.WaitCursor
		FillupTree(FolderPath, False, True)
		FillUpList(FolderPath)
		Me.Cursor = Cursors.Default
	End Sub

	''' <summary>
	''' The user picked an ancestor folder: fill and select its node, then list it; FillUpList
	''' rebuilds the combo under mComboSelfSelection, so this handler does not run again.
	''' </summary>
	Private Sub cmbFolder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFolder.SelectedIndexChanged
		If mComboSelfSelection Then
			Exit Sub
		End If
		Me.Cursor = Cursors.WaitCursor
		mSelfRatioUpdate = True
		Try
			Dim lPath As String = CType(cmbFolder.SelectedItem, com.sap.bi.et.common.BexMime.Services.BExMimeFile).FullPath
			Dim lNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv = GetPathNode(lPath)
			UpdateNode(lNode, True)
			FillUpList(lPath)

		Catch ex As Exception
			Log.Trace.Exception(ex, Nothing)
		End Try
		mSelfRatioUpdate = False
		Me.Cursor = Cursors.Default
	End Sub

#End Region

#Region "Properties Panel"

	Private Sub Browser_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
		DoResize()
	End Sub

	''' <summary>
	''' Splits pnlFull: the right panel gets the full width minus the preview panel when properties
	''' are shown, the list panel gets the right panel minus the folder panel when that is visible,
	''' then the columns are sized.
	''' </summary>
	Private Sub DoResize()
		If chkProperties.Checked Then
			pnlRight.Width = pnlFull.Width - pnlPreviewPanel.Width
		Else
			pnlRight.Width = pnlFull.Width
		End If
		If pnlFolderPanel.Visible Then
			pnlListPanel.Width = pnlRight.Width - pnlFolderPanel.Width
		Else
			pnlListPanel.Width = pnlRight.Width
		End If
		lstFolder_SizeChanged()
	End Sub

	''' <summary>
	''' DoResize calls this, no event does. 22 pixels are held back from the list width; above 400
	''' usable pixels the description takes what name (180), dimension (80) and size (80) leave, so
	''' a 622-pixel list gives 600 usable and a 260-pixel description.
	''' </summary>
	Private Sub lstFolder_SizeChanged()
		Dim lUsableSpace As Integer = lstFolder.Width - 22
		If lUsableSpace > 400 Then
			colName.Width = 180
			colDimension.Width = 80
			colSize.Width = 80
			If lUsableSpace - colSize.Width - colName.Width - colDimension.Width > 0 Then
				colDescription.Width = lUsableSpace - colSize.Width - colName.Width - colDimension.Width
			Else
				colDescription.Width = 100
			End If
		Else
			colName.Width = 180
			colDescription.Width = 100
			colDimension.Width = 80
			colSize.Width = 80
		End If
	End Sub

	''' <summary>
	''' Makes lCurrentNode current: Path becomes its Tag, it is filled when only the placeholder
	''' child is there, and the property panel is reset to a folder state with the folder icon and
	''' size fields disabled.
	''' </summary>
	Private Sub UpdateNode(ByVal lCurrentNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv, ByVal iSelectAfterFill As Boolean)
		Path = lCurrentNode.Tag
		If lCurrentNode.Nodes.Count = 1 AndAlso lCurrentNode.Nodes(0).Text = cLoadingText Then
			FillupTree(Path, iSelectAfterFill)
		End If
		txtDescription.Text = CType(lCurrentNode.TagObject, com.sap.bi.et.common.BexMime.Services.BExMimeFile).Description
		' Minimum drops to 0 before Value is set to 0, because UpdateImagePropertySize leaves
		' Minimum at 1 and a NumericUpDown rejects a value below its minimum.
		txtWidth.Minimum = 0
		txtWidth.Value = 0
		txtHeight.Minimum = 0
		txtHeight.Value = 0
		txtOriginalWidth.Text = "0"
		txtOriginalHeight.Text = "0"
		txtFileSize.Text = "0"
		pctPreviewBox.Image = mLargeImageList.Images(0)
		txtName.Text = CType(lCurrentNode.TagObject, com.sap.bi.et.common.BexMime.Services.BExMimeFile).Url
		txtDimensions.Text = ""
		txtSize.Text = ""
		txtGuid.Text = ""
		lblGuid.Visible = False
		ShowImageProperties(False)
	End Sub

	''' <summary>
	''' Shows lCurrentNode's image: fetches the content once and caches it on the node's
	''' BExMimeFile, adds thumbnails, resets the sliders to full size, fills preview and properties
	''' and updates the list item with the same Url.
	''' </summary>
	Private Sub LoadMime(ByVal lCurrentNode As Syncfusion.Windows.Forms.Tools.TreeNodeAdv)
		Path = lCurrentNode.Tag
		If lCurrentNode.TagObject Is Nothing Then
			Exit Sub
		End If
		Dim lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = CType(lCurrentNode.TagObject, com.sap.bi.et.common.BexMime.Services.BExMimeFile)
		If lBExMimeFile.Image Is Nothing Then
			' Fetched only when not cached; CurrentWidth and CurrentHeight start at the original
			' size.
			Dim lBExMimeFileFull As com.sap.bi.et.common.BexMime.Services.BExMimeFile = com.sap.bi.et.common.BexMime.Services.GetBExMimeFile(CType(lCurrentNode.Tag, String), Nothing)
			lBExMimeFile.Image = lBExMimeFileFull.Image
			lBExMimeFile.Length = lBExMimeFileFull.Length
			lBExMimeFile.CurrentWidth = lBExMimeFileFull.Image.Width
			lBExMimeFile.CurrentHeight = lBExMimeFileFull.Image.Height
			lBExMimeFile.Loio = lBExMimeFileFull.Loio
		End If

		Dim lSmallImage As Drawing.Image = lBExMimeFile.ImageForFitIn(16, 16)
		Dim lLargeImage As Drawing.Image = lBExMimeFile.ImageForFitIn(cLargeImageSize, cLargeImageSize)
		' Each call appends a new pair of thumbnails, even for a cached image, and the node takes
		' the new last index.
		mLargeImageList.Images.Add(lLargeImage)
		mSmallImageList.Images.Add(lSmallImage)
		Dim lImageIndex As Integer = lstFolder.SmallImageList.Images.Count - 1
		lCurrentNode.OpenImgIndex = lImageIndex
		lCurrentNode.ClosedImgIndex = lImageIndex
		lCurrentNode.NoChildrenImgIndex = lImageIndex
		' Both sliders at full size: vertical at the maximum gives a height factor of 1,
		' horizontal at 1 gives a width factor of (100001 - 1) / 100000 = 1.
		trScrollVertical.Value = mMaximumScroll
		trScrollHorizontal.Value = 1
		pctBox.Image = lBExMimeFile.Image
		' pctBox.Tag keeps the original BExMimeFile; the resize methods scale from it and the OK
		' buttons return it.
		pctBox.Tag = lBExMimeFile
		pctBox.Size = New Size(lBExMimeFile.Image.Width, lBExMimeFile.Image.Height)
		Dim Tempheight, Tempwidth As Integer
		Tempheight = pctPreviewBox.Height
		Tempwidth = pctPreviewBox.Width
		pctPreviewBox.Image = lBExMimeFile.ImageForFitIn(Tempwidth, Tempheight)
		txtName.Text = CType(lCurrentNode.TagObject, com.sap.bi.et.common.BexMime.Services.BExMimeFile).Url
		txtDimensions.Text = "Dimensions: " + CStr(lBExMimeFile.Image.Width) + " x " + CStr(lBExMimeFile.Image.Height) + " px"
		txtSize.Text = "File Size: " + CStr(lBExMimeFile.Length) + " Bytes"
		txtGuid.Text = CType(lCurrentNode.TagObject, com.sap.bi.et.common.BexMime.Services.BExMimeFile).Loio
		lblGuid.Visible = True
		txtDescription.Text = lBExMimeFile.Description
		UpdateImagePropertySize()
		ShowImageProperties(True)
		For Each lItem As ListViewItem In lstFolder.Items
			If lItem.Text = lBExMimeFile.Url Then
				UpdateListItem(lItem, lBExMimeFile)
				Exit For
			End If
		Next
	End Sub

	''' <summary>
	''' Size fields can be edited only while an image is shown.
	''' </summary>
	Private Sub ShowImageProperties(ByVal lOn As Boolean)
		txtWidth.Enabled = lOn
		txtHeight.Enabled = lOn
	End Sub

	''' <summary>
	''' Only user scrolling with an image shown resizes. With Keep Ratio the horizontal slider is
	''' mirrored so both factors match: vertical 50000 sets horizontal 50001, and a 400 x 300 image
	''' becomes 200 x 150.
	''' </summary>
	Private Sub trScrollVertical_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trScrollVertical.Scroll
		If Not mSelfRatioUpdate Then
			If Not pctBox.Image Is Nothing Then
				mSelfRatioUpdate = True
				If chkKeepRatio.Checked Then
					trScrollHorizontal.Value = mMaximumScroll + 1 - trScrollVertical.Value
					UpdateBoth()
				Else
					UpdateHeight()
				End If
				mSelfRatioUpdate = False
			End If
		End If
	End Sub

	''' <summary>
	''' Mirror of the vertical handler; without Keep Ratio only the width changes.
	''' </summary>
	Private Sub trScrollHorizontal_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trScrollHorizontal.Scroll
		If Not mSelfRatioUpdate Then
			If Not pctBox.Image Is Nothing Then
				mSelfRatioUpdate = True
				If chkKeepRatio.Checked Then
					trScrollVertical.Value = mMaximumScroll + 1 - trScrollHorizontal.Value
					UpdateBoth()
				Else
					UpdateWidth()
				End If
				mSelfRatioUpdate = False
			End If
		End If
	End Sub

	''' <summary>
	''' Turns a typed width into a horizontal slider position, then resizes as a slider move would.
	''' </summary>
	Private Sub txtWidth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWidth.ValueChanged
		If Not mSelfRatioUpdate Then
			mSelfRatioUpdate = True
			If Not pctBox.Image Is Nothing Then
				Dim lOriginalWidth As Integer = CType(pctBox.Tag, com.sap.bi.et.common.BexMime.Services.BExMimeFile).Image.Width
				Dim lWidth As Integer
				Try
					lWidth = Convert.ToInt32(txtWidth.Value)
				Catch ex As Exception
					txtWidth.Value = lOriginalWidth
					Exit Sub
				End Try
				' Widths above the original are capped at it, and the slider goes to 1, which is
				' full width.
				If lWidth > lOriginalWidth Then
					txtWidth.Value = lOriginalWidth
					trScrollHorizontal.Value = mMaximumScroll + 1 - mMaximumScroll
				Else
					' Fraction of the original scaled to the slider range: 200 of 400 gives 50000,
					' stored inverted as horizontal 50001; a result of 0 is raised to 1.
					Dim lSliderValue As Integer = lWidth / lOriginalWidth * mMaximumScroll

					If lSliderValue = 0 Then
						lSliderValue = 1
					End If
					trScrollHorizontal.Value = mMaximumScroll + 1 - lSliderValue
				End If
				If chkKeepRatio.Checked Then
					trScrollVertical.Value = mMaximumScroll + 1 - trScrollHorizontal.Value
					UpdateBoth()
				Else
					UpdateWidth()
				End If
				mSelfRatioUpdate = False
			End If
		End If
	End Sub

	''' <summary>
	''' Same as the width handler for height, but the vertical slider is not inverted: 150 of 300
	''' sets it to 50000, and heights above the original set it to the maximum.
	''' </summary>
	Private Sub txtHeight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHeight.ValueChanged
		If Not mSelfRatioUpdate Then
			mSelfRatioUpdate = True
			If Not pctBox.Image Is Nothing Then
				Dim lOriginalHeight As Integer = CType(pctBox.Tag, com.sap.bi.et.common.BexMime.Services.BExMimeFile).Image.Height
				Dim lHeight As Integer
				Try
					lHeight = Convert.ToInt32(txtHeight.Value)
				Catch ex As Exception
					txtHeight.Value = lOriginalHeight
					Exit Sub
				End Try
				If lHeight > lOriginalHeight Then
					txtHeight.Value = lOriginalHeight
					trScrollVertical.Value = mMaximumScroll
				Else
					Dim lSliderValue As Integer = lHeight / lOriginalHeight * mMaximumScroll
					If lSliderValue = 0 Then
						lSliderValue = 1
					End If
					trScrollVertical.Value = lSliderValue
				End If
				If chkKeepRatio.Checked Then
					trScrollHorizontal.Value = mMaximumScroll + 1 - trScrollVertical.Value
					UpdateBoth()
				Else
					UpdateHeight()
				End If

				mSelfRatioUpdate = False
			End If
		End If
	End Sub

	''' <summary>
	''' Scales the original image's height by vertical/100000 and keeps the current width: 300
	''' pixels high at 50000 gives 150. Thumbnails are always made from the original image, so
	''' repeated resizing does not pile up losses.
	''' </summary>
	Private Sub UpdateHeight()
		Dim lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = CType(pctBox.Tag, com.sap.bi.et.common.BexMime.Services.BExMimeFile)
		pctBox.SizeMode = PictureBoxSizeMode.Normal
		Dim lNewHeight As Integer = lBExMimeFile.Image.Height * (trScrollVertical.Value / mMaximumScroll)
		pctBox.Image = lBExMimeFile.Image.GetThumbnailImage(pctBox.Image.Width, lNewHeight, Nothing, New IntPtr())
		pctBox.Size = New Size(pctBox.Image.Width, lNewHeight)
		UpdateImagePropertySize()
	End Sub

	''' <summary>
	''' Width counterpart with factor (100001 - horizontal) / 100000: horizontal 50001 halves a
	''' 400-pixel width to 200, and the shown height stays.
	''' </summary>
	Private Sub UpdateWidth()
		Dim lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = CType(pctBox.Tag, com.sap.bi.et.common.BexMime.Services.BExMimeFile)
		pctBox.SizeMode = PictureBoxSizeMode.Normal
		Dim lNewWidth As Integer = lBExMimeFile.Image.Width * ((mMaximumScroll + 1 - trScrollHorizontal.Value) / mMaximumScroll)
		pctBox.Image = lBExMimeFile.Image.GetThumbnailImage(lNewWidth, pctBox.Image.Height, Nothing, New IntPtr())
		pctBox.Size = New Size(lNewWidth, pctBox.Image.Height)
		UpdateImagePropertySize()
	End Sub

	''' <summary>
	''' Applies both factors at once; with Keep Ratio the mirrored sliders make them equal.
	''' </summary>
	Private Sub UpdateBoth()
		Dim lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = CType(pctBox.Tag, com.sap.bi.et.common.BexMime.Services.BExMimeFile)
		pctBox.SizeMode = PictureBoxSizeMode.Normal
		Dim lNewWidth As Integer = lBExMimeFile.Image.Width * ((mMaximumScroll + 1 - trScrollHorizontal.Value) / mMaximumScroll)
		Dim lNewHeight As Integer = lBExMimeFile.Image.Height * (trScrollVertical.Value / mMaximumScroll)
		pctBox.Image = lBExMimeFile.Image.GetThumbnailImage(lNewWidth, lNewHeight, Nothing, New IntPtr())
		pctBox.Size = New Size(lNewWidth, lNewHeight)
		UpdateImagePropertySize()
	End Sub

	''' <summary>
	''' Mirrors original and current size into the property fields; errors are logged.
	''' </summary>
	Private Sub UpdateImagePropertySize()
		Try
			Dim lBExMimeFile As com.sap.bi.et.common.BexMime.Services.BExMimeFile = CType(pctBox.Tag, com.sap.bi.et.common.BexMime.Services.BExMimeFile)
			txtOriginalWidth.Text = lBExMimeFile.Image.Width
			txtOriginalHeight.Text = lBExMimeFile.Image.Height
			' Maximum is raised to the larger of shown and original size before Value is set, so
			' the assignment stays in range, and Minimum then becomes 1. Setting Value raises
			' ValueChanged, which does nothing while mSelfRatioUpdate is set.
			Dim lWidth As Integer = Math.Max(pctBox.Image.Width, lBExMimeFile.Image.Width)
			txtWidth.Maximum = lWidth
			txtWidth.Value = pctBox.Image.Width
			txtWidth.Minimum = 1
			Dim lHeight As Integer = Math.Max(pctBox.Image.Height, lBExMimeFile.Image.Height)
			txtHeight.Maximum = lHeight
			txtHeight.Value = pctBox.Image.Height
			txtHeight.Minimum = 1
			txtFileSize.Text = CStr(lBExMimeFile.Length)
		Catch ex As Exception
			Log.Trace.Exception(ex, Nothing)
		End Try
	End Sub

	''' <summary>
	''' Returns the shown image at its original size; the BExMimeFile is the node's own object, so
	''' its CurrentWidth and CurrentHeight change there too. Without an image the dialog ends as
	''' Cancel.
	''' </summary>
	Private Sub btnOKOriginal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOKOriginal.Click
		If Not pctBox.Image Is Nothing Then
			Me.DialogResult = DialogResult.OK
			mSelectedImage = pctBox.Tag
			mSelectedImage.CurrentWidth = mSelectedImage.Image.Width
			mSelectedImage.CurrentHeight = mSelectedImage.Image.Height
		Else
			Me.DialogResult = DialogResult.Cancel
			mSelectedImage = Nothing
		End If
		Me.Close()
	End Sub

	''' <summary>
	''' Returns the image at the size shown in pctBox, for example 200 x 150 after halving 400 x
	''' 300.
	''' </summary>
	Private Sub btnOKCurrent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOKCurrent.Click
		If Not pctBox.Image Is Nothing Then
			Me.DialogResult = DialogResult.OK
			mSelectedImage = pctBox.Tag
			mSelectedImage.CurrentWidth = pctBox.Image.Width
			mSelectedImage.CurrentHeight = pctBox.Image.Height
		Else
			Me.DialogResult = DialogResult.Cancel
			mSelectedImage = Nothing
		End If
		Me.Close()
	End Sub

	''' <summary>
	''' Leaves SelectedImage as it was.
	''' </summary>
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = DialogResult.Cancel
		Me.Close()
	End Sub

#End Region

	''' <summary>
	''' Stores the chosen tab as 1 (List) or 2 (Folders), the values SelectTabs reads; skipped while
	''' mInitializing so restoring the tab does not write it back.
	''' </summary>
	Private Sub tbFoldersList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbFoldersList.SelectedIndexChanged
		If mInitializing Then
			Exit Sub
		End If
		If tbFoldersList.SelectedTab Is tabList Then
			com.sap.bi.et.common.BExRegistryServices.RegistrySetInt("COMMON", "MIME_DLG_FOLDER_LIST", 1I)
		ElseIf tbFoldersList.SelectedTab Is tabFolders Then
			com.sap.bi.et.common.BExRegistryServices.RegistrySetInt("COMMON", "MIME_DLG_FOLDER_LIST", 2I)
		Else
			Diagnostics.Trace.Fail("NIY")
		End If
	End Sub

	''' <summary>
	''' Stores preview as 1 and resizing as 2, and shows the resizing controls and the current-size
	''' OK button only on the resizing tab.
	''' </summary>
	Private Sub tbPreviewResize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPreviewResize.SelectedIndexChanged
		If mInitializing Then
			Exit Sub
		End If
		If tbPreviewResize.SelectedTab Is tabPreview Then
			com.sap.bi.et.common.BExRegistryServices.RegistrySetInt("COMMON", "MIME_DLG_PREV_RESIZE", 1I)
			SetResizingVisible(False)
		ElseIf tbPreviewResize.SelectedTab Is tabResizing Then
			com.sap.bi.et.common.BExRegistryServices.RegistrySetInt("COMMON", "MIME_DLG_PREV_RESIZE", 2I)
			SetResizingVisible(True)
		Else
			Diagnostics.Trace.Fail("NIY")
		End If
	End Sub

	Private Sub SetResizingVisible(ByVal lOn As Boolean)
		btnOKCurrent.Enabled = lOn
		lblCurrentHeight.Visible = lOn
		lblCurrentWidth.Visible = lOn
		txtHeight.Visible = lOn
		txtWidth.Visible = lOn
		chkKeepRatio.Visible = lOn
		lblPxCW.Visible = lOn
		lblPxCH.Visible = lOn
	End Sub

End Class
End Namespace
