' Stand-in for the RSWAD function group of com.sap.bi.et.Communication: its tables and the calls
' RSBEX_TEXTS_GET, RSBEX_TEXTS_SET (on the stand-in server's textpool.txt) and
' RSBEXTR_CHECK_OBJECTS (the transport check), done locally.
Namespace com.sap.bi.et.Communication.RSWAD

    Public Class BICS_PROV_MESSAGE
        Inherits MessageRow
    End Class
    Public Class BICS_PROV_T_MESSAGE
        Inherits RfcTable(Of BICS_PROV_MESSAGE)
    End Class

    Public Class RSZW_X_TEXT
        Public ENTRY As String = "", REPORTNAME As String = "", LANG2 As String = "", TXTKEY As String = "", TXTTYPE As String = ""
    End Class
    Public Class RSZW_X_TEXTTable
        Inherits RfcTable(Of RSZW_X_TEXT)
    End Class

    Public Class RSZW_X_TEXTRESOURCE
        Public LANG2 As String = "", REPORTNAME As String = "", TXTKEY As String = "", TXTTYPE As String = ""
    End Class
    Public Class RSZW_X_TEXTRESOURCETable
        Inherits RfcTable(Of RSZW_X_TEXTRESOURCE)
    End Class

    Public Class RSBEXTR_S_TLOGO_TRANS
        Public TLOGO As String = "", OBJNM As String = "", TARGET As String = "", DEVCLASS As String = "", TRKORR As String = ""
        Public MAIN_OBJ As String = " ", PACKAGE_REQUIRED As String = " ", REQUEST_REQUIRED As String = " "
        Public DISPLAY_ONLY As String = " ", MAINTAINABLE As String = " "
    End Class
    Public Class RSBEXTR_T_TLOGO_TRANS
        Inherits RfcTable(Of RSBEXTR_S_TLOGO_TRANS)
    End Class

    Public Class RSZWMD_X_MIME
        Public NAME As String = ""
        Public LENGTH As Integer
    End Class
    Public Class RSZWMD_TX_MIME
        Inherits RfcTable(Of RSZWMD_X_MIME)
    End Class

    ''' <summary>A 255-byte line of binary data.</summary>
    Public Class RSZW_BLOBDATA
        Public LINE As Byte() = New Byte(254) {}
    End Class
    Public Class RSZW_T_BLOBDATA
        Inherits RfcTable(Of RSZW_BLOBDATA)
    End Class

    Public Class RSWADProxy

        ''' <summary>
        ''' The text pool rows of the resources asked (an empty field matches all). The rights come back
        ''' in the first two arguments: non-empty means no change / no delete (system.txt's
        ''' TEXTS_NO_CHANGE and TEXTS_NO_DELETE).
        ''' </summary>
        Public Sub RSBEX_TEXTS_GET(ByRef e_no_change As String, ByRef e_no_delete As String, ByRef e_max_message As String, ByRef e_info As String, _
                                   ByRef e_subrc As Integer, ByRef e_t_text As RSZW_X_TEXTTable, ByVal i_t_textresource As RSZW_X_TEXTRESOURCETable, _
                                   ByVal e_t_messages As BICS_PROV_T_MESSAGE)
            Dim lSystem As Dictionary(Of String, String) = StandInServer.ReadSystem
            If lSystem Is Nothing Then Throw New InvalidOperationException("not connected")
            e_no_change = "" : e_no_delete = "" : e_max_message = "" : e_info = "" : e_subrc = 0
            lSystem.TryGetValue("TEXTS_NO_CHANGE", e_no_change)
            lSystem.TryGetValue("TEXTS_NO_DELETE", e_no_delete)
            If e_t_text Is Nothing Then e_t_text = New RSZW_X_TEXTTable
            For Each lRow As String() In StandInServer.ReadRows("textpool.txt")
                For Each lAsked As RSZW_X_TEXTRESOURCE In i_t_textresource
                    If Fits(lAsked.TXTTYPE, lRow, 0) AndAlso Fits(lAsked.REPORTNAME, lRow, 1) AndAlso Fits(lAsked.TXTKEY, lRow, 2) AndAlso Fits(lAsked.LANG2, lRow, 3) Then
                        Dim lText As New RSZW_X_TEXT
                        lText.TXTTYPE = lRow(0) : lText.REPORTNAME = StandInServer.Column(lRow, 1) : lText.TXTKEY = StandInServer.Column(lRow, 2)
                        lText.LANG2 = StandInServer.Column(lRow, 3) : lText.ENTRY = StandInServer.Column(lRow, 4)
                        e_t_text.Add(lText)
                        Exit For
                    End If
                Next
            Next
        End Sub

        ''' <summary>Stores the rows sent into the text pool; an ENTRY of "%DELETE%" deletes the row.</summary>
        Public Sub RSBEX_TEXTS_SET(ByRef e_no_change As String, ByRef e_max_message As String, ByRef e_info As String, ByRef e_subrc As Integer, _
                                   ByVal i_t_text As RSZW_X_TEXTTable, ByVal i_t_textresource As RSZW_X_TEXTRESOURCETable, ByVal e_t_messages As BICS_PROV_T_MESSAGE)
            If StandInServer.ReadSystem Is Nothing Then Throw New InvalidOperationException("not connected")
            Dim lRows As List(Of String()) = StandInServer.ReadRows("textpool.txt")
            For Each lText As RSZW_X_TEXT In i_t_text
                Dim lKey As String() = New String() {lText.TXTTYPE, lText.REPORTNAME, lText.TXTKEY, lText.LANG2}
                lRows.RemoveAll(Function(r) StandInServer.Column(r, 0) = lKey(0) AndAlso StandInServer.Column(r, 1) = lKey(1) AndAlso _
                                            StandInServer.Column(r, 2) = lKey(2) AndAlso StandInServer.Column(r, 3) = lKey(3))
                If lText.ENTRY <> "%DELETE%" Then lRows.Add(New String() {lKey(0), lKey(1), lKey(2), lKey(3), lText.ENTRY})
            Next
            StandInServer.WriteRows("textpool.txt", lRows)
            e_subrc = 0
        End Sub

        ''' <summary>
        ''' The transport check: an object without type or name is rejected; one without a package
        ''' needs a package; one with a package gets the system's transport layer (system.txt's
        ''' TRANSPORT_LAYER) when it has none, and needs a request when it has none. Flags come back
        ''' on the rows and overall ("X" or " ").
        ''' </summary>
        Public Sub RSBEXTR_CHECK_OBJECTS(ByVal i_simulate As String, ByRef e_package_required As String, ByRef e_request_required As String, _
                                         ByRef e_rejected As Integer, ByRef e_message As String, ByRef c_t_objects As RSBEXTR_T_TLOGO_TRANS, _
                                         ByRef e_t_messages As BICS_PROV_T_MESSAGE)
            e_package_required = " " : e_request_required = " " : e_rejected = 0 : e_message = ""
            Dim lLayer As String = ""
            Dim lSystem As Dictionary(Of String, String) = StandInServer.ReadSystem
            If lSystem Is Nothing OrElse Not lSystem.TryGetValue("TRANSPORT_LAYER", lLayer) Then lLayer = ""
            For Each lObject As RSBEXTR_S_TLOGO_TRANS In c_t_objects
                lObject.PACKAGE_REQUIRED = " " : lObject.REQUEST_REQUIRED = " "
                If lObject.TLOGO.Trim = "" OrElse lObject.OBJNM.Trim = "" Then
                    e_rejected += 1
                    Dim lMessage As New BICS_PROV_MESSAGE
                    lMessage.MSGTY = "E" : lMessage.TEXT = "Object without type or name"
                    e_t_messages.Add(lMessage)
                ElseIf lObject.DEVCLASS.Trim = "" Then
                    lObject.PACKAGE_REQUIRED = "X" : e_package_required = "X"
                Else
                    If lObject.TARGET.Trim = "" Then lObject.TARGET = lLayer
                    If lObject.TRKORR.Trim = "" Then lObject.REQUEST_REQUIRED = "X" : e_request_required = "X"
                End If
            Next
            If e_rejected > 0 Then e_message = e_rejected & " object(s) rejected"
        End Sub

        Private Shared Function Fits(ByVal iAsked As String, ByVal iRow As String(), ByVal iIndex As Integer) As Boolean
            Return iAsked Is Nothing OrElse iAsked = "" OrElse iAsked = StandInServer.Column(iRow, iIndex)
        End Function

    End Class

End Namespace
