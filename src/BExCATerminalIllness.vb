' Shows RFC communication messages to the user and reports whether the user chose Abort. Two
' shared overloads of processFatalMessages do the same work, one for the RSWAD message table types
' and one for the RZX2 types. Each can return early when nothing is reported. Otherwise it may
' show a severity box keyed on the max-message code, then lists the messages in one
' AbortRetryIgnore box. If formatting a message throws, the exception is traced and a simpler line
' is used, so the remaining messages are still listed.
#Region "Imports"

Imports System.Windows.Forms
Imports System.Resources
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.ComponentModel.Design


Imports com.sap.bi.et.infra
Imports com.sap.bi.et.Communication
Imports com.sap.bi.et.Communication.Connection
Imports com.sap.bi.et.Communication.Common
Imports com.sap.bi.et
Imports com.sap.bi.et.common.BExCommon
Imports com.sap.bi.et.common.BExMsg
Imports com.sap.bi.et.common.BExMapper
Imports com.sap.bi.et.common.BExGuiModel
Imports com.sap.bi.et.common.BExControls

#End Region
Public Class BExCATerminalIllness
	Inherits System.Windows.Forms.Form

	Private l_e_Max_Message As String

	'Processes a set of system messages and shows them in a message box,
	'returns True when the user chooses Abort
	Public Shared Function processFatalMessages( _
	ByVal l_e_t_messages As com.sap.bi.et.Communication.RSWAD.BICS_PROV_T_MESSAGE, _
	ByVal l_e_subrc As Integer, _
	ByVal l_e_max_Message As String, _
	Optional ByVal iRFCName As String = "" _
	) As Boolean
		' Only an empty table, a zero subrc and an empty code together skip everything. For
		' example, count 0, subrc 4 and code "" fails this test but still returns False at the
		' empty-code case below.
		If l_e_t_messages.Count = 0 AndAlso l_e_subrc = 0 AndAlso l_e_max_Message = String.Empty Then
			Return False
		Else
			' "A" and "X" show a fatal box and any other non-empty code shows a general box. In
			' every such case the message list box is still shown afterwards.
			Select Case l_e_max_Message
				Case "A"
					MsgBox("Fatal Error During RFC-Communication (A)")
				Case "X"
					MsgBox("Fatal Error During RFC-Communication (X)")
				Case ""
					' With an empty code but messages present, no severity box is shown and
					' control goes straight to listing the messages.
					If l_e_t_messages.Count = 0 Then
						Return False
					End If
				Case Else
					MsgBox("Error During RFC-Communication (X)")
			End Select
		End If
		' With the default iRFCName the header is just "Messages for RFC " followed by a line
		' break.
		Dim messageText As String = "Messages for RFC " + iRFCName & vbCrLf
		Dim message As com.sap.bi.et.Communication.RSWAD.BICS_PROV_MESSAGE
		For Each message In l_e_t_messages
			Try
				' For example, type "E", number "001" and id "ZX" give "E001(ZX)", followed by the
				' text with MSGV1 to MSGV4 substituted.
				messageText &= message.MSGTY & message.MSGNO & "(" & message.MSGID & ")" & _
				BExTextPool.ReplaceParametersAsInMessages(message.TEXT, message.MSGV1, message.MSGV2, message.MSGV3, message.MSGV4) & vbCrLf
			Catch exp As Exception
				com.sap.bi.et.common.BExTrace.WriteException("Bad Message ", exp)
				' The fallback line drops the type and id and puts "?" between the number and the
				' raw text.
				messageText &= message.MSGNO & "?" & message.TEXT & vbCrLf
			End Try
		Next
		' Only Abort yields True; Retry and Ignore both return False, so callers cannot tell those
		' two apart.
		Return MsgBox(messageText, MsgBoxStyle.AbortRetryIgnore) = MsgBoxResult.Abort
	End Function

	'Processes a set of system messages and shows them in a message box,
	'returns True when the user chooses Abort
	Public Shared Function processFatalMessages( _
	ByVal l_e_t_messages As com.sap.bi.et.Communication.RZX2.BICS_PROV_T_MESSAGE, _
	ByVal l_e_subrc As Integer, _
	ByVal l_e_max_Message As String, _
	Optional ByVal iRFCName As String = "" _
	) As Boolean
		' Same flow as the RSWAD overload above but for RZX2 types, so a change to one must be
		' repeated in the other.
		If l_e_t_messages.Count = 0 AndAlso l_e_subrc = 0 AndAlso l_e_max_Message = String.Empty Then
			Return False
		Else
			Select Case l_e_max_Message
				Case "A"
					MsgBox("Fatal Error During RFC-Communication (A)")
				Case "X"
					MsgBox("Fatal Error During RFC-Communication (X)")
				Case ""
					If l_e_t_messages.Count = 0 Then
						Return False
					End If
				Case Else
					MsgBox("Error During RFC-Communication (X)")
			End Select
		End If
		Dim messageText As String = "Messages for RFC " + iRFCName & vbCrLf
		Dim message As com.sap.bi.et.Communication.RZX2.BICS_PROV_MESSAGE
		For Each message In l_e_t_messages
			Try
				messageText &= message.MSGTY & message.MSGNO & "(" & message.MSGID & ")" & _
				BExTextPool.ReplaceParametersAsInMessages(message.TEXT, message.MSGV1, message.MSGV2, message.MSGV3, message.MSGV4) & vbCrLf
			Catch exp As Exception
				com.sap.bi.et.common.BExTrace.WriteException("Bad Message ", exp)
				messageText &= message.MSGNO & "?" & message.TEXT & vbCrLf
			End Try
		Next
		Return MsgBox(messageText, MsgBoxStyle.AbortRetryIgnore) = MsgBoxResult.Abort
	End Function

	Private l_e_t_messages As New com.sap.bi.et.Communication.RSWAD.BICS_PROV_T_MESSAGE

End Class
