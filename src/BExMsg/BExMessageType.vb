' Defines message severity as a closed set of seven shared BExMessageType objects, each wrapping
' one value of the nested enum. The private constructor plus the shared constructor mean exactly
' these seven instances exist, so other code can compare types by reference, as
' BExMessages.DeleteMessagesOfType does with IsNot. All ordering and classification reduce to the
' integer position in the enum, from Success at 0 to Abort at 6.
Namespace BExMsg

    ''' <exclude />
    Public NotInheritable Class BExMessageType

        'Sort Order: more severe error types come later in the list
        Public Enum [Enum]
            Success
            Information
            SystemMessage
            Warning
            [Error]
            XMessage
            Abort
        End Enum

        ''' <summary>
        ''' Built once in the shared constructor before any shared property can be read; the
        ''' properties only hand out these references.
        ''' </summary>
        Private Shared smSuccess As BExMessageType
        Private Shared smInformation As BExMessageType
        Private Shared smSystemMessage As BExMessageType
        Private Shared smWarning As BExMessageType
        Private Shared smError As BExMessageType
        Private Shared smXMessage As BExMessageType
        Private Shared smAbort As BExMessageType

        Shared Sub New()
            smSuccess = New BExMessageType("Success", BExMessageType.Enum.Success)
            smInformation = New BExMessageType("Information", BExMessageType.Enum.Information)
            smSystemMessage = New BExMessageType("SystemMessage", BExMessageType.Enum.SystemMessage)
            smWarning = New BExMessageType("Warning", BExMessageType.Enum.Warning)
            smError = New BExMessageType("Error", BExMessageType.Enum.Error)
            smXMessage = New BExMessageType("XMessage", BExMessageType.Enum.XMessage)
            smAbort = New BExMessageType("Abort", BExMessageType.Enum.Abort)
        End Sub

        Public Shared ReadOnly Property Success() As BExMessageType
            Get
                Return smSuccess
            End Get
        End Property


        Public Shared ReadOnly Property Information() As BExMessageType
            Get
                Return smInformation
            End Get
        End Property

        Public Shared ReadOnly Property SystemMessage() As BExMessageType
            Get
                Return smSystemMessage
            End Get
        End Property

        Public Shared ReadOnly Property Warning() As BExMessageType
            Get
                Return smWarning
            End Get
        End Property

        Public Shared ReadOnly Property [Error]() As BExMessageType
            Get
                Return smError
            End Get
        End Property

        Public Shared ReadOnly Property XMessage() As BExMessageType
            Get
                Return smXMessage
            End Get
        End Property

        Public Shared ReadOnly Property Abort() As BExMessageType
            Get
                Return smAbort
            End Get
        End Property


        ''' <summary>
        ''' Compares enum positions, for example Warning.IsGreater(Information) is 3 &gt; 1, which
        ''' is True; BExMessages.MaxMessageType relies on this to find the most severe message.
        ''' </summary>
        Public Function IsGreater(ByVal piOther As BExMessageType) As Boolean
            Return CInt(mEnumVal) > piOther.IntVal
        End Function

        Public Function IsGreaterOrEqual(ByVal piOther As BExMessageType) As Boolean
            Return CInt(mEnumVal) >= piOther.IntVal
        End Function

        Public Function IsEqual(ByVal piOther As BExMessageType) As Boolean
            Return CInt(mEnumVal) = piOther.IntVal
        End Function

        Public Function IsLess(ByVal piOther As BExMessageType) As Boolean
            Return CInt(mEnumVal) < piOther.IntVal
        End Function

        Public Function IsLessOrEqual(ByVal piOther As BExMessageType) As Boolean
            Return CInt(mEnumVal) <= piOther.IntVal
        End Function

        Public Function AsEnum() As BExMessageType.Enum
            Return mEnumVal
        End Function

        ''' <summary>
        ''' True for Success and Information only; SystemMessage, at position 2, is already
        ''' mandatory, and BExMessages.DeleteOptionalMessages drops exactly the messages for which
        ''' this is True.
        ''' </summary>
        Public Function DisplayIsOptional() As Boolean
            Return (Me.AsEnum <= BExMessageType.Enum.Information)
        End Function

        ''' <summary>
        ''' Fatal covers XMessage and Abort; critical, below, also includes Error, so every fatal
        ''' type is critical as well.
        ''' </summary>
        Public Function IsFatalError() As Boolean
            Return Me.AsEnum >= BExMessageType.Enum.XMessage
        End Function

        Public Function IsCriticalError() As Boolean
            Return Me.AsEnum >= BExMessageType.Enum.Error
        End Function

        ''' <summary>
        ''' The comparisons use only mEnumVal; mStringVal holds the name given in the shared
        ''' constructor.
        ''' </summary>
        Private mStringVal As String
        Private mEnumVal As BExMessageType.Enum

        Private Sub New(ByVal piStringVal As String, ByVal piIntVal As BExMessageType.Enum)
            mStringVal = piStringVal
            mEnumVal = piIntVal
        End Sub

        Private ReadOnly Property IntVal() As Integer
            Get
                Return CInt(mEnumVal)
            End Get
        End Property


    End Class

End Namespace
