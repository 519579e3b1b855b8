Imports System.IO
Imports com.sap.bi.et.Common
Imports com.sap.bi.et.Common.appl
Imports com.sap.bi.et.Common.BExMsg
Imports com.sap.bi.et.Communication

Public Class ServiceTests

    ''' <summary>Runs iAct and returns what it wrote to the trace.</summary>
    Private Shared Function Traced(ByVal iAct As Action) As String
        ' Collects Trace output in memory. The listener is removed in Finally even if iAct throws,
        ' so it is attached only during one call.
        Dim lWriter As New StringWriter
        Dim lListener As New TextWriterTraceListener(lWriter)
        Trace.Listeners.Add(lListener)
        Try
            iAct()
        Finally
            Trace.Listeners.Remove(lListener)
        End Try
        Return lWriter.ToString
    End Function

    ' The application error popup shows the tool info and both log-file links; a link opens in the browser.
    <Fact>
    Public Sub AssertPopupShowsToolInfoAndBothLogLinks()
        ' A unique file that does not exist yet; its appearance later proves the link ran.
        Dim lLog As String = Path.Combine(Path.GetTempPath(), "bexlog_" & Guid.NewGuid.ToString("N") & ".log")
        BExAssertMessagePopup.Init("Designer", lLog, "/tmp/second.log", "Designer 7.0")
        BExAssertMessagePopup.DisplaySecondLink = True
        ' The link is opened with the command in BEX_BROWSER, and touch creates the empty file the
        ' link names.
        Environment.SetEnvironmentVariable("BEX_BROWSER", "touch")
        Dim lShown As New List(Of String)
        Drive(Sub() BExAssertMessagePopup.Popup("E-LOAD", "disk full", "details"), _
              Sub(f)
                  For Each lName As String In New String() {"lblToolInfo", "lnkAtt1", "lnkAtt2", "lblID"}
                      Dim lControl As Control = f.Controls.Find(lName, True)(0)
                      ' Hidden controls are recorded as "-", so a missing second link would show
                      ' in the array.
                      lShown.Add(If(lControl.Visible, lControl.Text, "-"))
                  Next
                  Dim lLink As LinkLabel = CType(f.Controls.Find("lnkAtt1", True)(0), LinkLabel)
                  Raise(lLink, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(lLink.Links(0)))
                  FindButton(f, "Continue").PerformClick()
              End Sub)
        Assert.Equal(New String() {"Designer 7.0", lLog, "/tmp/second.log", "Internal Error ID: E-LOAD"}, lShown.ToArray)
        ' The command runs outside the test, so the file is polled for up to 50 times 100 ms, five
        ' seconds.
        For i As Integer = 1 To 50
            If File.Exists(lLog) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(File.Exists(lLog))
    End Sub

    ' Trace lines pass the level set for the application; failed checks pop up, or throw in unit-test mode.
    <Fact>
    Public Sub TraceWritesByLevelAndChecksPopUp()
        ' The level for TESTAPP is read from BEXTRACE_ plus the application name; warning lets
        ' Warning lines through and holds back Info.
        Environment.SetEnvironmentVariable("BEXTRACE_TESTAPP", "warning")
        Log.OpenTrace("TESTAPP")
        Dim lTrace As String = Traced(Sub()
                                          Log.Push(Log.Level.Warning, "disk almost full")
                                          Log.Push(Log.Level.Info, "opened query")
                                      End Sub)
        Assert.Contains("disk almost full", lTrace)
        Assert.Contains("########## --> ", lTrace)
        Assert.DoesNotContain("opened query", lTrace)
        Assert.Equal("TESTAPP", BExTrace.APPPrefix)
        Dim lPopupID As String = ""
        ' Assert with False opens a popup, so it runs through Drive; the action reads the ID and
        ' closes the popup.
        lTrace = Traced(Sub() Drive(Sub() Log.Trace.Assert(False, "query lost"), _
                                    Sub(f)
                                        lPopupID = f.Controls.Find("lblID", True)(0).Text
                                        f.Close()
                                    End Sub))
        Assert.Contains("TRACE ASSERT False - query lost", lTrace)
        ' Without a given ID, the popup shows one containing "A-".
        Assert.Contains("A-", lPopupID)
        Log.Trace.UnitTestsMode = True
        Try
            ' In unit-test mode Kill.Fail throws instead of popping up, and Finally restores the
            ' mode.
            Assert.Throws(Of Exception)(Sub() Log.Kill.Fail("fatal"))
        Finally
            Log.Trace.UnitTestsMode = False
        End Try
    End Sub

    ' Unhandled exceptions of the GUI thread are traced once the handlers are registered.
    <Fact>
    Public Sub UnhandledGuiExceptionsAreTraced()
        Handlers.RegisterUnhandledExceptionsHandlers()
        Try
            Dim lUnhandled As Exception = Nothing
            ' Throwing and catching gives the exception a stack trace, as a real unhandled one
            ' would have.
            Try
                Throw New InvalidOperationException("lost handle")
            Catch ex As Exception
                lUnhandled = ex
            End Try
            ' OnThreadException raises Application.ThreadException as an error on the GUI thread
            ' would, which reaches the registered handler.
            Dim lTrace As String = Traced(Sub() Application.OnThreadException(lUnhandled))
            Assert.Contains("lost handle", lTrace)
        Finally
            ' The handlers are unregistered in Finally so other tests run without them.
            Handlers.UnRegisterUnhandledExceptionsHandlers()
        End Try
    End Sub

    ' Files written from blob rows, entity conversion for a non-Unicode server, day names.
    <Fact>
    Public Sub ClientServicesWriteFilesAndConvertText()
        LogOnTo()
        Dim lFile As String = Path.Combine(Path.GetTempPath(), "bexbuffer_" & Guid.NewGuid.ToString("N"), "out.bin")
        Dim lEntries As New RSWAD.RSZWMD_TX_MIME
        Dim lEntry As New RSWAD.RSZWMD_X_MIME
        ' LENGTH 300 is less than the 2 x 255 = 510 data bytes, so the file is cut at 300 bytes.
        lEntry.NAME = lFile : lEntry.LENGTH = 300
        lEntries.Add(lEntry)
        Dim lData As New RSWAD.RSZW_T_BLOBDATA
        For i As Integer = 0 To 1
            Dim lLine As New RSWAD.RSZW_BLOBDATA
            For j As Integer = 0 To 254
                ' Data byte k = i*255 + j holds k Mod 256; for k = 299 (i = 1, j = 44) that is 43,
                ' the value checked below.
                lLine.LINE(j) = CByte((i * 255 + j) Mod 256)
            Next
            lData.Add(lLine)
        Next
        ' The target folder does not exist yet, so writing the buffer also creates it.
        BExCAServices.WriteClientBuffer(lEntries, lData, Nothing, "")
        Dim lBytes As Byte() = File.ReadAllBytes(lFile)
        Assert.Equal(300, lBytes.Length)
        Assert.Equal(CByte(299 Mod 256), lBytes(299))

        ' Non-ASCII characters become decimal entities: ü is 252 and ß is 223.
        Assert.Equal("Gr&#252;&#223;e", BExCAServices.StringUCEntityEncodeIfNecessary("Grüße"))
        ' Decoding accepts both decimal and hexadecimal (&#xDF;) entities.
        Assert.Equal("Grüße", BExCAServices.StringUCEntityDecodeIfNecessary("Gr&#252;&#xDF;e"))
        ' Malformed entities, with no digits, a non-digit or no terminator, are left as they are.
        Assert.Equal("&#x;1 &#12a &#", BExCAServices.StringUCEntityDecodeIfNecessary("&#x;1 &#12a &#"))
        Assert.Equal("Today", BExCAServices.BExCATextServices.NiceDeltaDayString(Now))
        ' One in the morning of the day before counts as Yesterday.
        Assert.Equal("Yesterday", BExCAServices.BExCATextServices.NiceDeltaDayString(Now.Date.AddDays(-1).AddHours(1)))
        ' Older days fall back to the short date of the current culture.
        Assert.Equal(New Date(2020, 3, 4).ToShortDateString, BExCAServices.BExCATextServices.NiceDeltaDayString(New Date(2020, 3, 4)))
    End Sub

    ' 0 when the report has texts in the connection's language, -1 when not or disconnected.
    <Fact>
    Public Sub ReportTextStatusFollowsTheServersTextPool()
        ' Rows are tab-separated. SALES has an EN text and COSTS only a DE one, while MakeServer
        ' sets the logon language BWLanguage to EN.
        LogOnTo("textpool.txt", "REP" & vbTab & "SALES" & vbTab & "T1" & vbTab & "EN" & vbTab & "Sales" & vbLf & _
                                "REP" & vbTab & "COSTS" & vbTab & "T1" & vbTab & "DE" & vbTab & "Kosten")
        Assert.Equal(0, BExTextsServices.BExTexts.DetermineReportStatus("SALES"))
        Assert.Equal(-1, BExTextsServices.BExTexts.DetermineReportStatus("COSTS"))
        CommunicationFactory.LogOff()
        ' Once logged off, even SALES gives -1.
        Assert.Equal(-1, BExTextsServices.BExTexts.DetermineReportStatus("SALES"))
    End Sub

    ' A localized text for each IO exception kind.
    <Fact>
    Public Sub FileErrorMessagesNameTheKindAndTheFile()
        ' Only the path-too-long text is supplied, and its &2 is replaced by the file name. The
        ' other kinds are checked only by how their text starts.
        LogOnTo("texts.txt", vbTab & "IID_ERRMSG_PATHTOOLONG" & vbTab & "Path too long: &2")
        Assert.StartsWith("File not found: /tmp/a.txt", New BExSB.BExSBMsgFileIOError("/tmp/a.txt", New FileNotFoundException("gone")).MsgDisplayText)
        Assert.StartsWith("Directory not found : /tmp/d", New BExSB.BExSBMsgFileIOError("/tmp/d", New DirectoryNotFoundException("gone")).MsgDisplayText)
        Assert.StartsWith("End of Stream: /tmp/a.txt", New BExSB.BExSBMsgFileIOError("/tmp/a.txt", New EndOfStreamException("eof")).MsgDisplayText)
        Assert.StartsWith("Unauthorized Access at /tmp/a.txt", New BExSB.BExSBMsgFileIOError("/tmp/a.txt", New UnauthorizedAccessException("no")).MsgDisplayText)
        Assert.Equal("Path too long: /tmp/a.txt", New BExSB.BExSBMsgFileIOError("/tmp/a.txt", New PathTooLongException("long")).MsgDisplayText)
    End Sub

End Class
