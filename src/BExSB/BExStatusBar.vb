' Shows status messages and the current connection's system in a Syncfusion status bar. Other
' threads post messages through SetStatusBarMessage, which marshals onto the control's thread; the
' last message is kept so a double-click or the space key can open it in full. The system panel
' follows the shared MainConnectionChanged event, which Init subscribes to in both constructors,
' so Terminate must be called to unsubscribe and to unregister from BExSBMgr.
Imports Syncfusion.Windows.Forms.Tools
Imports com.sap.bi.et.common.BExSharedImageList
Imports com.sap.bi.et.common.BExControls
Imports com.sap.bi.et.Communication

Namespace BExSB

Public Class BExStatusBar
    Inherits StatusBarAdv

    Public Delegate Sub DelegSetSB(ByVal iBEXSBMsg As BExSBMsg)

    Public Enum EnumBEXSBType
        Main
        Secondary
        Dialog
    End Enum

    Public Const cIconNameWait As String = "ICON_TIME"
    Public Const cIconNameOK As String = "ICON_SYSTEM_OKAY"
    Public Const cIconNameCancel As String = "ICON_SYSTEM_CANCEL"
    Public Const cIconNameWarning As String = "ICON_FAILURE"
    Public Const cIconNameHost As String = "ICON_HOST"
    Public Const cIconNameDisconnect As String = "ICON_DISCONNECT"
    Public Const cIconNameSelect As String = "ICON_SELECTION"
    Public Const cIconNameCreate As String = "ICON_CREATE"

    Private mSBType As EnumBEXSBType = EnumBEXSBType.Main
    Private pAllowConnectDisconnect As Boolean
    Private pLogonWithGUI As Boolean

    Private mConnection As BExSAPConnection
    Private mLastSBMessage As BExSBMsg

    ''' <summary>
    ''' Bound once here so SetStatusBarMessage can hand the same delegate to Invoke on every call.
    ''' </summary>
    Private mDelegSetSB As DelegSetSB = AddressOf SetStatusBarMessageDirect

    ''' <summary>
    ''' Init runs before the connection flags are stored, which is harmless because Init does not
    ''' read them.
    ''' </summary>
    Public Sub New(ByVal iAllowConnectDisconnect As Boolean, Optional ByVal iLogonWithGui As Boolean = True)
        MyBase.New()

        'This call is required by UserControl Designer.
        InitializeComponent()

        Init()

        pAllowConnectDisconnect = iAllowConnectDisconnect
        pLogonWithGUI = iLogonWithGui
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by UserControl Designer.
        InitializeComponent()

        Init()

        pAllowConnectDisconnect = False
        pLogonWithGUI = False
    End Sub

    ''' <summary>
    ''' Changes the flags passed to the system-information dialog when the system panel is clicked.
    ''' </summary>
    Public Sub SetConnectionProperty(ByVal iAllowConnectDisconnect As Boolean, Optional ByVal iLogonWithGui As Boolean = True)
        pAllowConnectDisconnect = iAllowConnectDisconnect
        pLogonWithGUI = iLogonWithGui
    End Sub

    ''' <summary>
    ''' Only stored and returned here; nothing in this class branches on the type.
    ''' </summary>
    Public Property BExStatusBarType() As EnumBEXSBType
        Get
            Return mSBType
        End Get
        Set(ByVal Value As EnumBEXSBType)
            mSBType = Value
        End Set
    End Property

    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlSystem.Click
        BExSystemProperties.ShowSystemInformation(pAllowConnectDisconnect, pLogonWithGUI)
    End Sub

    ''' <summary>
    ''' Control.Invoke runs SetStatusBarMessageDirect synchronously on the thread that owns the
    ''' control, so background threads can call this, but the control's handle must already exist.
    ''' </summary>
    Friend Sub SetStatusBarMessage(ByVal iBEXSBMsg As BExSBMsg)
        Invoke(mDelegSetSB, New Object() {iBEXSBMsg})
    End Sub

    Private Sub SetStatusBarMessageDirect(ByVal iBEXSBMsg As BExSBMsg)
        mLastSBMessage = iBEXSBMsg
        ' The panel shows one line, so each line break becomes a separator, e.g. "Saved" & vbCrLf
        ' & "3 rows" displays as "Saved; 3 rows". The unmodified message stays in mLastSBMessage
        ' for the double-click prompt.
        pnlText.Text = iBEXSBMsg.MsgDisplayText.Replace(vbCrLf, "; ")
        pnlText.Icon = GetIcon(iBEXSBMsg.fState)

        If iBEXSBMsg.IsSetFocus Then
            SetFocusOnMsgPanel()
        End If
    End Sub

    Public Sub SetFocusOnMsgPanel()
        pnlText.Focus()
    End Sub

    ''' <summary>
    ''' Masks the state with eTypeMask so extra flag bits do not affect the match. eErronous,
    ''' eCritical and any unknown type share the same image, and unknown types are also traced.
    ''' </summary>
    Protected Overridable Function GetIcon(ByVal iState As BExSBMsg.EnumBEXSBState) As Icon
        Select Case iState And BExSBMsg.EnumBEXSBState.eTypeMask
            Case BExSBMsg.EnumBEXSBState.eCritical
                Return Image2Icon(SmallImageList.Images(97))
            Case BExSBMsg.EnumBEXSBState.eDark
                Return Image2Icon(SmallImageList.Images(339))
            Case BExSBMsg.EnumBEXSBState.eErronous
                Return Image2Icon(SmallImageList.Images(97))
            Case BExSBMsg.EnumBEXSBState.eInformation
                Return Image2Icon(SmallImageList.Images(98))
            Case BExSBMsg.EnumBEXSBState.eSuccess
                Return Image2Icon(SmallImageList.Images(339))
            Case BExSBMsg.EnumBEXSBState.eWarning
                Return Image2Icon(SmallImageList.Images(100))
            Case BExSBMsg.EnumBEXSBState.eWait
                Return Image2Icon(SmallImageList.Images(99))
            Case BExSBMsg.EnumBEXSBState.eCancel
                Return Image2Icon(SmallImageList.Images(338))
            Case Else
                BExTrace.WriteLine("Unknown Message State " & iState.ToString)
                Return Image2Icon(SmallImageList.Images(97))
        End Select
    End Function

    Private Sub Init()
        ' The event is shared, so the factory holds a reference to this control until Terminate
        ' removes the handler.
        AddHandler CommunicationFactory.MainConnectionChanged, AddressOf CommunicationFactory_MainConnectionChanged

        ' SetConnection on the next line replaces this icon straight away, using White instead of
        ' Fuchsia as the colour argument.
        pnlSystem.Icon = Image2Icon(SmallImageList.Images(371), Color.Fuchsia)
        SetConnection(CommunicationFactory.SAPConnection)
    End Sub

    Public Sub Terminate()
        RemoveHandler CommunicationFactory.MainConnectionChanged, AddressOf CommunicationFactory_MainConnectionChanged

        '---- Unregister FRom Synchronization Manager
        BExSBMgr.UnRegisterSB(Me)
    End Sub

    ''' <summary>
    ''' Each change of the main connection updates the system panel.
    ''' </summary>
    Private Sub CommunicationFactory_MainConnectionChanged(ByVal e As BExCommunicationEventArgs)
        SetConnection(e.Connection)
    End Sub

    Private Function ToolTipText(ByVal iConnection As BExSAPConnection) As String
        If iConnection Is Nothing Then
            Return "Nothing!?"
        End If

        With iConnection
            Return "System=" & .BWSystem & "/" & .BWClient & "/" & .BWLanguage & "; User=" & .BWUser & " Host=" & .BWAppServer
        End With
    End Function

    ''' <summary>
    ''' A Nothing connection shows the localised "Disconnected" text; otherwise the panel shows the
    ''' system name. Each case uses its own image.
    ''' </summary>
    Private Sub SetConnection(ByVal iConnection As BExSAPConnection)
        mConnection = iConnection
        If iConnection Is Nothing Then
            pnlSystem.Text = BWText("ID_BEXPANEL_DICONNECTED", "Disconnected")
            pnlSystem.Icon = Image2Icon(SmallImageList.Images(371), Color.White)
        Else
            pnlSystem.Text = iConnection.BWSystem
            pnlSystem.Icon = Image2Icon(SmallImageList.Images(367), Color.White)
        End If
    End Sub

    ''' <summary>
    ''' Adding the same panel twice is traced and ignored. A new panel is moved to child index 1,
    ''' directly after the first child, so later panels come before earlier ones.
    ''' </summary>
    Public Sub AddPanel(ByVal iSBStatusBarPanel As StatusBarAdvPanel)
        If Me.Controls.Contains(iSBStatusBarPanel) Then
            BExTrace.WriteLine(TraceLevel.Verbose, "StatusBar Added Twice, Already Present")
            Exit Sub
        End If

        Me.Controls.Add(iSBStatusBarPanel)
        Me.Controls.SetChildIndex(iSBStatusBarPanel, 1)
    End Sub

    Public Sub SetDefaultProperties(ByVal iSBStatusBarPanel As StatusBarAdvPanel)
        iSBStatusBarPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        iSBStatusBarPanel.Alignment = System.Windows.Forms.HorizontalAlignment.Left
        iSBStatusBarPanel.HAlign = HorzFlowAlign.Center
        iSBStatusBarPanel.BorderColor = System.Drawing.Color.DarkGray
        iSBStatusBarPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub pnlText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlText.DoubleClick

        ' Nothing happens when no message has been stored and the panel is empty. If text is
        ' present without a stored message, a plain message box shows it; otherwise the full
        ' message opens in the prompt dialog, owned by this bar.
        If mLastSBMessage Is Nothing AndAlso pnlText.Text = String.Empty Then Exit Sub

        If mLastSBMessage Is Nothing Then
            MsgBox(pnlText.Text)
        Else
            FrmBExPrompt.PromptMessage(mLastSBMessage, Me)

        End If
    End Sub


    ''' <summary>
    ''' Space pressed on the text panel or on the bar itself does the same as a double-click.
    ''' Passing Nothing for the event args works because that handler never reads them.
    ''' </summary>
    Private Sub pnlText_KeyDown(sender As Object, e As KeyEventArgs) Handles pnlText.KeyDown, Me.KeyDown

        If e.KeyCode = Keys.Space Then
            pnlText_DoubleClick(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause. It picks the message-box style from the masked state; eDark shows
    ''' nothing.
    ''' </summary>
    Private Sub pnlText_DoubleClick_OLD(ByVal sender As Object, ByVal e As System.EventArgs)

        If mLastSBMessage Is Nothing AndAlso pnlText.Text = String.Empty Then Exit Sub

        If mLastSBMessage Is Nothing Then
            MsgBox(pnlText.Text)
        Else
            Select Case mLastSBMessage.fState And BExSBMsg.EnumBEXSBState.eTypeMask
                Case BExSBMsg.EnumBEXSBState.eDark
                Case BExSBMsg.EnumBEXSBState.eErronous, BExSBMsg.EnumBEXSBState.eCritical
                    MsgBox(pnlText.Text, MsgBoxStyle.Critical)
                Case BExSBMsg.EnumBEXSBState.eWarning, BExSBMsg.EnumBEXSBState.eCancel
                    MsgBox(pnlText.Text, MsgBoxStyle.Exclamation)
                Case BExSBMsg.EnumBEXSBState.eInformation
                    MsgBox(pnlText.Text, MsgBoxStyle.Information)
                Case BExSBMsg.EnumBEXSBState.eSuccess
                    MsgBox(pnlText.Text, MsgBoxStyle.Exclamation)
                Case Else
                    MsgBox(pnlText.Text)
            End Select
        End If
    End Sub

End Class
End Namespace
