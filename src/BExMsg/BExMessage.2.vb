Imports System.Collections.Generic
Namespace BExMsg

#Region "BExMessage"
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
''' Inherits only the non-generic IEnumerable, so For Each yields Object items that callers must
''' cast.
''' </summary>
Public Interface IBExMessages
    Inherits IEnumerable
    ReadOnly Property Count() As Integer

    ''' <summary>
    ''' returns the highest severity among the messages
    ''' </summary>
    Function MaxMessageType() As BExMessageType
End Interface
#End Region

End Namespace
