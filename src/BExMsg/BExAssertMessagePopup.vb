' Shows a modal application-error dialog: shared settings are stored beforehand, and the text for
' each error is set on every call. Init, ChangeToolName, the two Display properties and SetExiting
' only store shared values. Popup creates a new form, passes the error through InitializeError,
' then shows it, and the Load handler reads the shared values while ShowDialog runs. Because Load
' runs after InitializeError, settings made in Load, such as hiding the second link, override
' those made earlier. Clicking either link opens its text with the default browser.
Imports com.sap.bi.et.Communication

Namespace BExMsg
Public Class BExAssertMessagePopup

    ''' <summary>
    ''' These shared fields hold the tool name, two log entries and tool info for every later Popup.
    ''' Init should run before the first Popup, since Load copies them into labels without checking
    ''' them.
    ''' </summary>
    Private Shared mToolName As String
    Private Shared mLog1 As String
    Private Shared mLog2 As String
    Private Shared mToolInfo As String
    ''' <summary>
    ''' SetExiting sets this flag, which switches the dialog from the continue wording to the exit
    ''' wording for later Popup calls.
    ''' </summary>
    Private Shared mExiting As Boolean

    Public Shared Sub Init(ByVal lToolName As String, ByVal lLog1 As String, ByVal lLog2 As String, ByVal lToolInfo As String)
        mToolName = lToolName
        mLog1 = lLog1
        mLog2 = lLog2
        mToolInfo = lToolInfo
    End Sub

    Public Shared Sub ChangeToolName(ByVal lToolName As String)
        mToolName = lToolName
    End Sub

    Private Shared mDisplayToolInfo As Boolean = True
    Public Shared Property DisplayToolInfo() As Boolean
        Get
            Return mDisplayToolInfo
        End Get
        Set(ByVal value As Boolean)
            mDisplayToolInfo = value
        End Set
    End Property

    Private Shared mDisplaySecondLink As Boolean = False
    Public Shared Property DisplaySecondLink() As Boolean
        Get
            Return mDisplaySecondLink
        End Get
        Set(ByVal value As Boolean)
            mDisplaySecondLink = value
        End Set
    End Property

    Public Shared Sub SetExiting()
        mExiting = True
    End Sub

    ''' <summary>
    ''' Each call builds and disposes its own form, so no per-error state carries over between
    ''' popups. ShowDialog blocks until the user closes the dialog.
    ''' </summary>
    Public Shared Sub Popup(ByVal lErrorID As String, ByVal lErrorMessage As String, Optional ByVal lDetailedErrorMessage As String = "")
        Dim lform As New BExAssertMessagePopup
        lform.InitializeError(lErrorID, lErrorMessage, lDetailedErrorMessage)
        lform.ShowDialog()
        lform.Dispose()
    End Sub

    Private Sub InitializeError(ByVal lErrorID As String, ByVal lErrorMessage As String, _
                                ByVal lDetailedErrorMessage As String)

        lblID.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H45", "Internal Error ID: &1", New String() {lErrorID})
        ' If the message is Nothing, both message labels are hidden, so any detailed text passed
        ' in is not shown either.
        If lErrorMessage IsNot Nothing Then
            lblMessage.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H46", "Error Message: &1", New String() {lErrorMessage})
            lblDetailedErrorMessage.Text = lDetailedErrorMessage
        Else
            lblMessage.Visible = False
            lblDetailedErrorMessage.Visible = False
        End If
        lblToolInfo.Visible = mDisplayToolInfo
        lnkAtt2.Visible = mDisplaySecondLink

    End Sub

    Private Sub BExAssertMessagePopup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Text
        cmdOk.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H34", "Continue")
        If Not mExiting Then
            Me.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H48", "Application Error")
            lblInformation.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H37", "If you have processed some functions, the results might be lost.") & " " & _
                                  BExTextPool.BWTextReport("RSWADWADTEXTS", "H38", "The application will not close, but processing is insecure.") & " " & _
                                  BExTextPool.BWTextReport("RSWADWADTEXTS", "H40", "Try to backup your work and restart the application.")
        Else
            cmdOk.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H49", "Exit Application")
            lblInformation.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H50", "Further processing is insecure, the application has to be closed.")
        End If
        ' mToolName fills the &1 placeholder, so calling ChangeToolName after Init changes the
        ' summary in the next dialog.
        lblSummaryMessage.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H35", "&1 has encountered a problem and cannot proceed with the curent action.", New String() {mToolName}) & " " & _
                                 BExTextPool.BWTextReport("RSWADWADTEXTS", "H36", "We are sorry for the inconvenience.")

        lblHelpImprove.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H41", "Please inform SAP about this problem.")
        lblProblemDescription.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H42", "Please describe in detailed steps how to reproduce this problem.")
        lblAttachTrace.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H43", "Attach following traces to your description, too.")
        lblAdditionalInformation.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "H44", "Additional Information")
        lblToolInfo.Text = mToolInfo
        If mLog1 IsNot Nothing Then
            lnkAtt1.Text = mLog1
            lnkAtt1.Tag = mLog1
        End If
        ' Without a second log the link is hidden even when DisplaySecondLink is True, because
        ' this runs after InitializeError has set its visibility.
        If mLog2 IsNot Nothing Then
            lnkAtt2.Text = mLog2
            lnkAtt2.Tag = mLog2
        Else
            lnkAtt2.Visible = False
        End If
    End Sub

    Private Sub lnkAtt1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAtt1.LinkClicked
        ' Wrapping the text in quotes keeps a path that contains spaces as a single argument to
        ' the browser.
        LaunchWebBrowser("""" & lnkAtt1.Text & """")
    End Sub

    Private Sub lnkAtt2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAtt2.LinkClicked
        LaunchWebBrowser("""" & lnkAtt2.Text & """")
    End Sub

    ''' <summary>
    ''' Returns True only when Process.Start reports a new process. Both click handlers ignore the
    ''' result.
    ''' </summary>
    Private Shared Function LaunchWebBrowser(ByVal iUrl As String) As Boolean
        ' The link opens in the browser, as the message box opens its help file.
        Return System.Diagnostics.Process.Start(CommunicationFactory.DefaultBrowser, iUrl) IsNot Nothing
    End Function
End Class
End Namespace
