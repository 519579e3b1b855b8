' Cycles through the messages of one message class in random order, for either a standalone form
' or an embedded control. A processor exists only when the text pool returns message IDs. Init
' then binds the prev/next buttons and a timer, and shows the first message. Each forward step
' picks an unseen message at random, records its list position in a history, and raises NewMessage
' for the view to display. Once every message is in the history, navigation cycles through that
' history instead. A manual prev or next click stops the timer.
Option Strict On

Imports com.sap.bi.et.common.BExLogManager
Imports com.sap.bi.et.common.BExPanel
Imports com.sap.bi.et.Communication
Imports System.Timers
Imports Timer = System.Timers.Timer

Namespace BExDidYouKnow
    Public Class BExDidYouKnowProcessor
        ''' <summary>
        ''' Bit flags meant to be combined with Or; RunForm tests TIPOFDAY, AMODAL and TOPMOST
        ''' individually with And.
        ''' </summary>
        <Flags()> _
        Public Enum EnumDidYouKnowStyle As Integer
            DEFAULTSTYLE = 0
            TIPOFDAY = &H1
            AMODAL = &H2
            TOPMOST = &H8
            AUTONEXT = &H10
        End Enum

        ''' <summary>
        ''' Registry value name that RunForm reads and the form's checkbox writes.
        ''' </summary>
        Friend Const cTIPOFDAYHIDE As String = "TIPOFDAYHIDE"

        Friend Delegate Sub NewMessageEventHandler(ByVal Sender As Object, ByVal eArgs As BExDidYouKnowEventArgs)
        ' implement the Class-logic without knowing about the view
        Friend Class BExDidYouKnowEventArgs
            Friend fTitle As String
            Friend fLongTitle As String
            Friend fMessage As String
            Friend Sub New(ByVal iTitle As String, ByVal iMessage As String, ByVal iLongTitle As String)
                MyBase.New()
                fTitle = iTitle
                fMessage = iMessage
                fLongTitle = iLongTitle
            End Sub
        End Class

        ''' <summary>
        ''' Read only in Init and multiplied by 1000 for the timer, so it must be set before Init to
        ''' take effect.
        ''' </summary>
        Public SwitchTime As Integer = 20 'switch pages after 20 seconds

        Private mMsgClass As String
        Private WithEvents btnPrevMessage As Button
        Private WithEvents btnNextMessage As Button
        Private WithEvents mTimer As Timer

        ''' <summary>
        ''' Position within mSeenMsgNumbers of the message on screen; starting at -1 makes the first
        ''' GoNext land on 0.
        ''' </summary>
        Private mIndex As Integer = -1
        Private mAllMsgNumbers As ArrayList 'holds all IDs for the chosen Msg-class
        ''' <summary>
        ''' Holds positions into mAllMsgNumbers, not message IDs, in the order they were first
        ''' shown; GoNext creates it on first use.
        ''' </summary>
        Private mSeenMsgNumbers As ArrayList
        Private mRandomGen As New Random

#Region "Interface"
        Private Shared Function createProcessor(ByVal iMsgClass As String) As BExDidYouKnowProcessor
            Dim tIDs As ArrayList
            Dim tProcessor As BExDidYouKnowProcessor

            tIDs = BExTextPool.getMessageIndexList(iMsgClass)
            ' A class without messages yields Nothing; callers still show the view, just without a
            ' processor.
            If tIDs Is Nothing OrElse tIDs.Count = 0 Then
                tProcessor = Nothing
            Else
                tProcessor = New BExDidYouKnowProcessor(iMsgClass, tIDs)
            End If

            Return tProcessor
        End Function

        Public Shared Sub RunForm(ByVal iStyle As EnumDidYouKnowStyle, ByVal iMsgClass As String)
            ' With TIPOFDAY set, a stored true under cTIPOFDAYHIDE suppresses the form completely.
            If ((iStyle And EnumDidYouKnowStyle.TIPOFDAY) <> 0 AndAlso BExRegistryServices.RegistryGetBool(BExTrace.APPPrefix, cTIPOFDAYHIDE, False)) Then
                Exit Sub
            End If

            Dim tProcessor As BExDidYouKnowProcessor = createProcessor(iMsgClass)
            Dim tForm As New FrmBExDidYouKnow(tProcessor)

            If ((iStyle And EnumDidYouKnowStyle.TOPMOST) <> 0) Then
                tForm.TopMost = True
            End If
            ' The modeless form is left open and not disposed here; the modal path blocks until
            ' the user closes it, then disposes it.
            If ((iStyle And EnumDidYouKnowStyle.AMODAL) <> 0) Then
                tForm.Show()
            Else
                tForm.ShowDialog()
                tForm.Dispose()
            End If

        End Sub

        Public Shared Function getProcessor(ByVal iMsgClass As String) As BExDidYouKnowProcessor
            Dim tProcessor As BExDidYouKnowProcessor = createProcessor(iMsgClass)
            Return tProcessor
        End Function

        Public Shared Sub RunControl(ByVal iStyle As EnumDidYouKnowStyle, ByVal iMsgClass As String, ByVal iControl As BExDidYouKnowControl, _
         Optional ByVal iProcessor As BExDidYouKnowProcessor = Nothing)
            Dim tProcessor As BExDidYouKnowProcessor
            If iProcessor Is Nothing Then
                tProcessor = createProcessor(iMsgClass)
            Else
                tProcessor = iProcessor
            End If

            ' The control receives the processor even when it is Nothing; Init runs only for a
            ' real one.
            iControl.mProcessor = tProcessor
            iControl.Visible = True

            If Not tProcessor Is Nothing Then
                tProcessor.Init(iControl.ParentForm, iControl.btnPrev, iControl.btnNext)
            End If
        End Sub

#End Region
        Private Sub New(ByVal iMsgCLass As String, ByVal idta As ArrayList)
            MyBase.New()

            mMsgClass = iMsgCLass
            mAllMsgNumbers = idta
        End Sub

        Private Sub GoNext()
            mIndex += 1

            If (mSeenMsgNumbers Is Nothing) Then
                mSeenMsgNumbers = New ArrayList
            End If

            If mAllMsgNumbers Is Nothing OrElse mAllMsgNumbers.Count = 0 Then Exit Sub

            ' Moving past the end of the history needs a new message; once all messages are in the
            ' history, wrapping to 0 replays them in their first-seen order.
            If (mIndex >= mSeenMsgNumbers.Count) Then
                'NextIndex definetly points to a new article
                If mSeenMsgNumbers.Count < mAllMsgNumbers.Count Then
                    'get random Index for seenmessages
                    getNextRandom()
                Else
                    'all viewed, start from beginning
                    mIndex = 0
                End If
            End If

            SetIndex()

        End Sub

        Private Sub getNextRandom()
            Dim tR As New Random
            Dim tN As Integer = mAllMsgNumbers.Count - mSeenMsgNumbers.Count
            ' Random.Next excludes its upper bound, so after the +1 tN lies in 1..unseen count.
            ' Example: with 5 messages and positions 1 and 3 seen, 3 are unseen. A draw of 1 gives
            ' tN 2. The loop counts position 0 (1 left), skips 1, counts 2 (0 left) and stops, so
            ' position 2 is added.
            tN = mRandomGen.Next(0, tN)
            tN += 1

            '1..createSet goes through static List of indexes, testing if every index was seen already
            '.. just counting down the random_number by 1 for ever already seen index,
            '.. when counted down to 0, takes the next index, that was not yet seen
            Dim tNewIndex As Integer
            For tNewIndex = 0 To mAllMsgNumbers.Count - 1
                If (mSeenMsgNumbers.IndexOf(tNewIndex) = -1) Then
                    tN -= 1
                End If
                If (tN = 0) Then Exit For
            Next

            ' If the loop ends without tN reaching 0, tNewIndex equals Count and nothing is added.
            If (tNewIndex <> mAllMsgNumbers.Count) Then
                mSeenMsgNumbers.Add(tNewIndex)
            End If

        End Sub

        Private Sub SetIndex()
            If (mIndex >= mSeenMsgNumbers.Count) Then mIndex = 0
            ' Maps history position to list position, then to the message ID.
            Dim tId As Integer = CInt(mAllMsgNumbers.Item(CInt(mSeenMsgNumbers.Item(mIndex))))
            Dim tError As Boolean
            Dim tMsg As String = BExTextPool.BWMessage(mMsgClass, tId, "--", tError, Nothing)
            Dim tTitle As String = BExTextPool.BWTextReport("RSWADWADTEXTS", "I30", "Did you know:") + " " + tMsg
            Dim tLongTitle As String = BExTextPool.BWTextLong(BExTextPool.EnumMessageType.I, mMsgClass, tId, tMsg, Nothing)

            ' The arguments fill the constructor's (title, message, long title) slots. So fTitle
            ' gets the message, fMessage the long text and fLongTitle the prefixed heading.
            RaiseEvent NewMessage(Me, New BExDidYouKnowEventArgs(tMsg, tLongTitle, tTitle))

            SetButtons()

        End Sub

        Private Sub mTimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles mTimer.Elapsed
            GoNext()
        End Sub

        Private Sub SetButtons()
            If mIndex > 0 Then
                If Not (btnPrevMessage Is Nothing) Then
                    btnPrevMessage.Enabled = True
                End If
            End If

            ' After SetIndex, mIndex is below the history size, which never exceeds the message
            ' count, so this test always passes.
            If mIndex < mAllMsgNumbers.Count Then
                If Not (btnNextMessage Is Nothing) Then
                    btnNextMessage.Enabled = True
                End If
            End If
        End Sub

        Private Sub btnNextMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextMessage.Click
            ' Manual navigation ends automatic switching; nothing in this class restarts the
            ' timer.
            mTimer.Stop()

            GoNext()
        End Sub

        Friend Event NewMessage As NewMessageEventHandler

        Friend Sub [Close]()
            mTimer.Stop()
        End Sub

        Friend Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevMessage.Click
            mTimer.Stop()

            ' Stepping back from the first history entry wraps to the newest one; the second check
            ' covers an empty history.
            mIndex -= 1
            If (mIndex < 0) Then
                mIndex = mSeenMsgNumbers.Count - 1
            End If
            If (mIndex < 0) Then
                mIndex = 0
            End If

            SetIndex()

        End Sub

        Friend Sub Init(ByVal iForm As Form, ByVal ibtnPrev As Button, ByVal ibtnNext As Button)
            mTimer = New Timer

            ' Assigning the WithEvents fields attaches this class's Click handlers to the caller's
            ' buttons.
            btnNextMessage = ibtnNext
            btnPrevMessage = ibtnPrev
            btnPrevMessage.Enabled = False

            ' mTimer
            CType(mTimer, System.ComponentModel.ISupportInitialize).BeginInit()
            mTimer.Enabled = False
            mTimer.Interval = 5000
            ' Makes Elapsed run on the form's thread, so GoNext can update controls from the
            ' timer.
            mTimer.SynchronizingObject = iForm
            CType(mTimer, System.ComponentModel.ISupportInitialize).EndInit()

            ' Replaces the 5000 set above; the default of 20 seconds gives 20000 ms.
            mTimer.Interval = SwitchTime * 1000
            ' The first message is shown immediately; the timer only drives the following ones.
            GoNext()
            mTimer.Start()

        End Sub
    End Class ' end class BExDidYouKnowProcessor
End Namespace
