' Typed DataSet with one table, DTABEXTEXTPOOL, which has four string columns: LANGU, KEY, TEXT
' and KEY_N_TEXT. It also defines typed row and event-argument classes. A fresh instance builds
' its table and columns in InitClass. When the set is rebuilt from a serialized schema or from
' XML, the tables come from a temporary DataSet and InitVars re-binds the cached table and column
' fields by name. Clone, ReadXmlSerializable and the SchemaChanged handler all call InitVars,
' because the cached fields would otherwise point at stale or missing objects.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml

Namespace BExTextsServices
<Serializable(), _
 System.ComponentModel.DesignerCategory("code"), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.ComponentModel.ToolboxItem(True)> _
    Public Class dtsBExTextPoolTexts
    Inherits DataSet

    ''' <summary>
    ''' Cached table reference, which InitVars sets. It is Nothing when the loaded schema or XML had
    ''' no DTABEXTEXTPOOL table.
    ''' </summary>
    Private tableDTABEXTEXTPOOL As DTABEXTEXTPOOLDataTable

    Public Sub New()
        MyBase.New()
        InitClass()
        ' The handlers are attached after InitClass, so adding the initial table does not reach
        ' SchemaChanged.
        Dim schemaChangedDelegate As New System.ComponentModel.CollectionChangeEventHandler(AddressOf SchemaChanged)
        AddHandler Tables.CollectionChanged, schemaChangedDelegate
        AddHandler Relations.CollectionChanged, schemaChangedDelegate
    End Sub

    ''' <summary>
    ''' Deserialization constructor. It rebuilds the schema from the "XmlSchema" string when one is
    ''' present and otherwise falls back to the default layout. Row data is then loaded by
    ''' GetSerializationData.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New()
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        If Not (strSchema Is Nothing) Then
            Dim ds As New DataSet()
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
            ' The typed table is added only when the schema contains it. It copies table settings
            ' but no columns; the columns arrive through the Merge below.
            If Not (ds.Tables("DTABEXTEXTPOOL") Is Nothing) Then
                Tables.Add(New DTABEXTEXTPOOLDataTable(ds.Tables("DTABEXTEXTPOOL")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merging with preserveChanges False and MissingSchemaAction.Add pulls in the columns,
            ' and any other tables, that the schema defines. InitVars then binds the typed column
            ' fields to them.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            InitVars()
        Else
            InitClass()
        End If
        GetSerializationData(info, context)
        Dim schemaChangedDelegate As New System.ComponentModel.CollectionChangeEventHandler(AddressOf SchemaChanged)
        AddHandler Tables.CollectionChanged, schemaChangedDelegate
        AddHandler Relations.CollectionChanged, schemaChangedDelegate

    End Sub

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property DTABEXTEXTPOOL() As DTABEXTEXTPOOLDataTable
        Get
            Return Me.tableDTABEXTEXTPOOL
        End Get
    End Property

    ''' <summary>
    ''' After the base clone, InitVars re-binds the clone's cached field to the table the clone
    ''' actually holds, found by name.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As dtsBExTextPoolTexts = CType(MyBase.Clone, dtsBExTextPoolTexts)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Tables and relations are reported as needing no separate serialization, so the schema
    ''' travels as a whole through the XmlSchema entry read in the constructor.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Reset discards everything, including the table built by InitClass. The set is then rebuilt
    ''' from XML read into a temporary DataSet, the same way the deserialization constructor does
    ''' it.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        Me.Reset()
        Dim ds As DataSet = New DataSet()
        ds.ReadXml(reader)
        If Not (ds.Tables("DTABEXTEXTPOOL") Is Nothing) Then
            Tables.Add(New DTABEXTEXTPOOLDataTable(ds.Tables("DTABEXTEXTPOOL")))
        End If
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        InitVars()
    End Sub

    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' The stream is rewound to the start; without this the reader would begin at the end and
        ' find no schema.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' If no table of that name exists, the field becomes Nothing and the table-level rebinding is
    ''' skipped.
    ''' </summary>
    Friend Sub InitVars()
        Me.tableDTABEXTEXTPOOL = CType(Tables("DTABEXTEXTPOOL"), DTABEXTEXTPOOLDataTable)
        If Not (Me.tableDTABEXTEXTPOOL Is Nothing) Then
            Me.tableDTABEXTEXTPOOL.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Fixed en-US locale, case-insensitive comparisons and enforced constraints make up the
    ''' default layout used when no schema is supplied.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dtsBExTextPoolTexts"
        Me.Prefix = ""
        Me.Namespace = "http://www.tempuri.org/dtsBExTextPoolTexts.xsd"
        Me.Locale = New System.Globalization.CultureInfo("en-US")
        Me.CaseSensitive = False
        Me.EnforceConstraints = True
        Me.tableDTABEXTEXTPOOL = New DTABEXTEXTPOOLDataTable()
        Tables.Add(Me.tableDTABEXTEXTPOOL)
    End Sub

    Private Function ShouldSerializeDTABEXTEXTPOOL() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Only removals trigger rebinding. After the typed table is removed, the DTABEXTEXTPOOL
    ''' property returns Nothing instead of the detached table. Additions and refreshes are ignored.
    ''' </summary>
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            InitVars()
        End If
    End Sub

    Public Delegate Sub DTABEXTEXTPOOLRowChangeEventHandler(ByVal sender As Object, ByVal e As DTABEXTEXTPOOLRowChangeEvent)

    ''' <summary>
    ''' Typed table. Enumerating it yields the objects in Rows, which the typed row factory below
    ''' makes DTABEXTEXTPOOLRow instances.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class DTABEXTEXTPOOLDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        Private columnLANGU As DataColumn
        Private columnKEY As DataColumn
        Private columnTEXT As DataColumn
        Private columnKEY_N_TEXT As DataColumn

        Friend Sub New()
            MyBase.New("DTABEXTEXTPOOL")
            InitClass()
        End Sub

        ''' <summary>
        ''' Copies the source's case sensitivity, locale and namespace only when they differ from
        ''' its DataSet, so that otherwise they follow the DataSet this table joins. The source
        ''' table must belong to a DataSet, because table.DataSet is read directly.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Counts every entry in Rows, which includes rows marked deleted but not yet accepted.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Friend ReadOnly Property LANGUColumn() As DataColumn
            Get
                Return Me.columnLANGU
            End Get
        End Property

        Friend ReadOnly Property KEYColumn() As DataColumn
            Get
                Return Me.columnKEY
            End Get
        End Property

        Friend ReadOnly Property TEXTColumn() As DataColumn
            Get
                Return Me.columnTEXT
            End Get
        End Property

        Friend ReadOnly Property KEY_N_TEXTColumn() As DataColumn
            Get
                Return Me.columnKEY_N_TEXT
            End Get
        End Property

        ''' <summary>
        ''' The cast holds because every row this table creates is typed. An out-of-range index
        ''' fails in Rows.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As DTABEXTEXTPOOLRow
            Get
                Return CType(Me.Rows(index), DTABEXTEXTPOOLRow)
            End Get
        End Property

        Public Event DTABEXTEXTPOOLRowChanged As DTABEXTEXTPOOLRowChangeEventHandler

        Public Event DTABEXTEXTPOOLRowChanging As DTABEXTEXTPOOLRowChangeEventHandler

        Public Event DTABEXTEXTPOOLRowDeleted As DTABEXTEXTPOOLRowChangeEventHandler

        Public Event DTABEXTEXTPOOLRowDeleting As DTABEXTEXTPOOLRowChangeEventHandler

        Public Overloads Sub AddDTABEXTEXTPOOLRow(ByVal row As DTABEXTEXTPOOLRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The ItemArray order must match the column order set in InitClass (LANGU, KEY, TEXT,
        ''' KEY_N_TEXT), or values land in the wrong columns.
        ''' </summary>
        Public Overloads Function AddDTABEXTEXTPOOLRow(ByVal LANGU As String, ByVal KEY As String, ByVal _TEXT As String, ByVal KEY_N_TEXT As String) As DTABEXTEXTPOOLRow
            Dim rowDTABEXTEXTPOOLRow As DTABEXTEXTPOOLRow = CType(Me.NewRow, DTABEXTEXTPOOLRow)
            rowDTABEXTEXTPOOLRow.ItemArray = New Object() {LANGU, KEY, _TEXT, KEY_N_TEXT}
            Me.Rows.Add(rowDTABEXTEXTPOOLRow)
            Return rowDTABEXTEXTPOOLRow
        End Function

        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Public Overrides Function Clone() As DataTable
            Dim cln As DTABEXTEXTPOOLDataTable = CType(MyBase.Clone, DTABEXTEXTPOOLDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base Clone and Copy use this to create a new typed table, which is why the cast in
        ''' Clone succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New DTABEXTEXTPOOLDataTable()
        End Function

        ''' <summary>
        ''' Looks up columns by name after a clone or merge. A missing column leaves its field
        ''' Nothing, so any row property that reads it fails later.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnLANGU = MyBase.Columns("LANGU")
            Me.columnKEY = MyBase.Columns("KEY")
            Me.columnTEXT = MyBase.Columns("TEXT")
            Me.columnKEY_N_TEXT = MyBase.Columns("KEY_N_TEXT")
        End Sub

        ''' <summary>
        ''' Builds the default column layout. All four columns are strings mapped as XML elements.
        ''' </summary>
        Private Sub InitClass()
            Me.columnLANGU = New DataColumn("LANGU", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLANGU)
            Me.columnKEY = New DataColumn("KEY", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKEY)
            Me.columnTEXT = New DataColumn("TEXT", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTEXT)
            Me.columnKEY_N_TEXT = New DataColumn("KEY_N_TEXT", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKEY_N_TEXT)
            ' LANGU starts empty; KEY_N_TEXT starts as a two-character string of double quotes. KEY
            ' and TEXT have no default and start as DBNull.
            Me.columnLANGU.DefaultValue = CStr("")
            Me.columnKEY_N_TEXT.DefaultValue = CStr("""""")
        End Sub

        Public Function NewDTABEXTEXTPOOLRow() As DTABEXTEXTPOOLRow
            Return CType(Me.NewRow, DTABEXTEXTPOOLRow)
        End Function

        ''' <summary>
        ''' Makes NewRow produce DTABEXTEXTPOOLRow instances, which NewDTABEXTEXTPOOLRow and the
        ''' Item property depend on when they cast.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New DTABEXTEXTPOOLRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(DTABEXTEXTPOOLRow)
        End Function

        ''' <summary>
        ''' The base handler runs first, so untyped RowChanged subscribers are told before the typed
        ''' event is raised. The typed event is raised only when it has subscribers, through the
        ''' compiler-provided Event field.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.DTABEXTEXTPOOLRowChangedEvent) Is Nothing) Then
                RaiseEvent DTABEXTEXTPOOLRowChanged(Me, New DTABEXTEXTPOOLRowChangeEvent(CType(e.Row, DTABEXTEXTPOOLRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Same pattern as OnRowChanged, for the event raised before a change is committed.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.DTABEXTEXTPOOLRowChangingEvent) Is Nothing) Then
                RaiseEvent DTABEXTEXTPOOLRowChanging(Me, New DTABEXTEXTPOOLRowChangeEvent(CType(e.Row, DTABEXTEXTPOOLRow), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Same pattern for deletion. The row passed along is already marked deleted, so its column
        ''' values can no longer be read normally.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.DTABEXTEXTPOOLRowDeletedEvent) Is Nothing) Then
                RaiseEvent DTABEXTEXTPOOLRowDeleted(Me, New DTABEXTEXTPOOLRowChangeEvent(CType(e.Row, DTABEXTEXTPOOLRow), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.DTABEXTEXTPOOLRowDeletingEvent) Is Nothing) Then
                RaiseEvent DTABEXTEXTPOOLRowDeleting(Me, New DTABEXTEXTPOOLRowChangeEvent(CType(e.Row, DTABEXTEXTPOOLRow), e.Action))
            End If
        End Sub

        Public Sub RemoveDTABEXTEXTPOOLRow(ByVal row As DTABEXTEXTPOOLRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class DTABEXTEXTPOOLRow
        Inherits DataRow

        Private tableDTABEXTEXTPOOL As DTABEXTEXTPOOLDataTable

        ''' <summary>
        ''' Caches the owning table so that the property accessors can reach its column fields.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableDTABEXTEXTPOOL = CType(Me.Table, DTABEXTEXTPOOLDataTable)
        End Sub

        ''' <summary>
        ''' Casting DBNull to String throws InvalidCastException, which is rewrapped as
        ''' StrongTypingException. LANGU has a default of empty text, so new rows read without
        ''' error.
        ''' </summary>
        Public Property LANGU() As String
            Get
                Try
                    Return CType(Me(Me.tableDTABEXTEXTPOOL.LANGUColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDTABEXTEXTPOOL.LANGUColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' KEY has no default, so reading a new row's KEY before assigning it throws; call
        ''' IsKEYNull first to avoid this.
        ''' </summary>
        Public Property KEY() As String
            Get
                Try
                    Return CType(Me(Me.tableDTABEXTEXTPOOL.KEYColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDTABEXTEXTPOOL.KEYColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' TEXT also starts as DBNull, so the same rule applies as for KEY.
        ''' </summary>
        Public Property TEXT() As String
            Get
                Try
                    Return CType(Me(Me.tableDTABEXTEXTPOOL.TEXTColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDTABEXTEXTPOOL.TEXTColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' The default from InitClass applies unless SetKEY_N_TEXTNull has stored DBNull since.
        ''' </summary>
        Public Property KEY_N_TEXT() As String
            Get
                Try
                    Return CType(Me(Me.tableDTABEXTEXTPOOL.KEY_N_TEXTColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableDTABEXTEXTPOOL.KEY_N_TEXTColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' The Is...Null checks test for DBNull directly, and the matching Set...Null methods write
        ''' DBNull. This lets callers avoid the exception the getters raise.
        ''' </summary>
        Public Function IsLANGUNull() As Boolean
            Return Me.IsNull(Me.tableDTABEXTEXTPOOL.LANGUColumn)
        End Function

        Public Sub SetLANGUNull()
            Me(Me.tableDTABEXTEXTPOOL.LANGUColumn) = System.Convert.DBNull
        End Sub

        Public Function IsKEYNull() As Boolean
            Return Me.IsNull(Me.tableDTABEXTEXTPOOL.KEYColumn)
        End Function

        Public Sub SetKEYNull()
            Me(Me.tableDTABEXTEXTPOOL.KEYColumn) = System.Convert.DBNull
        End Sub

        Public Function IsTEXTNull() As Boolean
            Return Me.IsNull(Me.tableDTABEXTEXTPOOL.TEXTColumn)
        End Function

        Public Sub SetTEXTNull()
            Me(Me.tableDTABEXTEXTPOOL.TEXTColumn) = System.Convert.DBNull
        End Sub

        Public Function IsKEY_N_TEXTNull() As Boolean
            Return Me.IsNull(Me.tableDTABEXTEXTPOOL.KEY_N_TEXTColumn)
        End Function

        Public Sub SetKEY_N_TEXTNull()
            Me(Me.tableDTABEXTEXTPOOL.KEY_N_TEXTColumn) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for the typed row events, carrying the affected row and the DataRowAction
    ''' reported by the base event.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Class DTABEXTEXTPOOLRowChangeEvent
        Inherits EventArgs

        Private eventRow As DTABEXTEXTPOOLRow
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As DTABEXTEXTPOOLRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As DTABEXTEXTPOOLRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
End Namespace
