' Tracks a busy state for each application prefix and sends status bar messages to every
' registered status bar. StartBusy, StopBusy and ResetBusy keep a counter per prefix in msBusy.
' They raise BusyStateChanged only when that prefix goes from idle to busy or back, and they set
' the cursor of the active form. The status bar helpers pair a message with starting or ending a
' busy state, then hand the message to each live status bar held through a weak reference. All
' state is Shared, so every caller in the process sees the same counters and list.
Namespace BExSB
    Public Class BExSBMgr
        Public Shared Event BusyStateChanged(ByVal eBusyStateEventArgs As BExSBBusyStateEventArgs)

        Public Enum EnumBusyMode
            ' Each Busy:=True must have its Busy:=False (usually in Finally), the MGR also waiting for all of them
            Counted ' old default
            ' Busy:=False overrides current busy state
            Binary
        End Enum
        ''' <summary>
        ''' In Counted mode nested StartBusy calls need as many StopBusy calls, while in Binary mode
        ''' one StopBusy ends the busy state; for example, three starts and one stop leave 2 in
        ''' Counted but 0 in Binary.
        ''' </summary>
        Public Shared BusyMode As EnumBusyMode = EnumBusyMode.Counted


        Public Class BExSBBusyStateEventArgs
            Public NewBusy As Boolean
            Public AppPrefix As String

            ''' <summary>
            ''' Lets a handler of the shared BusyStateChanged event skip changes raised for other
            ''' prefixes.
            ''' </summary>
            Public Function IsMe(ByVal iAppPrefix As String) As Boolean
                Return AppPrefix = iAppPrefix
            End Function

            Public Sub New(ByVal iNewBusy As Boolean, ByVal iAPPPrefix As String)
                AppPrefix = iAPPPrefix
                NewBusy = iNewBusy
            End Sub
        End Class

        ''' <summary>
        ''' Holds the number of open StartBusy calls per prefix; msLastBusy keeps the count from
        ''' just before the last stop or reset, so a drop to zero can be detected.
        ''' </summary>
        Private Shared msBusy As New Hashtable()
        Private Shared msLastBusy As New Hashtable()

        Public Shared ReadOnly Property Busy(Optional ByVal iAppPrefix As String = "MAIN") As Boolean
            Get
                ' An unknown prefix is reported as not busy and traced, but it is not added to the
                ' tables.
                If msBusy.ContainsKey(iAppPrefix) Then
                    Return CType(msBusy(iAppPrefix), Integer) > 0
                Else
                    BExTrace.WriteLine("Polling Unknown Busy Key " & iAppPrefix)
                    Return False
                End If
            End Get
        End Property

        ' Start/Stop busy handling

        ' start a busy state (increase the counter)
        Public Shared Sub StartBusy(Optional ByVal iAppPrefix As String = "MAIN")
            AssureBusyPrefixExists(iAppPrefix)

            msBusy(iAppPrefix) = CType(msBusy(iAppPrefix), Integer) + 1
            ' apply (initial) new busy state
            If CType(msBusy(iAppPrefix), Integer) = 1 Then
                RaiseEvent BusyStateChanged(New BExSBBusyStateEventArgs(True, iAppPrefix))
            End If
            ' The cursor is set on every call, even when no event was raised.
            UpdateBusy(CType(msBusy(iAppPrefix), Integer) > 0)
            BExTrace.WriteLine("Busy: Start " & iAppPrefix & ":" & CType(msBusy(iAppPrefix), Integer).ToString())
        End Sub

        Private Shared Sub AssureBusyPrefixExists(ByVal iAppPrefix As String)
            If msBusy.ContainsKey(iAppPrefix) = False Then
                BExTrace.WriteLine("$ Adding ApplicationPrefix" & iAppPrefix)
                ' Both tables get the key together, so later reads from either one find a value.
                msBusy.Add(iAppPrefix, 0)
                msLastBusy.Add(iAppPrefix, 0)
            End If
        End Sub


        ' stop a busy state (in counted mode decrease the counter, in binary mode reset it to zero)
        Public Shared Sub StopBusy(Optional ByVal iAppPrefix As String = "MAIN")
            AssureBusyPrefixExists(iAppPrefix)

            msLastBusy(iAppPrefix) = msBusy(iAppPrefix)
            ' A count of 0 or 1 becomes 0, so extra stops never make it negative; in Counted mode
            ' a count of 3 becomes 2 with no event, and a count of 1 becomes 0 and raises False.
            If BusyMode = EnumBusyMode.Binary OrElse CType(msBusy(iAppPrefix), Integer) < 2 Then
                msBusy(iAppPrefix) = 0
            Else
                msBusy(iAppPrefix) = CType(msBusy(iAppPrefix), Integer) - 1
            End If

            ' A stop on a prefix that is already idle had a previous count of 0, so it raises
            ' nothing.
            If CType(msLastBusy(iAppPrefix), Integer) > 0 AndAlso CType(msBusy(iAppPrefix), Integer) = 0 Then
                RaiseEvent BusyStateChanged(New BExSBBusyStateEventArgs(False, iAppPrefix))
            End If
            UpdateBusy(CType(msBusy(iAppPrefix), Integer) > 0)
            BExTrace.WriteLine("Busy: Stop " & iAppPrefix & ":" & CType(msBusy(iAppPrefix), Integer).ToString())
        End Sub

        ' stop any busy state
        Public Shared Sub ResetBusy(Optional ByVal iAPPPrefix As String = "MAIN")
            ' Clears every nested level at once, whatever the BusyMode, and raises the event only
            ' if the prefix was busy before.
            msLastBusy(iAPPPrefix) = msBusy(iAPPPrefix)
            BExTrace.WriteLine("Busy: Reset " & iAPPPrefix)
            msBusy(iAPPPrefix) = 0
            If CType(msLastBusy(iAPPPrefix), Integer) > 0 AndAlso CType(msBusy(iAPPPrefix), Integer) = 0 Then
                RaiseEvent BusyStateChanged(New BExSBBusyStateEventArgs(False, iAPPPrefix))
            End If
            UpdateBusy(CType(msBusy(iAPPPrefix), Integer) > 0)
        End Sub

        Public Enum BExSBDestination
            AllVisible = 0 ' use default mgr
            All = 4
            Top = 1
            Main = 2
        End Enum


#Region "Busy Behaviour"
        Private Shared Sub UpdateBusy(ByVal iBusy As Boolean)
            ' Only the form that is active at this moment gets the cursor; other open forms keep
            ' theirs.
            If Form.ActiveForm IsNot Nothing Then
                If iBusy Then
                    If Form.ActiveForm IsNot Nothing Then
                        Form.ActiveForm.Cursor = Cursors.WaitCursor
                    End If
                Else
                    If Form.ActiveForm IsNot Nothing Then
                        Form.ActiveForm.Cursor = Cursors.Default
                    End If
                End If
            End If
        End Sub
#End Region

        ' === Control and sync WAD Busy  ===
        Public Shared Function SetBusyStateWAD(ByVal iAppPrefix As String, ByVal iState As Boolean, Optional ByVal iText As String = "") As Boolean
            ' Starting adds one level and shows a wait message. Ending goes through ResetBusy, so
            ' it clears every nested start of the prefix, then shows an information message for
            ' non-empty text or a dark bar otherwise.
            If iState Then
                StartBusy(iAppPrefix)
                SetStatusBarWAD(BExSBMsg.EnumBEXSBState.eWait, iText, BExSBMsg.EnumBEXSBFocusBehaviour.Default_FocusOnECA)
            Else
                ResetBusy(iAppPrefix)
                If iText Is String.Empty OrElse iText.Length = 0 Then
                    SetStatusBarWAD(BExSBMsg.EnumBEXSBState.eDark, "", BExSBMsg.EnumBEXSBFocusBehaviour.Default_FocusOnECA)
                Else
                    SetStatusBarWAD(BExSBMsg.EnumBEXSBState.eInformation, iText, BExSBMsg.EnumBEXSBFocusBehaviour.Default_FocusOnECA)
                End If
            End If
            ' Returns the busy state of the prefix after the change, read back from its counter.
            Return CType(msBusy(iAppPrefix), Integer) > 0
        End Function

        ''' <summary>
        ''' Weak references let status bars be collected without being unregistered; the loops skip
        ''' dead entries, but those entries stay in the list.
        ''' </summary>
        Protected Shared mStatusBars As New ArrayList()

        Public Shared Sub SetSBMessage(ByVal iBExSBmsg As BExSBMsg)
            Dim vSB As BExStatusBar
            For Each vSBREF As WeakReference In mStatusBars
                If vSBREF.IsAlive Then
                    vSB = CType(vSBREF.Target, BExStatusBar)
                    SetSB(iBExSBmsg, vSB)
                End If
            Next
        End Sub
        Private Shared Sub SetSB(ByVal iBEXsbMsg As BExSBMsg, ByVal iSB As BExStatusBar)
            iSB.SetStatusBarMessage(iBEXsbMsg)
        End Sub



        Public Shared Sub SetStatusBar(ByVal iState As BExSBMsg.EnumBEXSBState, Optional ByVal iText As String = "")
            SetSBMessage(New BExSBMsg(iState, iText))
        End Sub

        Public Shared Sub SetStatusBarChangingBusyState(ByVal iState As BExSBMsg.EnumBEXSBState, Optional ByVal iText As String = "", Optional ByVal iAppKey As String = "MAIN")
            ' Only the type bits kept by eTypeMask are compared. Cancel or success ends one busy
            ' level and wait starts one; any other state leaves the counter unchanged before the
            ' message is sent.
            If (iState And BExSBMsg.EnumBEXSBState.eTypeMask) = BExSBMsg.EnumBEXSBState.eCancel Or (iState And BExSBMsg.EnumBEXSBState.eTypeMask) = BExSBMsg.EnumBEXSBState.eSuccess Or (iState And BExSBMsg.EnumBEXSBState.eTypeMask) = BExSBMsg.EnumBEXSBState.eSuccess Then
                StopBusy(iAppKey)
            ElseIf (iState And BExSBMsg.EnumBEXSBState.eTypeMask) = BExSBMsg.EnumBEXSBState.eWait Then
                StartBusy(iAppKey)
            End If
            SetSBMessage(New BExSBMsg(iState, iText))
        End Sub


        Public Shared Sub SetStatusBarWAD(ByVal iState As BExSBMsg.EnumBEXSBState, Optional ByVal iText As String = "", Optional ByVal iFocusBehaviour As BExSBMsg.EnumBEXSBFocusBehaviour = BExSBMsg.EnumBEXSBFocusBehaviour.Default_FocusOnECA)
            If (iState And BExSBMsg.EnumBEXSBState.eTypeMask) = BExSBMsg.EnumBEXSBState.eCancel Or (iState And BExSBMsg.EnumBEXSBState.eTypeMask) = BExSBMsg.EnumBEXSBState.eSuccess Or (iState And BExSBMsg.EnumBEXSBState.eTypeMask) = BExSBMsg.EnumBEXSBState.eSuccess Then
                ' Ends the busy state of the fixed "WAD" prefix; that nested call sends its own
                ' status message first, so the message built below arrives after it.
                SetBusyStateWAD("WAD", False, "")
            End If
            SetSBMessage(New BExSBMsg(iState, iText, iFocusBehaviour))
        End Sub


        Public Shared Sub SetFocusOnSB()
            Dim vSB As BExStatusBar
            For Each vSBREF As WeakReference In mStatusBars
                If vSBREF.IsAlive Then
                    vSB = CType(vSBREF.Target, BExStatusBar)
                    ' Only visible status bars are asked to take focus.
                    If vSB.Visible Then
                        vSB.SetFocusOnMsgPanel()
                    End If
                End If
            Next
        End Sub


        Friend Shared Sub RegisterSB(ByVal iSB As BExStatusBar)
            ' No check for duplicates is made, so registering the same bar twice adds two entries.
            mStatusBars.Add(New WeakReference(iSB))
        End Sub
        Friend Shared Sub UnRegisterSB(ByVal iSB As BExStatusBar)
            Dim vSBREF As WeakReference
            For Each vSBREF In mStatusBars
                ' Returns right after Remove, so the loop does not go on over the changed list;
                ' only the first matching entry is removed.
                If vSBREF.Target Is iSB Then
                    mStatusBars.Remove(vSBREF)
                    vSBREF.Target = Nothing
                    Return
                End If
            Next
        End Sub
    End Class
End Namespace
