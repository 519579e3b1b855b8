Namespace BExControls
''' <summary>
''' Custom Dialog for RFC Messages
''' </summary>
Partial Public Class BExfrmRFCMessages
    Inherits System.Windows.Forms.Form

#Region " Windows-Dialog Code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows-Dialog-Designer erforderlich.
        InitializeComponent()

    End Sub

#End Region

    Private pMsgArray As System.Array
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
            ' Overwrites the designer's default caption.
            txtInfo.Text = pMsgInfo
        End Set
    End Property
    '************************************************************************
    '*	PROCEDURE:   MsgArray                                                *
    '*	PARAMETERS:  message Tabelle from RFC                                *
    '*	TASK:        Display content of the messages table                   *
    '************************************************************************
    Public WriteOnly Property MsgArray() As System.Array
        Set(ByVal Value As System.Array)
            pMsgArray = Value
            Dim newItem As String
            ' Each element is converted to String and appended; setting the property again adds to
            ' the existing rows, and a Nothing array throws.
            For Each newItem In pMsgArray
                lstRFCMsg.Items.Add(newItem)
            Next
            lstRFCMsg.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        End Set
    End Property
End Class
End Namespace
