''' <summary>
''' The library's shared icons, small (16x16) and large (32x32), by index. The art is not in the
''' tree: every image is a blank placeholder.
''' </summary>
Public Class BExSharedImageList

    Public Enum BExSharedImages As Integer
        Folder3 = 3
        FolderUp = 4
    End Enum

    Private Const cImageCount As Integer = 372
    Private Shared mSmall As ImageList
    Private Shared mLarge As ImageList

    Private Shared Function CreateList(ByVal iSize As Integer) As ImageList
        Dim lList As New ImageList
        lList.ImageSize = New Size(iSize, iSize)
        lList.ColorDepth = ColorDepth.Depth32Bit
        For i As Integer = 1 To cImageCount
            lList.Images.Add(New Bitmap(iSize, iSize))
        Next
        Return lList
    End Function

    Public Shared ReadOnly Property SmallImageList() As ImageList
        Get
            If mSmall Is Nothing Then mSmall = CreateList(16)
            Return mSmall
        End Get
    End Property

    Public Shared ReadOnly Property LargeImageList() As ImageList
        Get
            If mLarge Is Nothing Then mLarge = CreateList(32)
            Return mLarge
        End Get
    End Property

    ''' <summary>The image as an icon; the colour given becomes transparent.</summary>
    Public Shared Function Image2Icon(ByVal iImage As Image, Optional ByVal iTransparent As Color = Nothing) As Icon
        Dim lBitmap As New Bitmap(iImage)
        If Not iTransparent.IsEmpty Then lBitmap.MakeTransparent(iTransparent)
        Return Icon.FromHandle(lBitmap.GetHicon)
    End Function

End Class

Public Class BExImageServices

    ''' <summary>The shared small image of an index, Nothing for a negative one; the second index is not used.</summary>
    Public Shared Function SAPImageBySAPIndex(ByVal iIndex As Integer, ByVal iOverlayIndex As Integer) As Image
        If iIndex < 0 Then Return Nothing
        Return BExSharedImageList.SmallImageList.Images(iIndex)
    End Function

End Class

''' <summary>The host's global data, handed on to dialogs that keep it.</summary>
Public Class BExGlobal
End Class

Namespace BExObjects
    Public Enum BExObjectType As Integer
        Unknown = 0
    End Enum
End Namespace

Namespace BExPanel
    Public Class BExPanel
        Inherits Panel
    End Class
End Namespace
