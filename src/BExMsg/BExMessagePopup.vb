' Shows a modal dialog that lists messages with severity icons, an optional summary line and an
' optional checkbox whose state goes back to the caller. Run fills the form through the
' parameterized Init, then blocks in ShowDialog. That Init chooses the title, sets the summary,
' loads the list through SetMessages and sets up the checkbox. The parameterless constructor sets
' only the localized captions. Each list item keeps its message in Tag, so a double click can
' write that message's long text to a temporary HTML file and open it in the configured browser.
Option Strict On
Option Explicit On 

Imports com.sap.bi.et.Communication
Imports com.sap.bi.et.common.BExTextsServices

Namespace BExMsg
<System.CLSCompliant(False)> _
Partial Friend Class BExMessagePopup
    Inherits Form

    ''' <summary>
    ''' Text report used for every pool lookup here. Keys 900 (title), 901 (checkbox text) and 903
    ''' (missing long text) each come with a default text.
    ''' </summary>
    Private Const gcTextReportName As String = "RSOBJS_DIALOGTEXTS"
    ''' <summary>
    ''' Holds the collection passed to the most recent SetMessages call.
    ''' </summary>
    Private pMessages As IBExMessages

#Region "Public Methods"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Run
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Run(ByVal piMessages As IBExMessages, _
                             ByVal piSummaryMessage As String, _
                             ByVal piTitle As String, _
                             ByVal piParentForm As Form, _
                             ByVal piShowFlag As Boolean, _
                             ByVal piFlagText As String, _
                             ByRef piFlagValue As Boolean)

        ' Init receives piFlagValue by value, only to seed the checkbox. The caller's variable is
        ' written back after the dialog closes.
        Me.Init(piMessages, piSummaryMessage, piTitle, piParentForm, piShowFlag, piFlagText, piFlagValue)
        Me.ShowDialog()

        ' When the checkbox is hidden, the caller's flag stays as it was. Otherwise it gets the
        ' checkbox state, however the dialog was closed.
        If piShowFlag Then
            piFlagValue = Me.chkShowAutomatically.Checked
        End If

    End Sub

#End Region

#Region "Public Methods"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        ' The parameterless Init must come after InitializeComponent, because it sets captions on
        ' the controls that call creates.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Init()
    End Sub

#End Region

#Region "Private Methods"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' cmdOk_Click
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' The checkbox state is stored only when OK is clicked and the checkbox is shown; closing
        ' by the title bar skips this.
        If Me.chkShowAutomatically.Visible Then com.sap.bi.et.Communication.CommunicationFactory.BExUserSettings.DisplayMessagesAutomatically = Me.chkShowAutomatically.Checked
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' lstMessageList_DoubleClick
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub lstMessageList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMessageList.DoubleClick
        Try
            If Not lstMessageList.SelectedItems(0) Is Nothing Then
                ' Tag was set to the message in SetMessages, so the cast recovers the message
                ' behind the selected row.
                Dim item As IBExMessage = CType(lstMessageList.SelectedItems(0).Tag, IBExMessage)
                Dim fname As String = CreateHelpFile(item)

                ' The path is wrapped in quotes so that a temp folder containing spaces reaches
                ' the browser as one argument.
                System.Diagnostics.Process.Start(CommunicationFactory.DefaultBrowser, """" & fname & """")
            End If
        Catch exp As Exception
            ' The failure is written to Trace and flushed before the exception is thrown again, so
            ' the log keeps it even if nothing above handles it.
            System.Diagnostics.Trace.WriteLine("BExMessagePopup.lstMessageList_DoubleClick: " + exp.Message)
            System.Diagnostics.Trace.Flush()
            Throw exp
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Init texts
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub Init()

        Me.cmdOk.Text = BExTexts.Ok
        Me.clhType.Text = BExTexts.Type
        Me.clhMsgClass.Text = BExTexts.MessageClass
        Me.clhNumber.Text = BExTexts.MessageNumber
        Me.clhDescription.Text = BExTexts.Description
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Init all components
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub Init(ByVal piMessages As IBExMessages, _
                      ByVal piSummaryMessage As String, _
                      ByVal piTitle As String, _
                      ByVal piParentForm As Form, _
                      ByVal piShowFlag As Boolean, _
                      ByVal piFlagText As String, _
                      ByVal piFlagValue As Boolean)

        ' Title precedence is an explicit title, then the parent form's caption, then pool text
        ' 900 with its default.
        If piTitle = "" Then
            If piParentForm Is Nothing Then
                Me.Text = BExTextPool.BWTextReport(gcTextReportName, "900", "Messages")
            Else
                Me.Text = piParentForm.Text
            End If
        Else
            Me.Text = piTitle
        End If

        'summary message
        Me.lblSummaryMessage.Text = piSummaryMessage
        ' An empty summary hides the label, so no blank line is left in the dialog.
        Me.lblSummaryMessage.Visible = Not piSummaryMessage = ""

        'message list
        SetMessages(piMessages)

        'user flag
        Me.chkShowAutomatically.Visible = piShowFlag
        ' The checked state is set even when the checkbox is hidden. Run then ignores it because
        ' piShowFlag is false.
        Me.chkShowAutomatically.Checked = piFlagValue
        If piShowFlag Then
            Me.chkShowAutomatically.Text = piFlagText
            ' The test runs after the assignment, so both an empty and a Nothing flag text fall
            ' back to pool text 901.
            If Me.chkShowAutomatically.Text = "" Then
                Me.chkShowAutomatically.Text = BExTextPool.BWTextReport(gcTextReportName, "901", "Open automatically on new messages")
            End If
        End If
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Sets the Message list
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub SetMessages(ByVal piMessages As IBExMessages)

        pMessages = piMessages

        Dim item As ListViewItem
        Dim messageItem As IBExMessage
        Dim msgNumber As Integer
        Dim messageType As Integer
        ' Starts below every icon index, so the first message always raises it.
        Dim maxMessageType As Integer = -1

        Me.lstMessageList.Items.Clear()

        ' Leaving early also skips the logo update, so pctLogo keeps whatever image it had before.
        If pMessages Is Nothing OrElse pMessages.Count = 0 Then
            Me.lstMessageList.Visible = False
            Exit Sub
        End If
        Me.lstMessageList.Visible = True

        For Each messageItem In pMessages
            'enable the message list for user session access check (for archiving)
            If messageItem.Number = "863" And messageItem.DomainID = "BRAIN" Then
                Me.lstMessageList.Visible = True
            End If

            'icon index
            Select Case messageItem.Type.AsEnum
                Case BExMessageType.Enum.Success, BExMessageType.Enum.Information
                    messageType = 0
                Case BExMessageType.Enum.SystemMessage
                    messageType = 0
                Case BExMessageType.Enum.Warning
                    messageType = 1
                Case BExMessageType.Enum.Error
                    messageType = 2
                Case BExMessageType.Enum.XMessage, BExMessageType.Enum.Abort
                    messageType = 3
                Case Else
            End Select

            ' Tracks the most severe index. For example, Information, then Error, then Warning
            ' gives 0, 2, 2, so the logo uses image 2.
            If messageType > maxMessageType Then
                maxMessageType = messageType
            End If

            'list item
            item = New ListViewItem(New String(3) {"", messageItem.DomainID, messageItem.Number, messageItem.Text}, messageType)
            item.Tag = messageItem
            Me.lstMessageList.Items.Add(item)
        Next

        ' Only reached with at least one message, so maxMessageType is at least 0 and indexes a
        ' real image.
        Me.pctLogo.Image = Me.ImageList1.Images(maxMessageType)

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Creates the help file from the long text
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Shared Function CreateHelpFile(ByVal iMessage As IBExMessage) As String
        Dim longText As String = iMessage.LongText
        ' An empty long text, or Nothing, which VB compares as equal to "", is replaced by pool
        ' text 903 so the browser never opens an empty page.
        If longText = "" Then
            longText = BExTextPool.BWTextReport(gcTextReportName, "903", "No detailed description available")
        End If

        ' The name depends only on domain and number, so the same message reuses and overwrites
        ' one file. For example, domain "A/B" with number "12" gives BExError_A_B_12.html.
        Dim fname As String = System.IO.Path.GetTempPath() & _
                              "BExError_" & _
                              ToFileNamePart(iMessage.DomainID) & "_" & ToFileNamePart(iMessage.Number) & _
                              ".html"

        ' This StreamWriter constructor replaces any existing file with the same name. The text is
        ' written as is, so the browser renders it as HTML.
        Dim file As New System.IO.StreamWriter(fname)

        file.Write(longText)
        file.Close()

        Return fname

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Replaces characters that are not allowed in a file name
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Shared Function ToFileNamePart(ByVal piValue As String) As String
        ' Nothing becomes an empty part, so the name keeps its underscores. For example, a Nothing
        ' domain with number "5" gives BExError__5.html.
        If piValue Is Nothing Then
            Return ""
        End If

        Dim chars As Char() = piValue.ToCharArray()
        Dim invalidChars As Char() = System.IO.Path.GetInvalidFileNameChars()
        For i As Integer = 0 To chars.Length - 1
            ' Each invalid character is replaced one for one with an underscore, so the length
            ' stays the same and characters that are allowed are left untouched.
            If Array.IndexOf(invalidChars, chars(i)) >= 0 Then
                chars(i) = "_"c
            End If
        Next

        Return New String(chars)
    End Function

#End Region

End Class
End Namespace
