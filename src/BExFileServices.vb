Imports System.IO

''' <summary>File and folder helpers; backslashes in paths are taken as separators.</summary>
Public Class BExFileServices

    ''' <summary>Creates the folder, with its parents, when it does not exist.</summary>
    Public Shared Sub AssurePathExistsFN(ByVal iPath As String)
        If iPath <> "" Then Directory.CreateDirectory(iPath.Replace("\"c, Path.DirectorySeparatorChar))
    End Sub

    ''' <summary>The folder part of a file name.</summary>
    Public Shared Function ExtractPathFull(ByVal iFileName As String) As String
        Return Path.GetDirectoryName(iFileName.Replace("\"c, Path.DirectorySeparatorChar))
    End Function

    ''' <summary>The full name of one of the application's files, in the user's application data folder.</summary>
    Public Shared Function ResolveFilename(ByVal iFileName As String) As String
        Return Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), BExTrace.APPPrefix), iFileName)
    End Function

End Class

''' <summary>Texts shown to the user.</summary>
Public Class BExTextServices

    ''' <summary>An object's name for display: its description with the technical name, or whichever of the two there is.</summary>
    Public Shared Function DisplayText(ByVal iTechName As String, ByVal iDescription As String) As String
        If iDescription = "" OrElse iDescription = iTechName Then Return iTechName
        If iTechName = "" Then Return iDescription
        Return iDescription & " (" & iTechName & ")"
    End Function

End Class

''' <summary>A stream held in memory whose content is read and written as a string (UTF-8).</summary>
Public Class StringStream
    Inherits MemoryStream

    Public Sub New()
    End Sub

    Public Sub New(ByVal iText As String)
        MyBase.New(System.Text.Encoding.UTF8.GetBytes(iText))
    End Sub

    Public Function GetString() As String
        Return System.Text.Encoding.UTF8.GetString(ToArray)
    End Function

End Class
