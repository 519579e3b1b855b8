Namespace BExSB
    Friend Class BExSBPrepareContext
        ' result of Prepare Callback and signal, if we should continue
        Public State As BExSBPrepareState
        ' Propmpt Info passed to Prompt event and back
        Public Prompt As BExSBPromptInfo

        ''' <summary>
        ''' Members start at 1, so a new context whose State is left at 0 matches none of them.
        ''' </summary>
        Public Enum BExSBPrepareState
            Done = 1 ' OK go on 
            Abort = 2 ' do not start, abort.
            Prompt = 3 ' Prompt User, restart Prepare after result is got
        End Enum

    End Class


    Public Class BExSBPromptInfo
        Friend fTitle As String
        Friend fMsg As String
        Friend fMsgClass As String
        Friend fDocLink As String
        Friend fParams As String()
        Friend fStyle As Microsoft.VisualBasic.MsgBoxStyle

        Public Sub New(ByVal iPrompt As String, Optional ByVal iStyle As Microsoft.VisualBasic.MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal iTitle As String = Nothing)
            fMsg = iPrompt
            fStyle = iStyle
            fTitle = iTitle
        End Sub
    End Class

End Namespace
