Imports com.sap.bi.et.Communication

Namespace BExSB

    Public Class BExSBMsg
        Public Enum EnumBEXSBFocusBehaviour
            Default_FocusOnECA
            NoFocus
            AlwayFocus
        End Enum
        ''' <summary>
        ''' The type values are plain numbers in the low four bits rather than separate bits, so
        ''' states are compared after masking, not tested bit by bit; only eTemporary lies outside
        ''' that range.
        ''' </summary>
        <Flags()>
        Public Enum EnumBEXSBState As Integer
            eSuccess = 1
            eInformation = 2
            eWarning = 3
            eErronous = 4
            eCritical = 5
            eAbend = 10
            ''' <summary>
            ''' eDark and eClear share 6, and eSuccess and eOK share 1, so neither pair can be told
            ''' apart once stored.
            ''' </summary>
            eDark = 6
            eClear = 6
            eWait = 7
            eOK = 1
            eCancel = 9
            ''' <summary>
            ''' Masking with &amp;HF keeps bits 0 to 3, which hold the type values 1 to 10, and
            ''' drops higher bits such as eTemporary at &amp;H40.
            ''' </summary>
            eTypeMask = &HF
            eTemporary = &H40
            eCode = 8
        End Enum
        ''' <summary>
        ''' This may hold a type value combined with eTemporary, so StateChar, MsgIconIndex and
        ''' IsSetFocus all mask it with eTypeMask before comparing.
        ''' </summary>
        Protected Friend fState As EnumBEXSBState
        Protected Friend fFocusBehaviour As EnumBEXSBFocusBehaviour
        Public MsgNo As String
        Public MsgClass As String
        Protected Friend fRawMsgText As String
        Friend fDisplayTime As String
        Friend fBusy As Boolean
        Friend fRaiseTime As DateTime

        ''' <summary>
        ''' The base version returns the stored text unchanged, which is Nothing for messages built
        ''' with the protected constructor until a derived class fills it in.
        ''' </summary>
        Public Overridable ReadOnly Property MsgDisplayText() As String
            Get
                Return fRawMsgText
            End Get
        End Property

        ''' <summary>
        ''' Concatenating Nothing with &amp; gives an empty string in Visual Basic, so a message
        ''' without class or number yields text such as "S()".
        ''' </summary>
        Public Overridable ReadOnly Property MsgNumberText() As String
            Get
                ' For example, StateChar "E", MsgNo "123" and MsgClass "ABC" give "E123(ABC)".
                Return (StateChar & MsgNo & "(" & MsgClass & ")")
            End Get
        End Property

        Public ReadOnly Property StateChar() As String
            Get
                ' Compared with eTypeMask, so a flag such as eTemporary does not hide the type.
                Select Case fState And EnumBEXSBState.eTypeMask
                    Case EnumBEXSBState.eDark
                        Return "S"
                    ' After masking, states with no case here, such as eWait 7, eCode 8 and eAbend
                    ' 10, fall through to Case Else and give "S".
                    Case EnumBEXSBState.eErronous, EnumBEXSBState.eCritical
                        Return "E"
                    Case EnumBEXSBState.eCancel, EnumBEXSBState.eWarning
                        Return "W"
                    Case EnumBEXSBState.eInformation
                        Return "I"
                    Case EnumBEXSBState.eSuccess
                        Return "S"
                    Case Else
                        Return "S"
                End Select
            End Get
        End Property
        ''' <summary>
        ''' This uses the same masked cases as StateChar; for example eWarning Or eTemporary is
        ''' &amp;H43, masking gives 3, and the warning icon is returned.
        ''' </summary>
        Public ReadOnly Property MsgIconIndex() As Integer
            Get
                Select Case fState And EnumBEXSBState.eTypeMask
                    Case EnumBEXSBState.eDark
                        Return BExIcons.ICON_MESSAGE_QUESTION_SMALL
                    Case EnumBEXSBState.eErronous, EnumBEXSBState.eCritical
                        Return BExIcons.ICON_MESSAGE_CRITICAL_SMALL
                    Case EnumBEXSBState.eCancel, EnumBEXSBState.eWarning
                        Return BExIcons.ICON_MESSAGE_WARNING
                    Case EnumBEXSBState.eInformation
                        Return BExIcons.ICON_MESSAGE_INFORMATION
                    Case EnumBEXSBState.eSuccess
                        Return BExIcons.ICON_MESSAGE_INFORMATION
                    Case Else
                        Return BExIcons.ICON_MESSAGE_QUESTION_SMALL
                End Select
            End Get
        End Property
        ''' <summary>
        ''' Every constructor goes through Init; this one is the only one that lets the caller
        ''' choose the focus behaviour.
        ''' </summary>
        Public Sub New(ByVal iMsgTyp As EnumBEXSBState, ByVal iMsg As String, ByVal iMsgFocusBehaviour As EnumBEXSBFocusBehaviour)
            Init(iMsgTyp, iMsg, , , iMsgFocusBehaviour)
        End Sub
        Public Sub New(ByVal iMsgTyp As EnumBEXSBState, ByVal iMsg As String)
            Init(iMsgTyp, iMsg, , , EnumBEXSBFocusBehaviour.Default_FocusOnECA)
        End Sub
        ''' <summary>
        ''' Text stays Nothing here; derived messages fill fRawMsgText afterwards.
        ''' </summary>
        Protected Sub New(ByVal iMsgTyp As EnumBEXSBState)
            Init(iMsgTyp, Nothing, , , EnumBEXSBFocusBehaviour.Default_FocusOnECA)
        End Sub

        ''' <summary>
        ''' Only this overload sets MsgClass and MsgNo, which MsgNumberText reads; the other
        ''' overloads leave both Nothing.
        ''' </summary>
        Public Sub New(ByVal iMsgTyp As EnumBEXSBState, ByVal iMsg As String, ByVal iMsgClass As String, ByVal iMsgNo As String)
            Init(iMsgTyp, iMsg, iMsgClass, iMsgNo, EnumBEXSBFocusBehaviour.Default_FocusOnECA)
        End Sub

        ''' <summary>
        ''' The optional arguments let each constructor skip class and number by position, so a new
        ''' overload must keep the order of class before number.
        ''' </summary>
        Private Sub Init(ByVal iMsgTyp As EnumBEXSBState, Optional ByVal iMsg As String = Nothing, Optional ByVal iMsgClass As String = Nothing, Optional ByVal iMsgNo As String = Nothing, Optional ByVal iMsgFocusBehaviour As EnumBEXSBFocusBehaviour = EnumBEXSBFocusBehaviour.Default_FocusOnECA)

            fFocusBehaviour = iMsgFocusBehaviour
            fState = iMsgTyp
            fRawMsgText = iMsg
            MsgNo = iMsgNo
            MsgClass = iMsgClass

        End Sub

        ''' <summary>
        ''' An explicit AlwayFocus or NoFocus setting decides the result regardless of state; only
        ''' Default_FocusOnECA looks at the message type.
        ''' </summary>
        Friend Function IsSetFocus() As Boolean

            Select Case fFocusBehaviour

                Case EnumBEXSBFocusBehaviour.AlwayFocus
                    Return True
                Case EnumBEXSBFocusBehaviour.NoFocus
                    Return False
                Case EnumBEXSBFocusBehaviour.Default_FocusOnECA
                    ' fState is masked here too, so a focus-worthy type keeps its default focus
                    ' when a flag is set.
                    Select Case fState And EnumBEXSBState.eTypeMask
                        ' eAbend is 10, which survives the mask, so an abend gets focus by
                        ' default; eCancel 9 shares the warning character and icon but returns
                        ' False here.
                        Case EnumBEXSBState.eCritical, EnumBEXSBState.eErronous, EnumBEXSBState.eWarning, EnumBEXSBState.eAbend
                            Return True
                        Case Else
                            Return False ' currently no other states focused by default
                    End Select
                Case Else
                    ' Reached only for numeric values outside the enum members.
                    Trace.Fail("Unknown IsSetFocus Behaviour")
                    Return False

            End Select

        End Function
    End Class

End Namespace
