Imports com.sap.bi.et.Common
Imports com.sap.bi.et.Common.BExMsg
Imports com.sap.bi.et.Communication

Public Class MessageTests

    ''' <summary>
    ''' The helper builds a row of any message table type and always sets MSGV1 to "Q1". This is the
    ''' value the long texts below substitute for &amp;1.
    ''' </summary>
    Private Shared Function Row(Of T As {MessageRow, New})(ByVal iType As String, ByVal iClass As String, ByVal iNumber As String, ByVal iText As String) As T
        Dim lRow As New T
        lRow.MSGTY = iType : lRow.MSGID = iClass : lRow.MSGNO = iNumber : lRow.TEXT = iText : lRow.MSGV1 = "Q1"
        Return lRow
    End Function

    ' The message box lists the messages; the flag box starts with the caller's value and OK hands it back.
    <Fact>
    Public Sub MessageBoxListsTheMessagesAndHandsBackTheFlag()
        Dim lMessages As New BExMessages
        lMessages.Append(New BExMessage(BExMessageType.Warning, "first"))
        lMessages.Append(New BExMessage(BExMessageType.Error, "second"))
        Dim lFlag As Boolean = True
        Dim lListed As New List(Of String)
        ' The flag goes in as True. The checkbox starts ticked, and OK hands True back in lFlag.
        Drive(Sub() BExMessageGlobal.BExMsgBox(lMessages, "summary", "title", Nothing, True, "flag", lFlag), _
              Sub(f)
                  Assert.Equal("title", f.Text)
                  Dim lList As ListView = CType(f.Controls.Find("lstMessageList", True)(0), ListView)
                  For Each lItem As ListViewItem In lList.Items
                      ' SubItems(3) is the column holding the message text.
                      lListed.Add(lItem.SubItems(3).Text)
                  Next
                  FindButton(f, "OK").PerformClick()
              End Sub)
        Assert.Equal(New String() {"first", "second"}, lListed.ToArray)
        Assert.True(lFlag)
        Assert.True(CommunicationFactory.BExUserSettings.DisplayMessagesAutomatically)
        Dim lTicked As Boolean = True
        lFlag = False
        ' With the flag passed in as False, the checkbox must start unticked.
        Drive(Sub() BExMessageGlobal.BExMsgBox(lMessages, "summary", "title", Nothing, True, "flag", lFlag), _
              Sub(f)
                  lTicked = CType(f.Controls.Find("chkShowAutomatically", True)(0), CheckBox).Checked
                  FindButton(f, "OK").PerformClick()
              End Sub)
        Assert.False(lTicked)
        ' Without the flag box, OK leaves the user setting alone.
        CommunicationFactory.BExUserSettings.DisplayMessagesAutomatically = True
        Drive(Sub() BExMessageGlobal.BExMsgBox(lMessages), Click("OK"))
        Assert.True(CommunicationFactory.BExUserSettings.DisplayMessagesAutomatically)
    End Sub

    ' A double-click writes the message's long text to an HTML file and opens it in the browser.
    <Fact>
    Public Sub DoubleClickOpensTheLongTextInTheBrowser()
        LogOnTo("messages.txt", "RSWAD" & vbTab & "7" & vbTab & "Report &1 locked" & vbTab & "Report &1 is locked by another user.")
        ' The file name is built from the message class and number. It is deleted first, so the
        ' read below sees only this run's file.
        Dim lFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "BExError_RSWAD_7.html")
        IO.File.Delete(lFile)
        Environment.SetEnvironmentVariable("TEMP", Nothing)
        Environment.SetEnvironmentVariable("BEX_BROWSER", "true")
        Dim lTable As New RSWAD.BICS_PROV_T_MESSAGE
        lTable.Add(Row(Of RSWAD.BICS_PROV_MESSAGE)("E", "RSWAD", "7", "Report Q1 locked"))
        Drive(Sub() BExMessageGlobal.BExMsgBox(New BExMessages(lTable, False)), _
              Sub(f)
                  Dim lList As ListView = CType(f.Controls.Find("lstMessageList", True)(0), ListView)
                  lList.Items(0).Selected = True
                  Raise(lList, "OnDoubleClick", EventArgs.Empty)
                  FindButton(f, "OK").PerformClick()
              End Sub)
        ' The file holds the long text with &1 replaced by MSGV1. For example, "Report &1 is
        ' locked by another user." becomes "Report Q1 is locked by another user."
        Assert.Equal("Report Q1 is locked by another user.", IO.File.ReadAllText(lFile))
    End Sub

    ' A call without messages must not hide the list of later calls.
    <Fact>
    Public Sub MessageBoxShowsTheListAgainAfterACallWithoutMessages()
        Dim lVisible As Boolean
        ' A first box with no messages at all, whose effect on the next box is what the test
        ' checks.
        Drive(Sub() BExMessageGlobal.BExMsgBox(New BExMessages, "nothing"), Click("OK"))
        Dim lMessages As New BExMessages
        lMessages.Append(New BExMessage(BExMessageType.Information, "again"))
        Drive(Sub() BExMessageGlobal.BExMsgBox(lMessages), _
              Sub(f)
                  lVisible = f.Controls.Find("lstMessageList", True)(0).Visible
                  FindButton(f, "OK").PerformClick()
              End Sub)
        Assert.True(lVisible)
    End Sub

    ' Server tables become messages classified by type, with their long text from the server.
    <Fact>
    Public Sub ServerMessagesAreClassifiedAndReadTheirLongText()
        LogOnTo("messages.txt", "RSBOLAP" & vbTab & "12" & vbTab & "Query &1 fails" & vbTab & "Query &1 has no data")
        Dim lTable As New RSBOLAP_BICS.BICS_PROV_MESSAGETable
        lTable.Add(Row(Of RSBOLAP_BICS.BICS_PROV_MESSAGE)("W", "RSBOLAP", "12", "Query Q1 fails"))
        lTable.Add(Row(Of RSBOLAP_BICS.BICS_PROV_MESSAGE)("A", "RSBOLAP", "13", "stop"))
        lTable.Add(Row(Of RSBOLAP_BICS.BICS_PROV_MESSAGE)("S", "RSBOLAP", "14", "done"))
        ' The W, A and S rows give three messages. The highest type is Abort, and the first
        ' message reads its long text, "Query &1 has no data", with Q1 put in.
        Dim lMessages As New BExMessages(lTable, True)
        Assert.Equal(3, lMessages.Count)
        Assert.Same(BExMessageType.Abort, lMessages.MaxMessageType)
        Assert.Equal("Query Q1 has no data", lMessages(0).LongText)
        ' One message is dropped as optional and the warning stays first.
        lMessages.DeleteOptionalMessages()
        Assert.Equal(2, lMessages.Count)
        Assert.Same(BExMessageType.Warning, lMessages(0).Type)
    End Sub

    ' Rows of other tables are read by reflection; a failed call without messages gives text 118.
    <Fact>
    Public Sub AnyTableIsReadAndAFailedCallWithoutMessagesGivesText118()
        LogOnTo("texts.txt", "RSOBJS_DIALOGTEXTS" & vbTab & "118" & vbTab & "Server failed")
        Dim lTable As New RS_MIME_BROWSER.BICS_PROV_T_MESSAGE
        lTable.Add(Row(Of RS_MIME_BROWSER.BICS_PROV_MESSAGE)("E", "MIME", "5", "no folder"))
        ' The cast to IEnumerable makes the constructor read the rows by reflection rather than
        ' through a known table type.
        Dim lRead As New BExMessages(CType(lTable, IEnumerable), False)
        Assert.Same(BExMessageType.Error, lRead(0).Type)
        Assert.Equal("MIME", lRead(0).DomainID)
        ' An empty table passed as IEnumerable stands for a failed call. It yields a single Error
        ' message with pool text 118.
        Dim lFailed As New BExMessages(CType(New RS_MIME_BROWSER.BICS_PROV_T_MESSAGE, IEnumerable), False)
        Assert.Equal("Server failed", lFailed(0).Text)
        Assert.Same(BExMessageType.Error, lFailed.MaxMessageType)
        ' An empty RSWAD table, passed without the cast, gives no messages at all.
        Assert.Equal(0, New BExMessages(New RSWAD.BICS_PROV_T_MESSAGE, False).Count)
    End Sub

    <Fact>
    Public Sub MessageTypesAreRankedBySeverity()
        ' Abort ranks above XMessage, yet only XMessage counts as fatal. Error is critical but not
        ' fatal, and an empty list reports Success as its highest type.
        Assert.True(BExMessageType.Abort.IsGreater(BExMessageType.XMessage))
        Assert.True(BExMessageType.Warning.IsGreater(BExMessageType.SystemMessage))
        Assert.True(BExMessageType.Information.DisplayIsOptional)
        Assert.False(BExMessageType.SystemMessage.DisplayIsOptional)
        Assert.True(BExMessageType.Error.IsCriticalError)
        Assert.False(BExMessageType.Error.IsFatalError)
        Assert.True(BExMessageType.XMessage.IsFatalError)
        Assert.Same(BExMessageType.Success, New BExMessages().MaxMessageType)
    End Sub

    ' A critical box, then log off.
    <Fact>
    Public Sub FatalServerErrorLogsOffAfterTheBox()
        LogOnTo()
        Dim lConnectedWhileShown As Boolean
        Drive(Sub() BExMessageGlobal.BExMsgHandleFatalServerError(), _
              Sub(f)
                  ' The connection is read while the box is still open. The log-off must come only
                  ' after OK.
                  lConnectedWhileShown = CommunicationFactory.Connected
                  FindButton(f, "OK").PerformClick()
              End Sub)
        Assert.True(lConnectedWhileShown)
        Assert.False(CommunicationFactory.Connected)
    End Sub

    ' The RFC error report; True when the user aborts.
    <Fact>
    Public Sub FatalMessagesReturnTrueOnAbort()
        Dim lTable As New RSWAD.BICS_PROV_T_MESSAGE
        lTable.Add(Row(Of RSWAD.BICS_PROV_MESSAGE)("E", "RSWAD", "7", "Report &1 locked"))
        ' With the "E" argument two dialogs appear, and the handlers answer them in turn. OK then
        ' Abort makes the call return True.
        Assert.True(Drive(Function() BExCATerminalIllness.processFatalMessages(lTable, 4, "E", "RSBEX_TEXTS_GET"), Click("OK"), Click("Abort")))
        ' With an empty type argument a single dialog appears, and Retry gives False.
        Assert.False(Drive(Function() BExCATerminalIllness.processFatalMessages(lTable, 4, "", "RSBEX_TEXTS_GET"), Click("Retry")))
        ' An empty table with zero and an empty type opens no dialog, since it is not driven, and
        ' returns False.
        Assert.False(BExCATerminalIllness.processFatalMessages(New RZX2.BICS_PROV_T_MESSAGE, 0, ""))
    End Sub

    ' The RFC messages dialog lists MsgInfo and, below it, MsgArray in columns wide enough to read.
    <Fact>
    Public Sub RfcMessagesDialogListsTheMessages()
        Dim lForm As New BExControls.BExfrmRFCMessages
        ' InitDlg runs before the properties are set. The texts are then expected in txtInfo and
        ' lstRFCMsg once the dialog has been shown.
        lForm.InitDlg()
        lForm.MsgInfo = "RFC failed"
        lForm.MsgArray = New String() {"E first", "W RSWAD (7) Report ZQ1 is locked by another user"}
        Drive(Sub() lForm.ShowDialog(), Sub(f) f.Close())
        Assert.Equal("RFC failed", lForm.txtInfo.Text)
        Assert.Equal("E first", lForm.lstRFCMsg.Items(0).Text)
        ' The list must start below the info box, and its first column must be at least as wide as
        ' the longer second row.
        Assert.True(lForm.lstRFCMsg.Top >= lForm.txtInfo.Bottom)
        Assert.True(lForm.lstRFCMsg.Columns(0).Width >= TextRenderer.MeasureText(lForm.lstRFCMsg.Items(1).Text, lForm.lstRFCMsg.Font).Width)
    End Sub

    ' The message form opens with its default title and flag text from the text pool.
    <Fact>
    Public Sub MessageFormOpensWithItsDefaultTexts()
        LogOnTo("texts.txt", "RSOBJS_DIALOGTEXTS" & vbTab & "900" & vbTab & "Server Messages")
        Dim lForm As New BExMessageForm
        Drive(Sub() lForm.ShowDialog(), Sub(f) f.Close())
        ' Only text 900 is put in the pool. The default title comes from it, while the flag text
        ' is expected as fixed English text.
        Assert.Equal("Server Messages", lForm.DefaultTitle)
        Assert.Equal("Open Automatically On New Messages", lForm.DefaultFlagText)
    End Sub

End Class
