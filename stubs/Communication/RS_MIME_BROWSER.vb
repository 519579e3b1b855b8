' Stand-in for the RS_MIME_BROWSER function group of com.sap.bi.et.Communication: the MIME
' repository is the stand-in server folder's files (repository path /sap/bw/x = folder's sap/bw/x).
Imports System.IO

Namespace com.sap.bi.et.Communication.RS_MIME_BROWSER

    Public Class BICS_PROV_MESSAGE
        Inherits MessageRow
    End Class
    Public Class BICS_PROV_T_MESSAGE
        Inherits RfcTable(Of BICS_PROV_MESSAGE)
    End Class

    ''' <summary>A repository entry: TYPE is "M_FOLDER" or the file's MIME type.</summary>
    Public Class RSER_X_MIME_URL
        Public URL As String = "", TYPE As String = "", LOIO As String = "", DESCRIPTION As String = ""
        Public LENGTH As Integer
    End Class
    Public Class RSER_X_MIME_URLTable
        Inherits RfcTable(Of RSER_X_MIME_URL)
    End Class

    ''' <summary>A 255-byte piece of the file with the LOIO.</summary>
    Public Class RSER_X_MIME_DATA
        Public LOIO As String = ""
        Public DATA As Byte() = New Byte(254) {}
    End Class
    Public Class RSER_X_MIME_DATATable
        Inherits RfcTable(Of RSER_X_MIME_DATA)
    End Class

    Public Class RS_MIME_BROWSERProxy

        ''' <summary>Lists a repository folder: its files into e_t_files, its folders into e_t_folders (URL = the name).</summary>
        Public Sub RS_BEX_MIME_GET_FOLDERS_FILES(ByVal i_test As Boolean, ByVal i_path As String, ByRef e_t_files As RSER_X_MIME_URLTable, _
                                                 ByRef e_t_folders As RSER_X_MIME_URLTable, ByRef e_info As String, ByRef e_t_messages As BICS_PROV_T_MESSAGE)
            Dim lFolder As String = LocalPath(i_path)
            ' A missing folder fails the call, as the server does.
            If Not Directory.Exists(lFolder) Then Throw New IOException("Folder " & i_path & " does not exist")
            Dim lDirs As String() = Directory.GetDirectories(lFolder)
            Dim lFiles As String() = Directory.GetFiles(lFolder)
            Array.Sort(lDirs, StringComparer.OrdinalIgnoreCase)
            Array.Sort(lFiles, StringComparer.OrdinalIgnoreCase)
            For Each lDir As String In lDirs
                Dim lEntry As New RSER_X_MIME_URL
                lEntry.URL = Path.GetFileName(lDir) : lEntry.TYPE = "M_FOLDER" : lEntry.LOIO = Loio(lDir) : lEntry.DESCRIPTION = lEntry.URL
                e_t_folders.Add(lEntry)
            Next
            For Each lFile As String In lFiles
                Dim lEntry As New RSER_X_MIME_URL
                lEntry.URL = Path.GetFileName(lFile)
                Fill(lEntry, lFile)
                e_t_files.Add(lEntry)
            Next
        End Sub

        ''' <summary>Completes the rows asked for (URL only) and returns the files' bytes in 255-byte DATA rows.</summary>
        Public Sub RS_BEX_GET_MIMES(ByRef c_t_urls As RSER_X_MIME_URLTable, ByRef e_t_data As RSER_X_MIME_DATATable, ByRef e_info As String, ByRef e_t_messages As BICS_PROV_T_MESSAGE)
            For Each lEntry As RSER_X_MIME_URL In c_t_urls
                Dim lFile As String = LocalPath(lEntry.URL)
                If Not File.Exists(lFile) Then
                    Dim lMessage As New BICS_PROV_MESSAGE
                    lMessage.MSGTY = "W" : lMessage.TEXT = "MIME object " & lEntry.URL & " does not exist"
                    e_t_messages.Add(lMessage)
                    Continue For
                End If
                Fill(lEntry, lFile)
                Dim lBytes As Byte() = File.ReadAllBytes(lFile)
                For lOffset As Integer = 0 To lBytes.Length - 1 Step 255
                    Dim lData As New RSER_X_MIME_DATA
                    lData.LOIO = lEntry.LOIO
                    Array.Copy(lBytes, lOffset, lData.DATA, 0, Math.Min(255, lBytes.Length - lOffset))
                    e_t_data.Add(lData)
                Next
            Next
        End Sub

        Private Shared Sub Fill(ByVal iEntry As RSER_X_MIME_URL, ByVal iFile As String)
            iEntry.LOIO = Loio(iFile)
            iEntry.LENGTH = CInt(New FileInfo(iFile).Length)
            iEntry.DESCRIPTION = Path.GetFileNameWithoutExtension(iFile)
            Select Case Path.GetExtension(iFile).ToLowerInvariant
                Case ".gif" : iEntry.TYPE = "image/gif"
                Case ".jpg", ".jpeg" : iEntry.TYPE = "image/jpeg"
                Case ".png" : iEntry.TYPE = "image/png"
                Case ".bmp" : iEntry.TYPE = "image/bmp"
                Case ".css" : iEntry.TYPE = "text/css"
                Case ".htm", ".html" : iEntry.TYPE = "text/html"
                Case Else : iEntry.TYPE = "application/octet-stream"
            End Select
        End Sub

        ''' <summary>The object's id: its path below the server folder.</summary>
        Private Shared Function Loio(ByVal iLocalPath As String) As String
            Return iLocalPath.Substring(StandInServer.Folder.Length).Replace("\", "/").TrimStart("/"c).ToUpperInvariant
        End Function

        Private Shared Function LocalPath(ByVal iRepositoryPath As String) As String
            If StandInServer.Folder = "" Then Throw New InvalidOperationException("not connected")
            Return Path.Combine(StandInServer.Folder, iRepositoryPath.Replace("\", "/").Trim("/"c).Replace("/", Path.DirectorySeparatorChar))
        End Function

    End Class

End Namespace
