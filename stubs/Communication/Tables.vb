' Stand-in for the server tables of com.sap.bi.et.Communication: each function module's
' namespace has its own row and table types, with the fields the library reads.
Namespace com.sap.bi.et.Communication

    ''' <summary>A server table: a list of rows of one type.</summary>
    Public Class RfcTable(Of TRow As New)
        Inherits List(Of TRow)
        Public Function CreateNewRow() As TRow
            Return New TRow
        End Function
    End Class

    ''' <summary>A server message row; no field is ever Nothing.</summary>
    Public Class MessageRow
        Private mContextID As Integer
        Private mMsgty As String = "", mMsgid As String = "", mMsgno As String = "", mText As String = ""
        Private mMsgv1 As String = "", mMsgv2 As String = "", mMsgv3 As String = "", mMsgv4 As String = ""
        Public Property CONTEXT_ID() As Integer
            Get
                Return mContextID
            End Get
            Set(ByVal value As Integer)
                mContextID = value
            End Set
        End Property
        Public Property MSGTY() As String
            Get
                Return mMsgty
            End Get
            Set(ByVal value As String)
                mMsgty = value
            End Set
        End Property
        Public Property MSGID() As String
            Get
                Return mMsgid
            End Get
            Set(ByVal value As String)
                mMsgid = value
            End Set
        End Property
        Public Property MSGNO() As String
            Get
                Return mMsgno
            End Get
            Set(ByVal value As String)
                mMsgno = value
            End Set
        End Property
        Public Property MSGV1() As String
            Get
                Return mMsgv1
            End Get
            Set(ByVal value As String)
                mMsgv1 = value
            End Set
        End Property
        Public Property MSGV2() As String
            Get
                Return mMsgv2
            End Get
            Set(ByVal value As String)
                mMsgv2 = value
            End Set
        End Property
        Public Property MSGV3() As String
            Get
                Return mMsgv3
            End Get
            Set(ByVal value As String)
                mMsgv3 = value
            End Set
        End Property
        Public Property MSGV4() As String
            Get
                Return mMsgv4
            End Get
            Set(ByVal value As String)
                mMsgv4 = value
            End Set
        End Property
        Public Property TEXT() As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = value
            End Set
        End Property
    End Class

    Namespace RSBOLAP_BICS
        Public Class BICS_PROV_MESSAGE
            Inherits MessageRow
        End Class
        Public Class BICS_PROV_MESSAGETable
            Inherits RfcTable(Of BICS_PROV_MESSAGE)
        End Class
    End Namespace

    Namespace RSBOLAP_BICS_CONSUMER
        Public Class BICS_PROV_MESSAGE
            Inherits MessageRow
        End Class
        Public Class BICS_PROV_MESSAGETable
            Inherits RfcTable(Of BICS_PROV_MESSAGE)
        End Class
    End Namespace

    Namespace RSOBJS_RFC_INTERFACE
        Public Class BICS_PROV_MESSAGE
            Inherits MessageRow
        End Class
        Public Class BICS_PROV_T_MESSAGE
            Inherits RfcTable(Of BICS_PROV_MESSAGE)
        End Class
    End Namespace

    Namespace RSR_XLS_RFC
        Public Class BICS_PROV_MESSAGE
            Inherits MessageRow
        End Class
        Public Class BICS_PROV_T_MESSAGE
            Inherits RfcTable(Of BICS_PROV_MESSAGE)
        End Class
    End Namespace

    Namespace RS_BEX_REPORT
        Public Class BICS_PROV_MESSAGE
            Inherits MessageRow
        End Class
        Public Class BICS_PROV_T_MESSAGE
            Inherits RfcTable(Of BICS_PROV_MESSAGE)
        End Class
    End Namespace

    Namespace RZX2
        Public Class BICS_PROV_MESSAGE
            Inherits MessageRow
        End Class
        Public Class BICS_PROV_T_MESSAGE
            Inherits RfcTable(Of BICS_PROV_MESSAGE)
        End Class
    End Namespace

    Namespace RZX0
        ''' <summary>A message row of the RZX0 interface: its line in ZEILE, its class in ARBGB, its number in TXTNR.</summary>
        Public Class RRX_MESG
            Public ZEILE As String = "", MSGTY As String = "", ARBGB As String = "", TXTNR As String = ""
            Public MSGV1 As String = "", MSGV2 As String = "", MSGV3 As String = "", MSGV4 As String = "", TEXT As String = ""
        End Class
        Public Class RRX_MESGTable
            Inherits RfcTable(Of RRX_MESG)
        End Class
    End Namespace

End Namespace
