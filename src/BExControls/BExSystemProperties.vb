' A modal dialog that shows the current back-end connection's user, language, client, server and
' system values, and can optionally log the user off or on from inside the dialog.
' ShowSystemInformation is the entry point: it creates the form only when a connection exists or
' connect/disconnect is allowed, and otherwise shows a message box. The private constructor only
' stores flags, the Load handler hands them to Init, and the disconnect button switches between
' ClearContent after a logoff and a fresh Init after a logon. CheckCTOAndGuiAttached is a separate
' shared check that can force a relogon with the SAP GUI attached before continuing.
Namespace BExControls

	''' <summary>
	''' The three fields are written by the constructor and then read by the Load handler and the
	''' disconnect button handler, so they carry the caller's options across the dialog's lifetime.
	''' </summary>
	Public Class BExSystemProperties
        ' --- Constructor --------------------------------------------------------
        Private pAllowConnectDisconnect As Boolean
        ''' <summary>
        ''' Read only when the user logs on from this dialog, where it is passed unchanged to LogOn.
        ''' </summary>
        Private pLogonWithGUI As Boolean
        ''' <summary>
        ''' Also only passed through to LogOn; the -1 default from the constructor is stored as is.
        ''' </summary>
        Private pDebugLevel As com.sap.bi.et.Communication.BExSAPConnection.BExDebugLevel

        ''' <summary>
        ''' Private, so instances come only from ShowSystemInformation; controls are not filled here
        ''' but later in the Load handler.
        ''' </summary>
        Private Sub New(Optional ByVal iAllowConnectDisconnect As Boolean = False, Optional ByVal iLogonWithGUI As Boolean = False, Optional ByVal iDebugLevel As com.sap.bi.et.Communication.BExSAPConnection.BExDebugLevel = -1)
			InitializeComponent()
            pAllowConnectDisconnect = iAllowConnectDisconnect
            pLogonWithGUI = iLogonWithGUI
            pDebugLevel = iDebugLevel
        End Sub

        ''' <summary>
        ''' Runs on Load and again after a successful logon, so it must tolerate repeated calls;
        ''' when not connected it sets captions and buttons but leaves the value boxes untouched.
        ''' </summary>
        Private Sub Init(ByVal iAllowConnectDisconnect As Boolean)
            tbpUser.Text = BExCAControlsTexts.User
            tbpDatabase.Text = BExCAControlsTexts.Database
            tbpSystem.Text = BExCAControlsTexts.SystemTabHeader
            tbpHardware.Text = BExCAControlsTexts.HardwareTabHeader

            lblApplicationServer.Text = BExCAControlsTexts.ApplicationServer
            lblCharType.Text = BExCAControlsTexts.CharacterType
            lblClient.Text = BExCAControlsTexts.Client
            lblDatabase.Text = BExCAControlsTexts.Database
            lblDatestamp.Text = BExCAControlsTexts.Datestamp
            lblDBHost.Text = BExCAControlsTexts.DBHost
            lblDBSystem.Text = BExCAControlsTexts.DatabaseSystem
            lblFltType.Text = BExCAControlsTexts.FloatingType
            lblHost.Text = BExCAControlsTexts.Host
            lblIntType.Text = BExCAControlsTexts.IntegerType
            lblIPAddress.Text = BExCAControlsTexts.IPAddress
            lblLanguage.Text = BExCAControlsTexts.Language
            lblMachine.Text = BExCAControlsTexts.Machine
            lblOS.Text = BExCAControlsTexts.OperatingSystem
            lblProtocol.Text = BExCAControlsTexts.Protocol
            lblSAPRelease.Text = BExCAControlsTexts.SAPRelease
            lblSystemID.Text = BExCAControlsTexts.SystemID
            lblSystemName.Text = BExCAControlsTexts.SystemName
            lblTimeZone.Text = BExCAControlsTexts.TimeZone
            lblDatestamp.Text = BExCAControlsTexts.Datestamp
            lblUserName.Text = BExCAControlsTexts.UserName

            cmdOk.Text = BExCAControlsTexts.Ok

            ' --- Connect/Disconnect possible? ---------------------------------------
            pAllowConnectDisconnect = iAllowConnectDisconnect
            ' The button caption names the action a click will perform: Disconnect while
            ' connected, Logon otherwise; after a logoff the click handler switches it to the
            ' Connect text instead.
            If iAllowConnectDisconnect Then
                btnDisconnect.Visible = True
                If com.sap.bi.et.Communication.CommunicationFactory.Connected Then
                    btnDisconnect.Text = BExCAControlsTexts.Disconnect
                Else
                    btnDisconnect.Text = BExCAControlsTexts.Logon
                End If
            Else
                btnDisconnect.Visible = False
            End If

            ' --- Fill content only if connected -------------------------------------
            If com.sap.bi.et.Communication.CommunicationFactory.Connected Then
                ' Values come straight from the live connection object; the boxes with no source
                ' are set to empty, so a rerun of Init after relogon cannot leave stale text in
                ' them.
                txtUserName.Text = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.BWUser
                txtLanguage.Text = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.BWLanguage
                txtClient.Text = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.BWClient
                txtApplicationServer.Text = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.BWHost
                txtSystemName.Text = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.BWLogSystemName
                txtSystemID.Text = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.BWSystem
                txtSAPRelease.Text = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.ServerVersion
                txtHost.Text = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.BWAppServer
                txtDatabase.Text = ""
                txtDBHost.Text = ""
                txtDBSystem.Text = ""
                txtMachine.Text = ""
                txtOS.Text = ""
                ' The IP address box shows the same BWAppServer value as the Host box.
                txtIPAddress.Text = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.BWAppServer
                txtDatestamp.Text = ""
                txtTimeZone.Text = ""
                txtProtocol.Text = ""
                txtCharType.Text = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.BWCodepageAppl
                txtIntType.Text = ""
                txtFltType.Text = ""
            End If
            ' Tooltips and the accessible name are set on every Init call, whether connected or
            ' not.
            ttpSystemInformation.SetToolTip(pcbTechnicalNames, BExCAControlsTexts.YourConnectionParametersAreAsFollows)
            ttpSystemInformation.SetToolTip(btnTechnicalNames, BExCAControlsTexts.YourConnectionParametersAreAsFollows)

            btnTechnicalNames.AccessibleName = BExCAControlsTexts.YourConnectionParametersAreAsFollows

            ' The help URL is resolved only while connected; if the dialog opens disconnected, it
            ' is set on the Init call that follows a successful logon.
            If com.sap.bi.et.Communication.CommunicationFactory.Connected Then
                Me.hlpSystemInfo.HelpNamespace = com.sap.bi.et.Communication.BExURLServices.GetDocuUrl(com.sap.bi.et.Communication.BExURLServices.BExTopic.SystemInfo)
                Me.hlpSystemInfo.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Index)
            End If
        End Sub

        ''' <summary>
        ''' Blanks every value box after a logoff so the dialog no longer shows the previous
        ''' connection; captions and button state are left to the caller.
        ''' </summary>
        Private Sub ClearContent()
            txtUserName.Text = ""
            txtLanguage.Text = ""
            txtClient.Text = ""
            txtApplicationServer.Text = ""
            txtSystemName.Text = ""
            txtSystemID.Text = ""
            txtSAPRelease.Text = ""
            txtHost.Text = ""
            txtDatabase.Text = ""
            txtDBHost.Text = ""
            txtDBSystem.Text = ""
            txtMachine.Text = ""
            txtOS.Text = ""
            txtIPAddress.Text = ""
            txtDatestamp.Text = ""
            txtTimeZone.Text = ""
            txtProtocol.Text = ""
            txtCharType.Text = ""
            txtIntType.Text = ""
            txtFltType.Text = ""
        End Sub

