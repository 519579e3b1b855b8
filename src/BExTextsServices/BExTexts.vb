' Checks whether a text resource exists for a named report in the current BW logon language, and
' exposes captions that are read through BExTextPool. DetermineReportStatus builds a one-row
' request table, sends it with an empty result table to RSBEX_TEXTS_GET, and passes the returned
' messages to processFatalMessages. Only after that does it judge the result. The nested constant
' classes give fixed text-type codes and attribute names. The caption properties each pass a text
' report name, an entry number and an English label to BExTextPool.BWTextReport.
Imports com.sap.bi.et.Communication.RSWAD

Imports com.sap.bi.et.Communication

Namespace BExTextsServices
Public Class BExTexts

    Public Class cTextTypes
        Public Const REPORT As String = "REP"
        Public Const MESSAGE As String = "MSG"
        Public Const MESSAGELONGTEXT As String = "MLT"
        Public Const MESSAGELONGHTML As String = "MLH"
        Public Const MESSAGELONGRTF As String = "MLR"
        Public Const CONTROLTEXTS As String = "CTT"
    End Class

    Public Class cAttributes
        Public Const cREPORTNAME As String = "program"
        Public Const cREPKEY As String = "key"
        Public Const cBEXTEXTKEY As String = "bextextkey"
        Public Const cKEY As String = "localkey"
        Public Const cMsgClass As String = "msgclass"
        Public Const cMsgNo As String = "msgno"
    End Class

    ''' <summary>
    ''' Returns -1 when there is no connection, or when the call hands back no text rows, and 0
    ''' otherwise. For example, a connected call that returns one row gives 0.
    ''' </summary>
    Public Shared Function DetermineReportStatus(ByVal iReportName As String) As Integer

        If Not CommunicationFactory.Connected Then
            BExTrace.WriteLine("Load Resources fails due to disconnected")
            DetermineReportStatus = -1
            Exit Function
        End If
        Dim lREPID As String = ""
        Dim lTEXTS As New RSZW_X_TEXTTable()
        Dim lTEXTRESOURCE As New RSZW_X_TEXTRESOURCETable()
        ' The request row is created by the resource table itself, so its type matches that table.
        ' A blank TXTKEY with type "REP", which is the same code as cTextTypes.REPORT, asks for
        ' the report-level entry.
        Dim lCurrentRow As RSZW_X_TEXTRESOURCE = CType(lTEXTRESOURCE.CreateNewRow(), RSZW_X_TEXTRESOURCE)
        lCurrentRow.LANG2 = CommunicationFactory.SAPConnection.BWLanguage
        lCurrentRow.REPORTNAME = iReportName
        lCurrentRow.TXTKEY = ""
        lCurrentRow.TXTTYPE = "REP"
        lTEXTRESOURCE.Add(lCurrentRow)
        ' The object version, mode, reference date and report id all go out empty. lREFERENCE_DATE
        ' is also passed on to the fatal-message check.
        Dim lOBJVERS As String = ""
        Dim lMODE As String = ""
        Dim lREFERENCE_DATE As String = ""
        Dim lerrCounter As Integer 'error information
        Dim lmessages As New BICS_PROV_T_MESSAGE
        CommunicationFactory.RSWAD.RSBEX_TEXTS_GET(lOBJVERS, lMODE, lREFERENCE_DATE, lREPID, lerrCounter, lTEXTS, lTEXTRESOURCE, lmessages)

        ' The messages and error counter returned by the call are handed on before the text table
        ' is inspected.
        BExCATerminalIllness.processFatalMessages(lmessages, lerrCounter, lREFERENCE_DATE, "RSBEX_TEXTS_GET")

        ' An absent table and an empty table both count as a missing resource.
        If lTEXTS Is Nothing OrElse lTEXTS.Count = 0 Then
            DetermineReportStatus = -1 '"Text Resource does not exist"
        Else
            DetermineReportStatus = 0
        End If
    End Function

    ''' <summary>
    ''' Each caption property calls BExTextPool on every read; nothing is cached in this class.
    ''' </summary>
    Friend Shared ReadOnly Property MessageClass() As String
        Get
            Return BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "730", "Message Class")
        End Get
    End Property
    Friend Shared ReadOnly Property MessageNumber() As String
        Get
            Return BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "731", "Message Number")
        End Get
    End Property
    Friend Shared ReadOnly Property Ok() As String
        Get
            Return BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "217", "OK")
        End Get
    End Property
    Friend Shared ReadOnly Property [Type]() As String
        Get
            Return BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "727", "Type")
        End Get
    End Property
    Friend Shared ReadOnly Property Description() As String
        Get
            Return BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "359", "Description")
        End Get
    End Property
    Friend Shared ReadOnly Property MessageDialogDefaultTitle() As String
        Get
            Return BExTextPool.BWTextReport("RSOBJS_DIALOGTEXTS", "901", "Error Messages")
        End Get
    End Property

End Class
End Namespace
