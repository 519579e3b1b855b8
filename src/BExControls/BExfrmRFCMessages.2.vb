Option Strict Off
Option Explicit On

Namespace BExControls
Public Class BExfrmRFCMessages

	Inherits System.Windows.Forms.Form

	Private pMsgArray As Array
	Private pMsgInfo As String

	'************************************************************************
	'*	FUNCTION:    Initialise Dialog                                       *
	'************************************************************************
	Public Sub InitDlg()
	End Sub

	'************************************************************************
	'*	PROCEDURE:   MsgInfo                                                 *
	'*	PARAMETERS:  message text from RFC                                   *
	'*	TASK:        One complete message                                    *
	'************************************************************************
	Public WriteOnly Property MsgInfo() As String
		Set(ByVal Value As String)
			pMsgInfo = Value
			txtInfo.Text = pMsgInfo
		End Set
	End Property

	'************************************************************************
	'*	PROCEDURE:   MsgArray                                                *
	'*	PARAMETERS:  message Tabelle from RFC                                *
	'*	TASK:        Display content of the messages table                   *
	'************************************************************************
	Public WriteOnly Property MsgArray() As Array
		Set(ByVal Value As Array)

			Dim sMsg As String

			pMsgArray = Value
			' With Option Strict Off each element is converted to String at run time; an element
			' that cannot convert throws, and a Nothing array throws before any row is added.
			For Each sMsg In pMsgArray
				' Each entry fills only the first (Type) column, and rows add to any already
				' listed.
				Me.lstRFCMsg.Items.Add(sMsg)
			Next
		End Set
	End Property

End Class
End Namespace
