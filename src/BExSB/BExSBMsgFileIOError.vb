' Builds a critical status bar message from a file exception, picking a localized text by the
' exception's type and passing it the exception message and the file name.
Imports com.sap.bi.et.Communication
Imports System.IO

Namespace BExSB
    Public Class BExSBMsgFileIOError
        Inherits BExSBMsg

        Public Sub New(ByVal ifilename As String, ByVal iException As Exception)
            ' The base constructor sets the critical state first; the text is filled in
            ' afterwards.
            MyBase.New(BExSBMsg.EnumBEXSBState.eCritical)
            SetExceptionText(iException, ifilename)
        End Sub

        Private Sub SetExceptionText(ByVal iEx As Exception, ByVal ifn As String)
            ' Compares exact runtime types, so a subclass of one of these exceptions falls through
            ' to the last branch.
            If (iEx.GetType() Is GetType(FileNotFoundException)) Then
                fRawMsgText = BExTextPool.BWText("IID_ERRMSG_FILENOTFOUND", "File not found: &2 (&1)", New String() {iEx.Message & " &1 ", ifn})
            ElseIf (iEx.GetType() Is GetType(DirectoryNotFoundException)) Then
                fRawMsgText = BExTextPool.BWText("IID_ERRMSG_DIRECTORYNOTFOUND", "Directory not found : &2 (&1)", New String() {iEx.Message & " &1 ", ifn})
            ElseIf (iEx.GetType() Is GetType(EndOfStreamException)) Then
                fRawMsgText = BExTextPool.BWText("IID_ERRMSG_ENDOFSTREAM", "End of Stream: &2 (&1)", New String() {iEx.Message & " &1 ", ifn})
            ElseIf (iEx.GetType() Is GetType(UnauthorizedAccessException)) Then
                fRawMsgText = BExTextPool.BWText("IID_ERRMSG_UNAUTHORIZEDACCESS", "Unauthorized Access at &2 (&1)", New String() {iEx.Message & " &1 ", ifn})
            ElseIf (iEx.GetType() Is GetType(PathTooLongException)) Then
                fRawMsgText = BExTextPool.BWText("IID_ERRMSG_PATHTOOLONG", "PathTooLong: &2 (&1)", New String() {iEx.Message & " &1 ", ifn})
            Else
                ' Any other exception keeps only its own message, without the file name.
                fRawMsgText = iEx.Message
            End If
        End Sub


    End Class
End Namespace
