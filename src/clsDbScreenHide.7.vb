' Defines a typed ADO.NET table named ScreenHide whose rows pair a required EndPoint string with a
' required Hidden flag, plus its row class and event-argument class. Rows come from NewRow, which
' reaches NewRowFromBuilder and yields clsDrScreenHide. Each row keeps a reference to its table
' and reads and writes values through the table's cached column fields. Those fields are set by
' InitClass when a fresh table builds its columns, and by InitVars when columns already exist
' after cloning or deserialization. Base row-change notifications are re-raised as typed events
' carrying the typed row.
Imports System.Runtime.Serialization

Partial Friend NotInheritable Class clsDbScreenHide

    Partial Friend Class clsDtScreenHide
        Inherits TypedTableBase(Of clsDrScreenHide)

        ''' <summary>
        ''' BeginInit and EndInit bracket InitClass so the column setup runs as one initialization
        ''' block.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "ScreenHide"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from an existing table; no columns are added here. The
        ''' source table must belong to a DataSet, since its DataSet properties are read without a
        ''' null check. Case sensitivity, locale and namespace are copied only where the source
        ''' differs from that DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the columns from the serialized data, so InitVars only
        ''' needs to rebind the cached column fields by name.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property EndPointColumn() As DataColumn
            Get
                Return m_dcEndPoint
            End Get
        End Property

        Public ReadOnly Property HiddenColumn() As DataColumn
            Get
                Return m_dcHidden
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrScreenHide
            Get
                Return CType(Me.Rows(index), clsDrScreenHide)
            End Get
        End Property

        Public Event ScreenHideRowChanging As ScreenHideRowChangeEventHandler

        Public Event ScreenHideRowChanged As ScreenHideRowChangeEventHandler

        Public Event ScreenHideRowDeleting As ScreenHideRowChangeEventHandler

        Public Event ScreenHideRowDeleted As ScreenHideRowChangeEventHandler

        Public Overloads Sub AddScreenHideRow(ByVal row As clsDrScreenHide)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Values are assigned positionally, so the array order must match the column order from
        ''' InitClass: EndPoint first, then Hidden. For example, AddScreenHideRow("x", True) yields
        ''' a row with EndPoint "x" and Hidden True that is already attached to the table.
        ''' </summary>
        Public Overloads Function AddScreenHideRow(ByVal EndPoint As String, ByVal Hidden As Boolean) As clsDrScreenHide
            Dim rowclsDrScreenHide As clsDrScreenHide = CType(Me.NewRow, clsDrScreenHide)
            Dim columnValuesArray() As Object = New Object() {EndPoint, Hidden}
            rowclsDrScreenHide.ItemArray = columnValuesArray
            Me.Rows.Add(rowclsDrScreenHide)
            Return rowclsDrScreenHide
        End Function

        ''' <summary>
        ''' The base clone builds the copy through CreateInstance and copies the columns, but it
        ''' leaves the copy's cached fields unset. InitVars rebinds them so the copy's column
        ''' properties and row accessors work.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtScreenHide = CType(MyBase.Clone, clsDtScreenHide)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets base operations that create a table of the same type, such as Clone, produce this
        ''' typed class.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtScreenHide
        End Function

        ''' <summary>
        ''' Looks columns up by name, so renaming a column in InitClass without changing it here
        ''' leaves the field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcEndPoint = Me.Columns("EndPoint")
            Me.m_dcHidden = Me.Columns("Hidden")
        End Sub

        ''' <summary>
        ''' Both columns reject DBNull, so a row cannot be added while either value is missing.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcEndPoint = New DataColumn("EndPoint", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcEndPoint.AllowDBNull = False
            Me.Columns.Add(Me.m_dcEndPoint)
            Me.m_dcHidden = New DataColumn("Hidden", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            Me.m_dcHidden.AllowDBNull = False
            Me.Columns.Add(Me.m_dcHidden)
        End Sub

        Public Function NewScreenHideRow() As clsDrScreenHide
            Return CType(Me.NewRow, clsDrScreenHide)
        End Function

        ''' <summary>
        ''' Makes NewRow and rows loaded into the table instances of clsDrScreenHide, which the
        ''' typed accessors and event casts depend on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrScreenHide(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrScreenHide)
        End Function

        ''' <summary>
        ''' The base handler runs first, so handlers of the plain RowChanged event see the change
        ''' before ScreenHideRowChanged subscribers do; the other three overrides follow the same
        ''' order.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ScreenHideRowChanged(Me, New clsDtScreenHideRowChangeEventArgs(CType(e.Row, clsDrScreenHide), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ScreenHideRowChanging(Me, New clsDtScreenHideRowChangeEventArgs(CType(e.Row, clsDrScreenHide), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent ScreenHideRowDeleted(Me, New clsDtScreenHideRowChangeEventArgs(CType(e.Row, clsDrScreenHide), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent ScreenHideRowDeleting(Me, New clsDtScreenHideRowChangeEventArgs(CType(e.Row, clsDrScreenHide), e.Action))
        End Sub

        Public Sub RemoveScreenHideRow(ByVal row As clsDrScreenHide)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub ScreenHideRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtScreenHideRowChangeEventArgs)

    End Class

    Friend Class clsDrScreenHide
        Inherits DataRow

        Private m_dtScreenHide As clsDtScreenHide

        ''' <summary>
        ''' The row caches its owning table because its property accessors go through that table's
        ''' column fields.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtScreenHide = CType(Me.Table, clsDtScreenHide)
        End Sub

        Public Property EndPoint() As String
            Get
                ' CStr fails if the stored value is DBNull.
                Return CStr(Me(Me.m_dtScreenHide.EndPointColumn))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtScreenHide.EndPointColumn) = value
            End Set
        End Property

        Public Property Hidden() As Boolean
            Get
                ' CBool fails if the stored value is DBNull, in the same way as the EndPoint
                ' getter.
                Return CBool(Me(Me.m_dtScreenHide.HiddenColumn))
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtScreenHide.HiddenColumn) = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Carries the typed row and the action reported by the base table event, so handlers can read
    ''' them without casting.
    ''' </summary>
    Friend Class clsDtScreenHideRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrScreenHide

        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrScreenHide, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrScreenHide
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