#Region "Event Handler"

        ''' <summary>
        ''' Uses the flag stored by the constructor, so Init sees the same option that
        ''' ShowSystemInformation received.
        ''' </summary>
        Private Sub BExSystemProperties_Load(ByVal iSender As System.Object, ByVal iEventArgs As System.EventArgs) Handles MyBase.Load
            Init(pAllowConnectDisconnect)
        End Sub

        ''' <summary>
        ''' Closing ends ShowDialog in ShowSystemInformation, which then disposes the form.
        ''' </summary>
        Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
            Me.Close()
        End Sub

        ''' <summary>
        ''' Both operands of Or are evaluated. Example: not connected with iAllowConnectDisconnect
        ''' False shows only the not-connected message; not connected with True opens the dialog
        ''' with empty fields and a Logon button.
        ''' </summary>
        Public Shared Sub ShowSystemInformation(Optional ByVal iAllowConnectDisconnect As Boolean = False, Optional ByVal iLogonWithGUI As Boolean = False, Optional ByVal iDebugLevel As com.sap.bi.et.Communication.BExSAPConnection.BExDebugLevel = -1)
            If com.sap.bi.et.Communication.CommunicationFactory.Connected Or iAllowConnectDisconnect Then
                Dim frm As New BExSystemProperties(iAllowConnectDisconnect, iLogonWithGUI, iDebugLevel)
                frm.ShowDialog()
                frm.Dispose()
            Else
                MsgBox(BExCAControlsTexts.YouAreNotConnected, MsgBoxStyle.OkOnly, BExCAControlsTexts.YourConnectionParametersAreAsFollows)
            End If
        End Sub

        ''' <summary>
        ''' Toggles the connection. A logon only reruns Init if the connection is actually up
        ''' afterwards, so a cancelled or failed logon leaves the dialog unchanged.
        ''' </summary>
        Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisconnect.Click, Button1.Click
            If com.sap.bi.et.Communication.CommunicationFactory.Connected Then
                com.sap.bi.et.Communication.CommunicationFactory.LogOff()
                ClearContent()
                btnDisconnect.Text = BExCAControlsTexts.Connect
            Else
                ' Passes this dialog as parent together with the GUI flag and debug level stored
                ' by the constructor.
                com.sap.bi.et.Communication.CommunicationFactory.LogOn(Me, pLogonWithGUI, pDebugLevel)
                If com.sap.bi.et.Communication.CommunicationFactory.Connected Then
                    Init(pAllowConnectDisconnect)
                End If
            End If
        End Sub

        Private Sub btnSystemInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim frm As New BExFrmSysInfo
            frm.ShowDialog(Me)
        End Sub

        ''' <summary>
        ''' Opens the technical system information form modally, owned by this dialog, and disposes
        ''' it when it closes.
        ''' </summary>
        Private Sub pcbTechnicalNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbTechnicalNames.Click
            Dim frm As New BExFrmSysInfo
            frm.ShowDialog(Me)
            frm.Dispose()
        End Sub
        ''' <summary>
        ''' The button gives keyboard access to the same action as the picture box; the handler
        ''' ignores its arguments, so Nothing is passed for both.
        ''' </summary>
        Private Sub btnTechnicalNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTechnicalNames.Click
            pcbTechnicalNames_Click(Nothing, Nothing)
        End Sub

