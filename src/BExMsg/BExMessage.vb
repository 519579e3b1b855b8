' Wraps one message, from a server reply or built on the client, as an IBExMessage. The Friend
' constructors each copy one server message row into the same protected fields. The row's shape
' differs per server interface, and its one-letter type is mapped through
' ConvertFromServerLiteral, with the long text marked for loading on demand. The two public
' constructors build client-side messages whose long text is fixed at construction. The first read
' of LongText on a server message asks BExTextPool for the text, passing domain, number, short
' text and the four variables, and stores the result; the file also declares the interfaces
' BExMessages implements.
Imports com.sap.bi.et.Communication
Imports System.Collections.Generic

Namespace BExMsg

    ''' <exclude/>
    Public Class BExMessage
        Implements IBExMessage

        '------------------------------------------------------------------------------------
        'Properties
        '------------------------------------------------------------------------------------
        Protected mContextID As Integer

        Protected mType As BExMessageType
        Protected mDomainID As String
        Protected mNumber As String
        ''' <summary>
        ''' The four message variables are set only by the server constructors and read only by
        ''' LongText, which passes them to the text pool in this order.
        ''' </summary>
        Protected mVar1 As String
        Protected mVar2 As String
        Protected mVar3 As String
        Protected mVar4 As String
        Protected mText As String
        Protected mLongText As String
        ''' <summary>
        ''' True only for messages built from a server row; when False, LongText returns whatever
        ''' was stored at construction, which is Nothing after the two-argument constructor.
        ''' </summary>
        Protected mReadLongTextOnDemand As Boolean

        Public ReadOnly Property Type() As BExMessageType Implements IBExMessage.Type
            Get
                Return mType
            End Get
        End Property

        Public ReadOnly Property Text() As String Implements IBExMessage.Text
            Get
                Return mText
            End Get
        End Property

        Public ReadOnly Property LongText() As String Implements IBExMessage.LongText
            Get
                ' In VB a Nothing string compares equal to "", so an unset and an empty long text
                ' both fall through to the on-demand branch; if the text pool returns an empty
                ' string, the lookup repeats on every read.
                If mLongText <> "" Then
                    Return mLongText
                Else
                    If mReadLongTextOnDemand Then
                        ' The result is stored in mLongText, so later reads return it without
                        ' another text pool call as long as it is not empty.
                        mLongText = BExTextPool.BWMessageLongText(DomainID, Number, Text, _
                                  New String() {mVar1, mVar2, mVar3, mVar4})
                    End If
                    Return mLongText
                End If
            End Get
        End Property

        '------------------------------------------------------------------------------------
        'Properties
        '------------------------------------------------------------------------------------
        Public ReadOnly Property Number() As String Implements IBExMessage.Number
            Get
                Return mNumber
            End Get
        End Property

        Public ReadOnly Property DomainID() As String Implements IBExMessage.DomainID
            Get
                Return mDomainID
            End Get
        End Property

        '------------------------------------------------------------------------------------
        'Constructors
        '------------------------------------------------------------------------------------
        Public Sub New(ByVal piType As BExMessageType, ByVal piText As String)
            ' Client-built message without long text: the flag stays False, so LongText never
            ' consults the text pool, and domain, number and variables stay unset unless
            ' SetDomainID or SetNumber are called.
            mType = piType
            mText = piText
            mReadLongTextOnDemand = False
        End Sub

        Public Sub New(ByVal piType As BExMessageType, ByVal piText As String, ByVal piLongText As String)
            mType = piType
            mText = piText
            mLongText = piLongText
            mReadLongTextOnDemand = False
        End Sub

        '------------------------------------------------------------------------------------
        'Methods
        '------------------------------------------------------------------------------------
        Public ReadOnly Property ContextID() As Integer
            Get
                ' Comes from the server row's context column or from SetContextID; it stays 0 for
                ' client-built messages and whenever the RZX0 line value or the reflected value
                ' cannot be parsed.
                Return mContextID
            End Get
        End Property

        ''' <summary>
        ''' These setters tag messages after construction; setting a number and domain does not
        ''' enable the long text lookup, because mReadLongTextOnDemand is set only by the server
        ''' constructors.
        ''' </summary>
        Public Sub SetContextID(ByVal piID As Integer)
            mContextID = piID
        End Sub

        Public Sub SetNumber(ByVal piNumber As String)
            mNumber = piNumber
        End Sub

        Public Sub SetDomainID(ByVal piID As String)
            mDomainID = piID
        End Sub

        '------------------------------------------------------------------------------------
        'Constructors
        '------------------------------------------------------------------------------------
        Friend Sub New(ByVal piServerMsg As RSBOLAP_BICS.BICS_PROV_MESSAGE)
            ' Each server constructor copies the same row fields in the same way; only the source
            ' type differs, plus the member names in the RSR_XLS_RFC and RZX0 cases.
            With piServerMsg
                mContextID = .CONTEXT_ID
                mType = ConvertFromServerLiteral(.MSGTY)
                mDomainID = .MSGID
                mNumber = .MSGNO
                mVar1 = .MSGV1
                mVar2 = .MSGV2
                mVar3 = .MSGV3
                mVar4 = .MSGV4
                mText = .TEXT
            End With
            mReadLongTextOnDemand = True
        End Sub
        Friend Sub New(ByVal piServerMsg As RSBOLAP_BICS_CONSUMER.BICS_PROV_MESSAGE)
            With piServerMsg
                mContextID = .CONTEXT_ID
                mType = ConvertFromServerLiteral(.MSGTY)
                mDomainID = .MSGID
                mNumber = .MSGNO
                mVar1 = .MSGV1
                mVar2 = .MSGV2
                mVar3 = .MSGV3
                mVar4 = .MSGV4
                mText = .TEXT
            End With
            mReadLongTextOnDemand = True
        End Sub
        Friend Sub New(ByVal piServerMsg As RSOBJS_RFC_INTERFACE.BICS_PROV_MESSAGE)
            With piServerMsg
                mContextID = .CONTEXT_ID
                mType = ConvertFromServerLiteral(.MSGTY)
                mDomainID = .MSGID
                mNumber = .MSGNO
                mVar1 = .MSGV1
                mVar2 = .MSGV2
                mVar3 = .MSGV3
                mVar4 = .MSGV4
                mText = .TEXT
            End With
            mReadLongTextOnDemand = True
        End Sub
        Friend Sub New(ByVal piServerMsg As RSR_XLS_RFC.BICS_PROV_MESSAGE)
            With piServerMsg
                mContextID = .Context_Id
                mType = ConvertFromServerLiteral(.Msgty)
                mDomainID = .Msgid
                mNumber = .Msgno
                mVar1 = .Msgv1
                mVar2 = .Msgv2
                mVar3 = .Msgv3
                mVar4 = .Msgv4
                mText = .Text
            End With
            mReadLongTextOnDemand = True
        End Sub
        Friend Sub New(ByVal piServerMsg As RSWAD.BICS_PROV_MESSAGE)
            With piServerMsg
                mContextID = .CONTEXT_ID
                mType = ConvertFromServerLiteral(.MSGTY)
                mDomainID = .MSGID
                mNumber = .MSGNO
                mVar1 = .MSGV1
                mVar2 = .MSGV2
                mVar3 = .MSGV3
                mVar4 = .MSGV4
                mText = .TEXT
            End With
            mReadLongTextOnDemand = True
        End Sub
        Friend Sub New(ByVal piServerMsg As RZX0.RRX_MESG)
            With piServerMsg
                Try
                    ' This row type carries its position as a string line field rather than a
                    ' numeric context id; a non-numeric or Nothing value throws inside Parse, the
                    ' empty Catch absorbs it, and mContextID stays 0.
                    mContextID = Integer.Parse(.ZEILE)
                Catch e As Exception
                    'not a problem
                End Try
                mType = ConvertFromServerLiteral(.MSGTY)
                ' In this row type the message class and number come from ARBGB and TXTNR instead
                ' of MSGID and MSGNO.
                mDomainID = .ARBGB
                mNumber = .TXTNR
                mVar1 = .MSGV1
                mVar2 = .MSGV2
                mVar3 = .MSGV3
                mVar4 = .MSGV4
                mText = .TEXT
            End With
            mReadLongTextOnDemand = True
        End Sub
        Friend Sub New(ByVal piServerMsg As RS_BEX_REPORT.BICS_PROV_MESSAGE)
            With piServerMsg
                mContextID = .CONTEXT_ID
                mType = ConvertFromServerLiteral(.MSGTY)
                mDomainID = .MSGID
                mNumber = .MSGNO
                mVar1 = .MSGV1
                mVar2 = .MSGV2
                mVar3 = .MSGV3
                mVar4 = .MSGV4
                mText = .TEXT
            End With
            mReadLongTextOnDemand = True
        End Sub
        ''' <summary>
        ''' Used for any other row type: members are looked up by name through reflection, so the
        ''' object must expose CONTEXT_ID, MSGNO, MSGID, MSGV1 to MSGV4, TEXT and MSGTY under
        ''' exactly these names.
        ''' </summary>
        Friend Sub New(ByVal iObject As Object)
            Dim lType As System.Type = iObject.GetType
            ' A missing property or a Nothing value raises an exception that the empty Catch
            ' absorbs; fields read before that point keep their values, the rest keep their
            ' defaults, and mReadLongTextOnDemand stays False because it is set last.
            Try
                mContextID = Integer.Parse(lType.GetProperty("CONTEXT_ID").GetValue(iObject, Nothing).ToString)
                mNumber = lType.GetProperty("MSGNO").GetValue(iObject, Nothing).ToString
                mDomainID = lType.GetProperty("MSGID").GetValue(iObject, Nothing).ToString
                mVar1 = lType.GetProperty("MSGV1").GetValue(iObject, Nothing).ToString
                mVar2 = lType.GetProperty("MSGV2").GetValue(iObject, Nothing).ToString
                mVar3 = lType.GetProperty("MSGV3").GetValue(iObject, Nothing).ToString
                mVar4 = lType.GetProperty("MSGV4").GetValue(iObject, Nothing).ToString
                mText = lType.GetProperty("TEXT").GetValue(iObject, Nothing).ToString
                ' Unlike ConvertFromServerLiteral, this Select has no Case Else, so a letter
                ' outside the seven listed leaves mType as Nothing.
                Select Case lType.GetProperty("MSGTY").GetValue(iObject, Nothing).ToString
                    Case "X"
                        mType = BExMessageType.XMessage
                    Case "A"
                        mType = BExMessageType.Abort
                    Case "E"
                        mType = BExMessageType.Error
                    Case "W"
                        mType = BExMessageType.Warning
                    Case "I"
                        mType = BExMessageType.Information
                    Case "S"
                        mType = BExMessageType.Success
                    Case "M"
                        mType = BExMessageType.SystemMessage
                End Select
                mReadLongTextOnDemand = True
            Catch e As Exception
            End Try
        End Sub

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Maps the one-letter server type to a shared BExMessageType instance, for example "W"
        ''' gives Warning; an unknown, empty or Nothing value falls back to Information, so the
        ''' result is never Nothing.
        ''' </summary>
        Private Function ConvertFromServerLiteral(ByVal piString As String) As BExMessageType
            Select Case piString
                Case "X"
                    Return BExMessageType.XMessage
                Case "A"
                    Return BExMessageType.Abort
                Case "E"
                    Return BExMessageType.Error
                Case "W"
                    Return BExMessageType.Warning
                Case "I"
                    Return BExMessageType.Information
                Case "S"
                    Return BExMessageType.Success
                Case "M"
                    Return BExMessageType.SystemMessage
                Case Else
                    Return BExMessageType.Information
            End Select
        End Function
    End Class

#Region "BExMessage"
''' <summary>
''' Read-only view of a single message, so consumers need not know whether it came from the server
''' or was built on the client.
''' </summary>
Public Interface IBExMessage
    ''' <summary>
    ''' returns the MessageType
    ''' </summary>
    ReadOnly Property Type() As BExMessageType
    ''' <summary>
    ''' std ip text
    ''' </summary>
    ReadOnly Property Text() As String
    ''' <summary>
    ''' long ip text
    ''' </summary>
    ReadOnly Property LongText() As String
    ''' <summary>
    ''' returns the messagenumber
    ''' </summary>
    ReadOnly Property Number() As String
    ''' <summary>
    ''' returns the message domain id
    ''' </summary>
    ReadOnly Property DomainID() As String
End Interface
#End Region

#Region "BExMessages"
''' <summary>
''' A message list usable with For Each; BExMessages.Append expects every enumerated item to be a
''' BExMessage instance.
''' </summary>
Public Interface IBExMessages
    Inherits IEnumerable
    ReadOnly Property Count() As Integer

    ''' <summary>
    ''' In BExMessages this returns the most severe type present, or Success for an empty list.
    ''' </summary>
    Function MaxMessageType() As BExMessageType
End Interface
#End Region


End Namespace
