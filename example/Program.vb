' The example host program: it logs on through the server stand-in (the folder named by
' BEX_SERVER_DIR), shows the library's message box with a few server messages, then the system
' information dialog.
Imports com.sap.bi.et.Common.BExMsg
Imports com.sap.bi.et.Common.BExControls
Imports com.sap.bi.et.Communication

Module Program

    Sub Main()
        Application.EnableVisualStyles()
        CommunicationFactory.LogOn(Nothing, False, BExSAPConnection.BExDebugLevel.None)

        Dim lServerMessages As New RSWAD.BICS_PROV_T_MESSAGE
        For Each lNumber As String In New String() {"100", "101", "102"}
            Dim lRow As New RSWAD.BICS_PROV_MESSAGE
            lRow.MSGID = "EXAMPLE"
            lRow.MSGNO = lNumber
            lRow.MSGTY = If(lNumber = "102", "E", "W")
            lRow.MSGV1 = "ZSALES"
            lRow.TEXT = BExTextPool.BWMessage("EXAMPLE", CInt(lNumber), "", False, New String() {"ZSALES"})
            lServerMessages.Add(lRow)
        Next

        Dim lShowAutomatically As Boolean = CommunicationFactory.BExUserSettings.DisplayMessagesAutomatically
        BExMessageGlobal.BExMsgBox(New BExMessages(lServerMessages, True), "The query could not be saved.", "", Nothing, _
                                   True, "", lShowAutomatically)
        BExSystemProperties.ShowSystemInformation(True)
    End Sub

End Module
