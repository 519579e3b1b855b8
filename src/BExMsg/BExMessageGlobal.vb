' Module-level helpers that show message lists through one shared popup and handle a terminated
' server session by telling the user and then logging off.
Imports System.Windows.Forms
Imports com.sap.bi.et.Communication

Namespace BExMsg

    ''' <exclude />
    Public Module BExMessageGlobal

        Private Const gcReportName As String = "RSOBJS_DIALOGTEXTS"

        ''' <summary>
        ''' Created on the first BExMsgBox call and reused for every later call, so all message
        ''' boxes go through this single popup instance.
        ''' </summary>
        Private mBExMessagePopup As BExMessagePopup

        Public Sub BExMsgBox(ByVal piMessages As IBExMessages, _
                             Optional ByVal piSummaryMessage As String = "", _
                             Optional ByVal piTitle As String = "", _
                             Optional ByVal piParentForm As Form = Nothing, _
                             Optional ByVal piShowFlag As Boolean = False, _
                             Optional ByVal piFlagText As String = "", _
                             Optional ByRef piFlagValue As Boolean = False)
            If mBExMessagePopup Is Nothing Then
                mBExMessagePopup = New BExMessagePopup
            End If
            mBExMessagePopup.Run(piMessages, piSummaryMessage, piTitle, piParentForm, piShowFlag, piFlagText, piFlagValue)
        End Sub

        Public Sub BExMsgHandleFatalServerError()
            Dim lTitle As String = BExTextPool.BWTextReport(gcReportName, "904", "Critical Server Error")
            ' The critical box is modal and appears before logging off, so the user reads it while
            ' the connection is still open; LogOff is skipped when CommunicationFactory reports no
            ' connection.
            MsgBox(BExTextPool.BWTextReport(gcReportName, "905", "The server session was terminated.") & vbCrLf & _
                   BExTextPool.BWTextReport(gcReportName, "906", "The connection is being closed."), _
                   MsgBoxStyle.Critical, lTitle)
            If CommunicationFactory.Connected Then
                CommunicationFactory.LogOff()
            End If
        End Sub

    End Module

End Namespace
