Imports System.IO
Imports com.sap.bi.et.Common
Imports com.sap.bi.et.Common.BexMime
Imports com.sap.bi.et.Common.appl

Public Class MimeTests

    ''' <summary>A repository with two images in /sap/bw/Customer and one in /sap/bw/Customer/Logos, beside ALogos.</summary>
    Private Shared Function LogOnToRepository() As String
        ' LogOnTo logs off, sets a new empty server folder as BEX_SERVER_DIR and logs on again, so
        ' every call starts from an empty repository.
        Dim lFolder As String = LogOnTo()
        Dim lCustomer As String = Path.Combine(lFolder, "sap", "bw", "Customer")
        ' CreateDirectory also makes sap, bw and Customer. ALogos is created after Logos, yet the
        ' listings show it first, so they do not follow creation order.
        Directory.CreateDirectory(Path.Combine(lCustomer, "Logos"))
        Directory.CreateDirectory(Path.Combine(lCustomer, "ALogos"))
        ' The pixel sizes are read back later: 40 x 20 in the pickers' size texts, 8 x 8 for
        ' dot.gif and 600 x 300 for the logo.
        SaveImage(Path.Combine(lCustomer, "banner.png"), 40, 20, Drawing.Imaging.ImageFormat.Png)
        SaveImage(Path.Combine(lCustomer, "dot.gif"), 8, 8, Drawing.Imaging.ImageFormat.Gif)
        SaveImage(Path.Combine(lCustomer, "Logos", "logo.png"), 600, 300, Drawing.Imaging.ImageFormat.Png)
        ' Old/2019/old.png gives Logos a sub-folder, so Logos lists as "Old,logo".
        Directory.CreateDirectory(Path.Combine(lCustomer, "Logos", "Old", "2019"))
        SaveImage(Path.Combine(lCustomer, "Logos", "Old", "2019", "old.png"), 10, 10, Drawing.Imaging.ImageFormat.Png)
        Return lFolder
    End Function

    Private Shared Sub SaveImage(ByVal iFile As String, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal iFormat As Drawing.Imaging.ImageFormat)
        Using lImage As New Bitmap(iWidth, iHeight)
            Using lGraphics As Graphics = Graphics.FromImage(lImage)
                lGraphics.Clear(Color.SteelBlue)
                lGraphics.FillEllipse(Brushes.Orange, 0, 0, iWidth, iHeight)
            End Using
            lImage.Save(iFile, iFormat)
        End Using
    End Sub

    ''' <summary>
    ''' Joins the item texts in list order with commas and no spaces, e.g. "Old,logo"; an empty list
    ''' gives an empty string.
    ''' </summary>
    Private Shared Function Items(ByVal iList As ListView) As String
        Dim lTexts As New List(Of String)
        For Each lItem As ListViewItem In iList.Items
            lTexts.Add(lItem.Text)
        Next
        Return String.Join(",", lTexts.ToArray)
    End Function

    ''' <summary>
    ''' Selects each item whose text matches exactly and deselects all others, so a name with no
    ''' match leaves nothing selected.
    ''' </summary>
    Private Shared Sub Choose(ByVal iList As ListView, ByVal iText As String)
        For Each lItem As ListViewItem In iList.Items
            lItem.Selected = (lItem.Text = iText)
        Next
    End Sub

    ' The picker opens on a deeper path, goes up and into folders, previews and returns the chosen image.
    <Fact>
    Public Sub BrowserPicksAnImageFromTheRepository()
        LogOnToRepository()
        Dim lBrowser As New Browser
        ' Opening one level below Customer is what the first record "Logos: Old,logo" checks.
        lBrowser.Path = "/sap/bw/Customer/Logos"
        lBrowser.Filters = New Hashtable
        Dim lSeen As New List(Of String)
        ' The action runs once the dialog shows. ShowDialog returns only after Insert closes it,
        ' and Drive rethrows any exception from the action.
        Dim lResult As DialogResult = Drive(Function() lBrowser.ShowDialog(), _
            Sub(f)
                ' Find searches nested controls and the first match is taken; an absent name
                ' throws on the index.
                Dim lList As ListView = CType(f.Controls.Find("lstMimes", True)(0), ListView)
                ' The folder tree is read late-bound through CObj, so SelectedNode is reached
                ' without a cast to its control type.
                lSeen.Add(CObj(f.Controls.Find("trvFolders", True)(0)).SelectedNode.Text & ": " & Items(lList))
                ' Going up from Logos lists Customer as "ALogos,Logos,banner,dot", with images
                ' shown without their extension.
                CType(f.Controls.Find("btnUp", True)(0), Button).PerformClick()
                lSeen.Add(Items(lList))
                Choose(lList, "Logos")
                ' Raising OnItemActivate acts as a user's activation of the selected item; with
                ' Logos selected it opens that folder.
                Raise(lList, "OnItemActivate", EventArgs.Empty)
                lSeen.Add(Items(lList))
                CType(f.Controls.Find("btnUp", True)(0), Button).PerformClick()
                Choose(lList, "banner")
                ' Selecting banner makes the preview show its size, "40 x 20".
                lSeen.Add(f.Controls.Find("lblWidthxHeight", True)(0).Text)
                FindButton(f, "Insert").PerformClick()
            End Sub)
        Assert.Equal(New String() {"Logos: Old,logo", "ALogos,Logos,banner,dot", "Old,logo", "40 x 20"}, lSeen.ToArray)
        Assert.Equal(DialogResult.OK, lResult)
        ' FullPath is the repository path with forward slashes and the extension, not the disk
        ' path under the server folder.
        Assert.Equal("/sap/bw/Customer/banner.png", lBrowser.SelectedImage.FullPath)
        Assert.Equal(40, lBrowser.SelectedImage.Image.Width)
        ' A path that is not in the repository opens on its nearest folder.
        Dim lMissing As New Browser
        lMissing.Path = "/sap/bw/Customer/Nowhere"
        lMissing.Filters = New Hashtable
        Dim lListed As String = ""
        ' Errors are thrown instead of popped up in this mode, and Finally switches it back so
        ' later tests see the normal mode.
        Log.Trace.UnitTestsMode = True
        Try
            Drive(Function() lMissing.ShowDialog(), _
                  Sub(f)
                      lListed = Items(CType(f.Controls.Find("lstMimes", True)(0), ListView))
                      f.Close()
                  End Sub)
        Finally
            Log.Trace.UnitTestsMode = False
        End Try
        ' Nowhere does not exist, so the listing is that of its parent, Customer.
        Assert.Equal("ALogos,Logos,banner,dot", lListed)
    End Sub

    ''' <summary>
    ''' Like Items, but it appends the third column (SubItems index 2), which holds "N/A" or a size
    ''' such as "40 x 20". An item with fewer sub-items throws.
    ''' </summary>
    Private Shared Function Details(ByVal iList As ListView) As String
        Dim lTexts As New List(Of String)
        For Each lItem As ListViewItem In iList.Items
            lTexts.Add(lItem.Text & " " & lItem.SubItems(2).Text)
        Next
        Return String.Join(",", lTexts.ToArray)
    End Function

    ' The list view picker lists the folder, goes into a sub-folder and back, loads thumbnails with Reload All and returns the image.
    <Fact>
    Public Sub FallBackBrowserListsLoadsThumbnailsAndReturnsTheImage()
        LogOnToRepository()
        Dim lBrowser As New tools.MimeFallBackBrowser
        lBrowser.Path = "/sap/bw/Customer"
        lBrowser.Init()
        Dim lSeen As New List(Of String)
        ' Errors that the picker would pop up are thrown instead.
        Log.Trace.UnitTestsMode = True
        Dim lResult As DialogResult = Drive(Function() lBrowser.ShowDialog(), _
            Sub(f)
                Dim lList As ListView = CType(f.Controls.Find("lstFolder", True)(0), ListView)
                ' Right after opening, every row shows N/A, images included, because no sizes are
                ' loaded yet.
                lSeen.Add(Details(lList))
                Choose(lList, "Logos")
                ' This picker opens a folder on a double click rather than on item activation.
                Raise(lList, "OnDoubleClick", EventArgs.Empty)
                lSeen.Add(Details(lList))
                CType(f.Controls.Find("btnUp", True)(0), Button).PerformClick()
                ' Reload All loads the sizes in the current folder: banner.png becomes 40 x 20 and
                ' dot.gif 8 x 8, while folders stay N/A.
                CType(f.Controls.Find("btnReloadAll", True)(0), Button).PerformClick()
                lSeen.Add(Details(lList))
                ' After an image is shown, a click on a folder and a folder chosen in the path combo do not resize it.
                Choose(lList, "banner.png")
                Choose(lList, "Logos")
                Raise(lList, "OnDoubleClick", EventArgs.Empty)
                Choose(lList, "logo.png")
                Dim lCombo As ComboBox = CType(f.Controls.Find("cmbFolder", True)(0), ComboBox)
                ' Index 1 of the path combo is Customer, as the "Customer: ..." record shows, and
                ' choosing it lists that folder again.
                lCombo.SelectedIndex = 1
                lSeen.Add(lCombo.Text & ": " & Items(lList))
                Choose(lList, "banner.png")
                CType(f.Controls.Find("btnOKOriginal", True)(0), Button).PerformClick()
            End Sub)
        Assert.Equal(New String() {"ALogos N/A,Logos N/A,banner.png N/A,dot.gif N/A", "Old N/A,logo.png N/A", "ALogos N/A,Logos N/A,banner.png 40 x 20,dot.gif 8 x 8", "Customer: ALogos,Logos,banner.png,dot.gif"}, lSeen.ToArray)
        Assert.Equal(DialogResult.OK, lResult)
        Assert.Equal("/sap/bw/Customer/banner.png", lBrowser.SelectedImage.FullPath)
        ' CurrentWidth 40 is banner.png's own width, so the folder clicks and combo change before
        ' OK did not resize it.
        Assert.Equal(40, lBrowser.SelectedImage.CurrentWidth)
        Log.Trace.UnitTestsMode = False
        ' A path that is not in the repository is reported.
        Dim lMissing As New tools.MimeFallBackBrowser
        lMissing.Path = "/sap/bw/Customer/Nowhere"
        Dim lReported As String = ""
        ' Init shows the message itself, so it runs through Drive. The first action reads and
        ' closes the message box; the second closes a further window if one opens.
        Drive(Sub() lMissing.Init(), _
              Sub(f)
                  ' Mono's message box draws its text itself: it is read from the box's field.
                  lReported = CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                  f.Close()
              End Sub, _
              Sub(f) f.Close())
        Assert.Contains("'/sap/bw/Customer/Nowhere' was not found", lReported)
        ' Without a repository the picker says so once.
        LogOnTo()
        Dim lEmpty As New tools.MimeFallBackBrowser
        lEmpty.Path = "/sap/bw/Customer"
        Drive(Sub() lEmpty.Init(), _
              Sub(f)
                  lReported = CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                  f.Close()
              End Sub, _
              Sub(f) f.Close())
        Assert.Contains("'/sap/bw' was not found", lReported)
    End Sub

    ' Folders, files and images from the server; an image dumped to a file.
    <Fact>
    Public Sub ServicesReadTheRepositoryAndDumpAnImage()
        LogOnToRepository()
        Dim lFolders As New ArrayList, lFiles As New ArrayList
        ' The path is given in its bwmimerep: form with a mime segment and a trailing slash;
        ' folders and files fill separate lists.
        Assert.True(Services.GetFolders("bwmimerep:/sap/bw/mime/Customer/", lFolders, lFiles))
        ' Index 1 is Logos because ALogos comes first; FullPath drops the mime segment.
        Assert.Equal("/sap/bw/Customer/Logos", CType(lFolders(1), Services.BExMimeFile).FullPath)
        Assert.Equal("image/gif", CType(lFiles(1), Services.BExMimeFile).Type)
        Dim lLogo As Services.BExMimeFile = Services.GetBExMimeFile("/sap/bw/Customer/Logos/logo.png")
        Assert.Equal(New Size(600, 300), lLogo.Image.Size)
        ' One batch call: the server's message on the missing file is shown once.
        Dim lBoth As Services.BExMimeFileList = Drive(Function() Services.GetBexMimeFiles(New ArrayList(New String() {"/SAP/BW/Customer/banner.png", "/sap/bw/Customer/dot.gif", "/sap/bw/Customer/none.gif"})), Sub(f) f.Close())
        Assert.Equal(2, lBoth.Count)
        Assert.Equal(8, lBoth.GetImage("/sap/bw/Customer/dot.gif").Image.Width)
        Dim lTarget As String = Path.Combine(Path.GetTempPath(), "bexdump_" & Guid.NewGuid.ToString("N"))
        Assert.True(lLogo.DumpImageToFile(lTarget))
        ' The dump mirrors the repository path below the target folder, which did not exist
        ' before.
        Using lDumped As New Bitmap(Path.Combine(lTarget, "sap", "bw", "Customer", "Logos", "logo.png"))
            Assert.Equal(600, lDumped.Width)
        End Using
        ' A path outside /sap/bw falls back to "/sap/bw/"; a path with the mime segment loses it.
        Assert.Equal("/sap/bw/", Services.PrepareMimePath("/elsewhere/x.gif"))
        Assert.Equal("/sap/bw/Customer", Services.PrepareMimePath("/sap/bw/mime/Customer"))
    End Sub

End Class
