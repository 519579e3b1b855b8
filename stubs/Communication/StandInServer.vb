' Stand-in for the server behind com.sap.bi.et.Communication: a local folder named by the
' environment variable BEX_SERVER_DIR. Its files:
'   system.txt    NAME<TAB>VALUE            the connection's properties; LogOn fails without it
'   texts.txt     REPORT<TAB>KEY<TAB>TEXT   the text pool (BWText and R3Text use an empty REPORT)
'   messages.txt  CLASS<TAB>NUMBER<TAB>SHORT TEXT<TAB>LONG TEXT
'   textpool.txt  TXTTYPE<TAB>REPORTNAME<TAB>TXTKEY<TAB>LANG2<TAB>ENTRY   (RSBEX_TEXTS_GET/SET)
'   sap/...       the MIME repository: repository path /sap/bw/x is the folder's sap/bw/x
Imports System.IO

Namespace com.sap.bi.et.Communication

    Friend Module StandInServer

        Public ReadOnly Property Folder() As String
            Get
                Dim lFolder As String = Environment.GetEnvironmentVariable("BEX_SERVER_DIR")
                If lFolder Is Nothing Then Return ""
                Return lFolder
            End Get
        End Property

        ''' <summary>The tab-separated lines of a server file; none when there is no server or no such file.</summary>
        Public Function ReadRows(ByVal iFile As String) As List(Of String())
            Dim lRows As New List(Of String())
            Dim lPath As String = FilePath(iFile)
            If lPath Is Nothing OrElse Not File.Exists(lPath) Then Return lRows
            For Each lLine As String In File.ReadAllLines(lPath, Text.Encoding.UTF8)
                If lLine.Trim <> "" Then lRows.Add(lLine.Split(ControlChars.Tab))
            Next
            Return lRows
        End Function

        Public Sub WriteRows(ByVal iFile As String, ByVal iRows As List(Of String()))
            Dim lLines As New List(Of String)
            For Each lRow As String() In iRows
                lLines.Add(String.Join(ControlChars.Tab, lRow))
            Next
            File.WriteAllLines(FilePath(iFile), lLines.ToArray, Text.Encoding.UTF8)
        End Sub

        Public Function FilePath(ByVal iFile As String) As String
            If Folder = "" Then Return Nothing
            Return Path.Combine(Folder, iFile)
        End Function

        ''' <summary>The connection's properties, or Nothing when there is no server to log on to.</summary>
        Public Function ReadSystem() As Dictionary(Of String, String)
            Dim lPath As String = FilePath("system.txt")
            If lPath Is Nothing OrElse Not File.Exists(lPath) Then Return Nothing
            Dim lProperties As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each lRow As String() In ReadRows("system.txt")
                lProperties(lRow(0)) = If(lRow.Length > 1, lRow(1), "")
            Next
            Return lProperties
        End Function

        Public Function Column(ByVal iRow As String(), ByVal iIndex As Integer) As String
            If iIndex < iRow.Length Then Return iRow(iIndex)
            Return ""
        End Function

    End Module

End Namespace