#End Region


		' ---------------- FUNCTIONS --------------------------
		Public Shared Function CheckCTOAndGuiAttached(ByVal iParent As Form, Optional ByVal iDebugLevel As com.sap.bi.et.Communication.BExSAPConnection.BExDebugLevel = -1) As Boolean
			' --- This is to take care of the new transport system ---------------------------------
			'	the query may be edited in BEx and then executed in Transaction R_PUBLIC_QUERY
			'   this feature has a debug mode in which the query basically is executed in OLAP
			'   since this feature should only be used for debugging purposes
			'   we explicitly request the user to reconnect with the SAPGUI attached

            If com.sap.bi.et.Communication.CommunicationFactory.SAPConnection Is Nothing Then
                ' Without any connection object there is nothing to check, so the result is False
                ' without prompting the user.
                CheckCTOAndGuiAttached = False
            ElseIf com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.CTODlgActive And Not com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.IsGUIAttached Then
                ' Reached only when the CTO dialog is active and no GUI is attached; on Yes the
                ' session is logged off and logged on again with the GUI flag forced to True.
                If MsgBox(TheStandardTransportSystemIsActive & vbCr & AndYouAreNotConnectedWithAttachedSapgui & vbCr & DoYouWantToReconnectWithSapGuiAttached, MsgBoxStyle.YesNo, BusinessExplorer) = MsgBoxResult.Yes Then
                    com.sap.bi.et.Communication.CommunicationFactory.LogOff()
                    com.sap.bi.et.Communication.CommunicationFactory.LogOn(iParent, True, iDebugLevel)
                    If com.sap.bi.et.Communication.CommunicationFactory.Connected Then
                        ' A relogon can succeed without attaching the GUI, so the result is read
                        ' from the new connection instead of being assumed True.
                        CheckCTOAndGuiAttached = com.sap.bi.et.Communication.CommunicationFactory.SAPConnection.IsGUIAttached
                    Else
                        CheckCTOAndGuiAttached = False
                    End If
                Else
                    ' The user declined to reconnect, so the caller is told the precondition is
                    ' not met.
                    CheckCTOAndGuiAttached = False
                End If
            Else
                ' Either the CTO dialog is inactive or the GUI is already attached, so no action
                ' is needed.
                CheckCTOAndGuiAttached = True
            End If
            ' The result was assigned to the function name in each branch; Return passes that
            ' value back.
            Return CheckCTOAndGuiAttached
		End Function
#Region "Text Pool"
		''' <summary>
		''' Each text property asks the text pool for a localized string, passing a report name, a
		''' text number and an English text.
		''' </summary>
		Private Shared ReadOnly Property TheStandardTransportSystemIsActive() As String
			Get
				Return com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "718", "The Standard Transport System is Active.")
			End Get
		End Property
		Private Shared ReadOnly Property AndYouAreNotConnectedWithAttachedSapgui() As String
			Get
				Return com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "719", "And you are Not Connected with Attached SAP GUI.")
			End Get
		End Property
		Private Shared ReadOnly Property DoYouWantToReconnectWithSapGuiAttached() As String
			Get
				Return com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "720", "Do You Want To Reconnect With SAP GUI attached?")
			End Get
		End Property
		Private Shared ReadOnly Property BusinessExplorer() As String
			Get
				Return com.sap.bi.et.Communication.BExTextPool.BWTextReport("RSR_BEXANALYZER_TEXT", "687", "Business Explorer")
			End Get
		End Property
#End Region
	End Class
End Namespace
