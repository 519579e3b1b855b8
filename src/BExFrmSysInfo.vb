' Dialog that gathers backend connection trace info and system information into a text box and
' copies the same text to the clipboard. Collection runs on load and again when OK is pressed. OK
' then confirms the copy with a box and hides the form, while Cancel only hides it, so the form is
' not disposed by either button.
Imports com.sap.bi.et.Communication

Public Class BExFrmSysInfo
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    Private Sub BExFrmSysInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.TextBox1.Font = New Font(FontFamily.GenericMonospace, 8)
		Me.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "I29", "System Information for support, Information is also copied to clipboard.")
		Me.btnOK.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "001", "OK")
		Me.btnCancel.Text = BExTextPool.BWTextReport("RSWADWADTEXTS", "002", "Cancel")
		Dim info As String = ""
		' Without a backend connection a placeholder line replaces the trace info, and system
		' information is still appended.
		If CommunicationFactory.SAPConnection Is Nothing Then
			info &= "(Not Connected to Backend)" & ControlChars.CrLf
		Else
			info &= CommunicationFactory.SAPConnection.TraceInfoStringLong & ControlChars.CrLf
		End If
		info &= BExTrace.SystemInformationComplete()
		TextBox1.Text = info
		Dim data As New DataObject()
		' Passing True lets the clipboard offer the text in convertible formats as well.
		data.SetData(DataFormats.Text, True, info)
		' Without the copy flag the clipboard data is not kept once the application exits.
		Clipboard.SetDataObject(data)
	End Sub


	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		' Gathers the text again so the clipboard holds the state at the time OK is pressed, even
		' if it was overwritten since load.
		Dim info As String = ""
		If CommunicationFactory.SAPConnection Is Nothing Then
			info &= "(Not Connected to Backend)" & ControlChars.CrLf
		Else
			info &= CommunicationFactory.SAPConnection.TraceInfoStringLong & ControlChars.CrLf
		End If
		info &= BExTrace.SystemInformationComplete()
		TextBox1.Text = info
		Dim data As New DataObject()
		data.SetData(DataFormats.Text, True, info)
		Clipboard.SetDataObject(data)
		MsgBox(BExTextPool.BWTextReport("RSWADWADTEXTS", "137", "Connection information has been copied to clipboard"), MsgBoxStyle.Information)
		Me.Hide()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Hide()
	End Sub
End Class
