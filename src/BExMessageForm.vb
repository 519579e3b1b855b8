' Message dialog form whose OK button and details toggle take their labels from the dialog text
' report, with English fallbacks. The constructor runs the designer setup and then Init to label
' OK. RestoreDefaultSize collapses the details and shrinks the form to its minimum size.
' ShowDetails keeps the details flag and the toggle button label in step.
Imports com.sap.bi.et.common.BExCommon
Imports com.sap.bi.et.common.BExMsg
Imports System.Windows.Forms


Imports com.sap.bi.et
Public Class BExMessageForm
	Inherits System.Windows.Forms.Form

	Private Const gcMsgTextsReportName = "RSOBJS_DIALOGTEXTS"
	''' <summary>
	''' Shared fields are evaluated once per type, so every instance uses the label texts looked up
	''' on first use of the class.
	''' </summary>
	Private Shared mShowDetailsText As String = Communication.BExTextPool.BWTextReport(gcMsgTextsReportName, "902", "Details >>")
	Private Shared mHideDetailsText As String = Communication.BExTextPool.BWTextReport(gcMsgTextsReportName, "902", "Details <<")
	Private mShowDetails As Boolean = False
	Public ReadOnly Property DefaultTitle() As String
		Get
			Return Communication.BExTextPool.BWTextReport(gcMsgTextsReportName, "900", "System Messages")
		End Get
	End Property
	Public ReadOnly Property DefaultFlagText() As String
		Get
			Return Communication.BExTextPool.BWTextReport(gcMsgTextsReportName, "901", "Open Automatically On New Messages")
		End Get
	End Property

	Public Sub RestoreDefaultSize()
		' Collapses the details first so the toggle label matches the collapsed size set next.
		ShowDetails(False)
		Me.Size = DefaultSizeCollapsed
	End Sub

	Public Sub InitSession( _
	ByVal iMessages As IBExMessages, _
	ByVal iSummaryMessage As String, _
	ByVal iTitle As String, _
	ByVal iParentForm As Form, _
	ByVal iShowFlag As Boolean, _
	ByVal iFlagText As String, _
	ByVal iFlagValue As Boolean)
	End Sub

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		Init()
	End Sub

	Private Sub Init()
		Me.btnOK.Text = Communication.BExTextPool.BWTextReport(gcMsgTextsReportName, "004", "OK")
	End Sub

	Private ReadOnly Property DefaultSizeCollapsed() As Drawing.Size
		Get
			' The collapsed size is whatever MinimumSize the form has, so changing MinimumSize
			' also changes the size this reset restores.
			Return Me.MinimumSize
		End Get
	End Property
	Private ReadOnly Property DefaultSizeExpanded() As Drawing.Size
		Get
			Return New Drawing.Size(480, 500)
		End Get
	End Property
	Private Sub ShowDetails(ByVal piShow As Boolean)
		mShowDetails = piShow
		' The label offers the opposite action: while details are shown it reads as hiding them.
		If mShowDetails Then
			Me.btnToggleDetails.Text = mHideDetailsText
		Else
			Me.btnToggleDetails.Text = mShowDetailsText
		End If
	End Sub

End Class
