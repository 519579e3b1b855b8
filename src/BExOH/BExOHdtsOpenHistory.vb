Option Strict Off
Option Explicit On

Imports System
Imports System.Data

Namespace BExOH
''' <summary>
''' Typed DataSet of the open history: one table, dtaBExOH, one row per recently opened object.
''' </summary>
<Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough()> _
    Public Class BExOHdtsOpenHistory
    Inherits DataSet

    ''' <summary>
    ''' The dataset's only table, created and registered with Tables in the constructor; the
    ''' dtaBExOH property hands out this instance.
    ''' </summary>
    Private tabledtaBExOH As dtaBExOHDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "BExOHdtsOpenHistory"
        Me.tabledtaBExOH = New dtaBExOHDataTable()
        Me.Tables.Add(Me.tabledtaBExOH)
    End Sub

    Public ReadOnly Property dtaBExOH() As dtaBExOHDataTable
        Get
            Return Me.tabledtaBExOH
        End Get
    End Property

    Public Class dtaBExOHDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        ''' <summary>
        ''' Column order here fixes the order of the ItemArray in AdddtaBExOHRow, so a column added
        ''' or moved must be matched there. No column has a default, so a new row holds DBNull in
        ''' every cell until set.
        ''' </summary>
        Public Sub New()
            MyBase.New("dtaBExOH")
            Me.Columns.Add("LOGSYSTEMNAME", GetType(System.String))
            Me.Columns.Add("DESCRIPTION", GetType(System.String))
            Me.Columns.Add("TECHNAME", GetType(System.String))
            Me.Columns.Add("SEL", GetType(System.Boolean))
            Me.Columns.Add("TMSTMP", GetType(System.DateTime))
            Me.Columns.Add("ISOPEN", GetType(System.Boolean))
            Me.Columns.Add("OBJTYPE", GetType(System.Int32))
        End Sub

        ''' <summary>
        ''' The table's row count, read from Rows.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder makes each row this table creates a
        ''' dtaBExOHRow; an index outside 0 to Count - 1 throws from the rows collection.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtaBExOHRow
            Get
                Return CType(Me.Rows(index), dtaBExOHRow)
            End Get
        End Property

        ''' <summary>
        ''' The row must have been made by this table, for example through NewdtaBExOHRow; DataTable
        ''' rejects a row that belongs to another table.
        ''' </summary>
        Public Overloads Sub AdddtaBExOHRow(ByVal row As dtaBExOHRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>The values in the order of the columns.</summary>
        Public Overloads Function AdddtaBExOHRow(ByVal LOGSYSTEMNAME As String, ByVal DESCRIPTION As String, ByVal TECHNAME As String, ByVal SEL As Boolean, ByVal TMSTMP As Date, ByVal ISOPEN As Boolean, ByVal OBJTYPE As Integer) As dtaBExOHRow
            ' NewRow goes through NewRowFromBuilder, which is what lets this cast succeed.
            Dim rowdtaBExOHRow As dtaBExOHRow = CType(Me.NewRow, dtaBExOHRow)
            ' Values are taken by position: SEL and ISOPEN land in the fourth and sixth columns
            ' only because the constructor adds them in that order.
            rowdtaBExOHRow.ItemArray = New Object() {LOGSYSTEMNAME, DESCRIPTION, TECHNAME, SEL, TMSTMP, ISOPEN, OBJTYPE}
            Me.Rows.Add(rowdtaBExOHRow)
            Return rowdtaBExOHRow
        End Function

        Public Function NewdtaBExOHRow() As dtaBExOHRow
            Return CType(Me.NewRow, dtaBExOHRow)
        End Function

        ''' <summary>
        ''' Yields the rows themselves, each a dtaBExOHRow, so For Each can run over the table
        ''' directly.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' Called by DataTable when it copies the table, as Clone and Copy do, so the copy is of
        ''' this typed class too.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New dtaBExOHDataTable()
        End Function

        ''' <summary>
        ''' The hook behind NewRow: each row this table creates is a dtaBExOHRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New dtaBExOHRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(dtaBExOHRow)
        End Function
    End Class

    Public Class dtaBExOHRow
        Inherits DataRow

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' The getters cast the raw cell value, so reading a cell that still holds DBNull, as every
        ''' cell of a new row does until set, throws InvalidCastException.
        ''' </summary>
        Public Property LOGSYSTEMNAME() As String
            Get
                Return CType(Me("LOGSYSTEMNAME"), String)
            End Get
            Set(ByVal Value As String)
                Me("LOGSYSTEMNAME") = Value
            End Set
        End Property

        Public Property DESCRIPTION() As String
            Get
                Return CType(Me("DESCRIPTION"), String)
            End Get
            Set(ByVal Value As String)
                Me("DESCRIPTION") = Value
            End Set
        End Property

        Public Property TECHNAME() As String
            Get
                Return CType(Me("TECHNAME"), String)
            End Get
            Set(ByVal Value As String)
                Me("TECHNAME") = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean and Date cells likewise throw on read while DBNull; DataRow.IsNull("SEL") tests
        ''' a cell before reading it.
        ''' </summary>
        Public Property SEL() As Boolean
            Get
                Return CType(Me("SEL"), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me("SEL") = Value
            End Set
        End Property

        Public Property TMSTMP() As Date
            Get
                Return CType(Me("TMSTMP"), Date)
            End Get
            Set(ByVal Value As Date)
                Me("TMSTMP") = Value
            End Set
        End Property

        Public Property ISOPEN() As Boolean
            Get
                Return CType(Me("ISOPEN"), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me("ISOPEN") = Value
            End Set
        End Property

        Public Property OBJTYPE() As Integer
            Get
                Return CType(Me("OBJTYPE"), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me("OBJTYPE") = Value
            End Set
        End Property
    End Class
End Class
End Namespace
