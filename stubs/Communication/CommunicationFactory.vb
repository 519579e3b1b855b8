' Stand-in for the server communication layer com.sap.bi.et.Communication (the client side of the
' server connection), which cannot be had here. The "server" behind it is a local folder named by
' the environment variable BEX_SERVER_DIR; see StandInServer.vb. Only the members that the library
' calls are here.
Imports System.Windows.Forms

Namespace com.sap.bi.et.Communication

    Public Class BExCommunicationEventArgs
        Inherits EventArgs
        Private mConnection As BExSAPConnection
        Public Sub New(ByVal iConnection As BExSAPConnection)
            mConnection = iConnection
        End Sub
        Public ReadOnly Property Connection() As BExSAPConnection
            Get
                Return mConnection
            End Get
        End Property
    End Class

    Public Delegate Sub MainConnectionChangedHandler(ByVal e As BExCommunicationEventArgs)

    ''' <summary>The user's settings as the server keeps them (here: for this process).</summary>
    Public Class BExUserSettingsInfo
        Public DisplayMessagesAutomatically As Boolean = True
    End Class

    Public NotInheritable Class CommunicationFactory
        Private Shared mConnection As BExSAPConnection
        Private Shared mUserSettings As New BExUserSettingsInfo
        Private Shared mRSWAD As New Global.com.sap.bi.et.Communication.RSWAD.RSWADProxy
        Private Shared mMimeBrowser As New Global.com.sap.bi.et.Communication.RS_MIME_BROWSER.RS_MIME_BROWSERProxy

        Public Shared Event MainConnectionChanged As MainConnectionChangedHandler

        Public Shared ReadOnly Property Connected() As Boolean
            Get
                Return mConnection IsNot Nothing
            End Get
        End Property

        Public Shared ReadOnly Property SAPConnection() As BExSAPConnection
            Get
                Return mConnection
            End Get
        End Property

        ''' <summary>Logs on to the server folder; without one (or without its system.txt) it fails and Connected stays False.</summary>
        Public Shared Sub LogOn(ByVal iParent As Form, ByVal iWithGui As Boolean, ByVal iDebugLevel As BExSAPConnection.BExDebugLevel)
            Dim lProperties As Dictionary(Of String, String) = StandInServer.ReadSystem()
            If lProperties Is Nothing Then Exit Sub
            mConnection = New BExSAPConnection(lProperties, iWithGui)
            RaiseEvent MainConnectionChanged(New BExCommunicationEventArgs(mConnection))
        End Sub

        Public Shared Sub LogOff()
            If mConnection Is Nothing Then Exit Sub
            mConnection = Nothing
            RaiseEvent MainConnectionChanged(New BExCommunicationEventArgs(Nothing))
        End Sub

        Public Shared ReadOnly Property DefaultBrowser() As String
            Get
                Dim lBrowser As String = Environment.GetEnvironmentVariable("BEX_BROWSER")
                If String.IsNullOrEmpty(lBrowser) Then lBrowser = "xdg-open"
                Return lBrowser
            End Get
        End Property

        Public Shared ReadOnly Property BExUserSettings() As BExUserSettingsInfo
            Get
                Return mUserSettings
            End Get
        End Property

        Public Shared ReadOnly Property RSWAD() As Global.com.sap.bi.et.Communication.RSWAD.RSWADProxy
            Get
                Return mRSWAD
            End Get
        End Property

        Public Shared ReadOnly Property RS_MIME_BROWSER() As Global.com.sap.bi.et.Communication.RS_MIME_BROWSER.RS_MIME_BROWSERProxy
            Get
                Return mMimeBrowser
            End Get
        End Property
    End Class

    Public Class BExSAPConnection
        Public Enum BExDebugLevel
            None = -1
            Standard = 0
            Full = 1
        End Enum

        Private mProperties As Dictionary(Of String, String)
        Private mGuiAttached As Boolean

        Friend Sub New(ByVal iProperties As Dictionary(Of String, String), ByVal iWithGui As Boolean)
            mProperties = iProperties
            mGuiAttached = iWithGui
        End Sub

        Private Function Value(ByVal iName As String) As String
            Dim lValue As String = Nothing
            If mProperties.TryGetValue(iName, lValue) Then Return lValue
            Return ""
        End Function

        Public ReadOnly Property BWSystem() As String
            Get
                Return Value("BWSystem")
            End Get
        End Property
        Public ReadOnly Property BWClient() As String
            Get
                Return Value("BWClient")
            End Get
        End Property
        Public ReadOnly Property BWLanguage() As String
            Get
                Return Value("BWLanguage")
            End Get
        End Property
        Public ReadOnly Property BWUser() As String
            Get
                Return Value("BWUser")
            End Get
        End Property
        Public ReadOnly Property BWAppServer() As String
            Get
                Return Value("BWAppServer")
            End Get
        End Property
        Public ReadOnly Property BWHost() As String
            Get
                Return Value("BWHost")
            End Get
        End Property
        Public ReadOnly Property BWLogSystemName() As String
            Get
                Return Value("BWLogSystemName")
            End Get
        End Property
        Public ReadOnly Property ServerVersion() As String
            Get
                Return Value("ServerVersion")
            End Get
        End Property
        Public ReadOnly Property BWCodepageAppl() As String
            Get
                Return Value("BWCodepageAppl")
            End Get
        End Property
        Public ReadOnly Property CTODlgActive() As Boolean
            Get
                Return Value("CTODlgActive").ToUpper = "X"
            End Get
        End Property
        Public ReadOnly Property IsGUIAttached() As Boolean
            Get
                Return mGuiAttached
            End Get
        End Property
        Public ReadOnly Property isUnicodeABAPStack() As Boolean
            Get
                Return Value("isUnicodeABAPStack").ToUpper = "X"
            End Get
        End Property
        Public ReadOnly Property TraceInfoStringLong() As String
            Get
                Return "System " & BWSystem & ", client " & BWClient & ", user " & BWUser & ", language " & BWLanguage & _
                    ", host " & BWHost & ", application server " & BWAppServer & ", release " & ServerVersion
            End Get
        End Property
    End Class

    Public NotInheritable Class BExURLServices
        Public Enum BExTopic
            SystemInfo
        End Enum
        ''' <summary>The documentation page of a topic, as a file URL in the server folder's docu folder.</summary>
        Public Shared Function GetDocuUrl(ByVal iTopic As BExTopic) As String
            Return New Uri(IO.Path.GetFullPath(IO.Path.Combine(IO.Path.Combine(StandInServer.Folder, "docu"), iTopic.ToString & ".html"))).AbsoluteUri
        End Function
    End Class

End Namespace
