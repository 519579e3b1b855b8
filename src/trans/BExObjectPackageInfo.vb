Imports com.sap.bi.et.common.trans
Namespace trans
''' <summary>
''' Contains selected object with package info
''' </summary>
Public Class BExObjectPackageInfo
    ''' <summary>
    ''' Equals is not overridden, so two instances with equal fields are still separate items in a
    ''' container. Strings start as String.Empty, so unset values read as empty rather than Nothing,
    ''' though the setters still accept Nothing.
    ''' </summary>
    Private mObjectTlogo As String = String.Empty
    Private mObjectID As String = String.Empty
    Private mTransportLayer As String = String.Empty
    Private mPackageName As String = String.Empty
    Private mRequest As String = String.Empty
    ''' <summary>
    ''' All flags start False. Only isMainObject can be set through the constructor.
    ''' </summary>
    Private bMainObject As Boolean = False
    Private bDisplayOnly As Boolean = False
    Private bMaintainable As Boolean = False
    Private bPackageRequired As Boolean = False
    Private bRequestRequired As Boolean = False

    ''' <summary>
    ''' Constructor for a logical unit
    ''' </summary>
    ''' <param name="iObjectID">ObjectID of the logical unit</param>
    Public Sub New(ByVal iObjectID As String, ByVal iObjectTlogo As String, Optional ByVal iMainObject As Boolean = False)
        ' ID and TLOGO are stored as given, without checks, so Nothing or empty is accepted.
        mObjectID = iObjectID
        mObjectTlogo = iObjectTlogo
        bMainObject = iMainObject
    End Sub

    ''' <summary>
    ''' Special TLOGO
    ''' </summary>
    Public Property ObjectTlogo() As String
        Get
            Return mObjectTlogo
        End Get
        Set(ByVal Value As String)
            mObjectTlogo = Value
        End Set
    End Property

    ''' <summary>
    ''' Objectid of the logical unit
    ''' </summary>
    Public Property ObjectID() As String
        Get
            Return mObjectID
        End Get
        Set
            ' Changing the ID after the object is in a BExTransportableObjects changes what
            ' ContainsID finds for it. Contains still matches by reference.
            mObjectID = Value
        End Set
    End Property

    ''' <summary>
    ''' Transport layer
    ''' </summary>
    Public Property TransportLayer() As String
        Get
            Return mTransportLayer
        End Get
        Set
            mTransportLayer = Value
        End Set
    End Property

    ''' <summary>
    ''' Package where object will be transported to
    ''' </summary>
    Public Property PackageName() As String
        Get
            Return mPackageName
        End Get
        Set
            mPackageName = Value
        End Set
    End Property

    ''' <summary>
    ''' Request to which the objects transport will be registered
    ''' </summary>
    Public Property Request() As String
        Get
            Return mRequest
        End Get
        Set
            mRequest = Value
        End Set
    End Property

    ''' <summary>
    ''' Main object to be transported (e.g. a query or a temlate or Bex Analyzer itself)
    ''' </summary>
    Public Property isMainObject() As Boolean
        Get
            Return bMainObject
        End Get
        Set
            bMainObject = Value
        End Set
    End Property

    ''' <summary>
    ''' Object in display mode only
    ''' </summary>
    Public Property isDisplayOnly() As Boolean
        Get
            Return bDisplayOnly
        End Get
        Set
            bDisplayOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' Object is maintainable
    ''' </summary>
    Public Property isMaintainable() As Boolean
        Get
            Return bMaintainable
        End Get
        Set
            bMaintainable = Value
        End Set
    End Property

    ''' <summary>
    ''' Object requires a package (e.g remote object, key figure, visible or invisible characteristic)
    ''' </summary>
    Public Property isPackageRequired() As Boolean
        Get
            Return bPackageRequired
        End Get
        Set
            bPackageRequired = Value
        End Set
    End Property

    ''' <summary>
    ''' Object requires a request (e.g. a query or a template or Bex Analyzer itself. The default user request is used in the end).
    ''' </summary>
    Public Property isRequestRequired() As Boolean
        Get
            Return bRequestRequired
        End Get
        Set
            bRequestRequired = Value
        End Set
    End Property


End Class
End Namespace
