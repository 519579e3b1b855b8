' Holds an ordered list of IBExMessage objects and builds it from the message tables that the
' various server interfaces return. Each table constructor turns every row into a BExMessage
' through the matching Friend constructor and then runs PostProcessServerMessages, which inserts a
' generic server error when the call failed without any message. Callers then query the most
' severe type, index or enumerate the messages, and may prune optional messages or all messages of
' one type, keeping the remaining order.
Imports System.Collections
Imports com.sap.bi.et.Communication

Namespace BExMsg

    ''' <exclude/>
    Public Class BExMessages
        Implements IBExMessages

        '------------------------------------------------------------------------------------
        'Properties
        '------------------------------------------------------------------------------------
        Protected pList As IList

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return pList.GetEnumerator
        End Function

        Default Public ReadOnly Property Item(ByVal iIndex As Integer) As IBExMessage
            Get
                ' pList returns Object, which is converted implicitly to IBExMessage; an index
                ' outside 0 to Count-1 makes the ArrayList throw.
                Return pList(iIndex)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer Implements IBExMessages.Count
            Get
                Return pList.Count
            End Get
        End Property


        '------------------------------------------------------------------------------------
        'Methods
        '------------------------------------------------------------------------------------
        Public Function MaxMessageType() As BExMessageType Implements IBExMessages.MaxMessageType
            ' An empty list reports Success, the lowest severity.
            If Me.Count = 0 Then
                Return BExMessageType.Success
            Else
                Dim lMax As BExMessageType = Me(0).Type
                ' Starts from the first item and scans indexes 1 to Count-1; a later item replaces
                ' the maximum only if strictly more severe, so for Information, Error, Warning the
                ' result is Error.
                For i As Integer = 2 To Me.Count
                    Dim lCurrent As BExMessageType = Me(i - 1).Type
                    If lCurrent.IsGreater(lMax) Then lMax = lCurrent
                Next
                Return lMax
            End If
        End Function

        ''' <summary>
        ''' Every constructor creates a fresh ArrayList; the pruning methods clear and refill this
        ''' same instance rather than replacing it.
        ''' </summary>
        Public Sub New()
            pList = New ArrayList
        End Sub

        Public Sub New(ByVal piServerMsgs As RSBOLAP_BICS.BICS_PROV_MESSAGETable, ByVal pcResultOK As Boolean)
            pList = New ArrayList
            ' A Nothing or empty table gives an empty list and skips PostProcessServerMessages, so
            ' pcResultOK has no effect then; the other typed table constructors below follow the
            ' same pattern.
            If Not piServerMsgs Is Nothing Then
                If piServerMsgs.Count <> 0 Then
                    Dim lServerMsg As RSBOLAP_BICS.BICS_PROV_MESSAGE

                    For Each lServerMsg In piServerMsgs
                        Me.Append(New BExMessage(lServerMsg))
                    Next
                    Me.PostProcessServerMessages(pcResultOK)
                End If
            End If
        End Sub
        Public Sub New(ByVal piServerMsgs As RSBOLAP_BICS_CONSUMER.BICS_PROV_MESSAGETable, ByVal pcResultOK As Boolean)
            pList = New ArrayList
            If Not piServerMsgs Is Nothing Then
                If piServerMsgs.Count <> 0 Then
                    Dim lServerMsg As RSBOLAP_BICS_CONSUMER.BICS_PROV_MESSAGE

                    For Each lServerMsg In piServerMsgs
                        Me.Append(New BExMessage(lServerMsg))
                    Next
                    Me.PostProcessServerMessages(pcResultOK)
                End If
            End If
        End Sub
        Public Sub New(ByVal piServerMsgs As RSOBJS_RFC_INTERFACE.BICS_PROV_T_MESSAGE, ByVal pcResultOK As Boolean)
            pList = New ArrayList
            If Not piServerMsgs Is Nothing Then
                If piServerMsgs.Count <> 0 Then
                    Dim lServerMsg As RSOBJS_RFC_INTERFACE.BICS_PROV_MESSAGE

                    For Each lServerMsg In piServerMsgs
                        Me.Append(New BExMessage(lServerMsg))
                    Next
                    Me.PostProcessServerMessages(pcResultOK)
                End If
            End If
        End Sub
        Public Sub New(ByVal piServerMsgs As RSR_XLS_RFC.BICS_PROV_T_MESSAGE, ByVal pcResultOK As Boolean)
            pList = New ArrayList
            If Not piServerMsgs Is Nothing Then
                If piServerMsgs.Count <> 0 Then
                    Dim lServerMsg As RSR_XLS_RFC.BICS_PROV_MESSAGE

                    For Each lServerMsg In piServerMsgs
                        Me.Append(New BExMessage(lServerMsg))
                    Next
                    Me.PostProcessServerMessages(pcResultOK)
                End If
            End If
        End Sub
        Public Sub New(ByVal piServerMsgs As RSWAD.BICS_PROV_T_MESSAGE, ByVal pcResultOK As Boolean)
            pList = New ArrayList
            If Not piServerMsgs Is Nothing Then
                If piServerMsgs.Count <> 0 Then
                    Dim lServerMsg As RSWAD.BICS_PROV_MESSAGE

                    For Each lServerMsg In piServerMsgs
                        Me.Append(New BExMessage(lServerMsg))
                    Next
                    Me.PostProcessServerMessages(pcResultOK)
                End If
            End If
        End Sub
        Public Sub New(ByVal piServerMsgs As RZX0.RRX_MESGTable, ByVal pcResultOK As Boolean)
            pList = New ArrayList
            If Not piServerMsgs Is Nothing Then
                If piServerMsgs.Count <> 0 Then
                    Dim lServerMsg As RZX0.RRX_MESG

                    For Each lServerMsg In piServerMsgs
                        Me.Append(New BExMessage(lServerMsg))
                    Next
                    Me.PostProcessServerMessages(pcResultOK)
                End If
            End If
        End Sub
        Public Sub New(ByVal piServerMsgs As RS_BEX_REPORT.BICS_PROV_T_MESSAGE, ByVal pcResultOK As Boolean)
            pList = New ArrayList
            If Not piServerMsgs Is Nothing Then
                If piServerMsgs.Count <> 0 Then
                    Dim lServerMsg As RS_BEX_REPORT.BICS_PROV_MESSAGE

                    For Each lServerMsg In piServerMsgs
                        Me.Append(New BExMessage(lServerMsg))
                    Next
                    Me.PostProcessServerMessages(pcResultOK)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Rows of any type go through the reflection constructor of BExMessage; here
        ''' PostProcessServerMessages always runs, so an empty table with pcResultOK False yields
        ''' exactly one generic Error message.
        ''' </summary>
        Public Sub New(ByVal iTable As IEnumerable, ByVal pcResultOK As Boolean)
            pList = New ArrayList

            For Each lObject As Object In iTable
                Me.Append(New BExMessage(lObject))
            Next
            Me.PostProcessServerMessages(pcResultOK)
        End Sub


        Public Sub Append(ByVal piMessages As IBExMessages)
            If Not piMessages Is Nothing Then
                If piMessages.Count <> 0 Then
                    Dim lMessage As BExMessage
                    ' The loop variable is typed BExMessage, so every item in piMessages must be a
                    ' BExMessage instance, not merely some other IBExMessage implementation.
                    For Each lMessage In piMessages
                        Me.Append(lMessage)
                    Next
                End If
            End If
        End Sub

        Public Sub Append(ByVal iMessage As IBExMessage)
            ' Nothing is ignored; duplicates, including the same instance appended twice, are
            ' kept.
            If Not iMessage Is Nothing Then
                pList.Add(iMessage)
            End If
        End Sub

        Public Sub Clear()
            pList.Clear()
        End Sub

        Public Function LastMessage() As IBExMessage
            ' Returns Nothing for an empty list instead of throwing.
            If Count = 0 Then
                Return Nothing
            End If
            Return Item(Count - 1)
        End Function

        Public Sub DeleteOptionalMessages()
            If Me.Count = 0 Then Exit Sub
            Dim lMsg As IBExMessage
            ' Collecting the survivors aside and then refilling pList keeps their original order
            ' and avoids changing pList while it is being enumerated.
            Dim lNewList As New ArrayList
            For Each lMsg In pList
                If Not lMsg.Type.DisplayIsOptional Then
                    lNewList.Add(lMsg)
                End If
            Next
            Me.pList.Clear()
            For Each lMsg In lNewList
                pList.Add(lMsg)
            Next
        End Sub

        Public Sub DeleteMessagesOfType(ByVal piType As BExMessageType)
            If Me.Count = 0 Then Exit Sub
            Dim lMsg As IBExMessage
            Dim lNewList As New ArrayList
            For Each lMsg In pList
                ' Reference comparison suffices because BExMessageType only ever has its seven
                ' shared instances.
                If lMsg.Type IsNot piType Then
                    lNewList.Add(lMsg)
                End If
            Next
            Me.pList.Clear()
            For Each lMsg In lNewList
                pList.Add(lMsg)
            Next
        End Sub

        Protected Sub PostProcessServerMessages(ByVal pcResultOK As Boolean)
            ' Fires only when the server call failed and no message exists, so the user still gets
            ' an Error; the text comes from the same dialog text report as BExMessageGlobal, key
            ' 118, with the English wording passed as the third argument.
            If Not pcResultOK AndAlso Me.Count = 0 Then
                Dim lLine As String = BExTextPool.BWTextReport("RSOBJS_DIALOGTEXTS", "118", "An Error occurred in the Server. No Detailed Messages Available")
                Me.Append(New BExMessage(BExMessageType.Error, lLine))
            End If
        End Sub
    End Class

End Namespace
