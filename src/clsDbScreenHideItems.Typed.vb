' Defines the typed in-memory table for ScreenHideItems and its row class, which read and write
' the four columns through cached DataColumn references instead of by name. A new table builds its
' columns in InitClass between BeginInit and EndInit. A deserialized table gets its columns back
' from the base constructor and only relinks the fields in InitVars. Every row keeps a reference
' to its own table, and its typed properties index through that table's column fields.
Imports System.Runtime.Serialization

Partial Friend NotInheritable Class clsDbScreenHideItems

    ''' <summary>
    ''' Typed in-memory table for ScreenHideItems: the endpoints a template hides or shows. Every
    ''' row it makes is a clsDrScreenHideItems, which the casts in the GetDataRow methods rely on.
    ''' </summary>
    Friend Class clsDtScreenHideItems
        Inherits TypedTableBase(Of clsDrScreenHideItems)

        ''' <summary>
        ''' The accessors and every row property read these fields, so they must be set by InitClass
        ''' or InitVars before any row is used.
        ''' </summary>
        Private m_dcItemID As DataColumn
        Private m_dcTemplateID As DataColumn
        Private m_dcEndPoint As DataColumn
        Private m_dcHidden As DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "ScreenHideItems"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Deserialization path: the base constructor already restores the columns from the
        ''' serialized data, so only InitVars runs here; calling InitClass as well would add columns
        ''' with names that already exist, which DataColumnCollection rejects.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property ItemIDColumn() As DataColumn
            Get
                Return m_dcItemID
            End Get
        End Property

        Public ReadOnly Property TemplateIDColumn() As DataColumn
            Get
                Return m_dcTemplateID
            End Get
        End Property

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

        Friend Sub InitVars()
            ' The lookup is by name, so these strings must match those in InitClass; a missing
            ' name gives Nothing, and the matching column accessor then returns Nothing.
            Me.m_dcItemID = Me.Columns("ItemID")
            Me.m_dcTemplateID = Me.Columns("TemplateID")
            Me.m_dcEndPoint = Me.Columns("EndPoint")
            Me.m_dcHidden = Me.Columns("Hidden")
        End Sub

        Private Sub InitClass()
            ' The order follows the SELECT lists of the GetData methods. No column allows DBNull.
            Me.m_dcItemID = New DataColumn("ItemID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcItemID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcItemID)
            Me.m_dcTemplateID = New DataColumn("TemplateID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcTemplateID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcTemplateID)
            Me.m_dcEndPoint = New DataColumn("EndPoint", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcEndPoint.AllowDBNull = False
            Me.Columns.Add(Me.m_dcEndPoint)
            Me.m_dcHidden = New DataColumn("Hidden", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            Me.m_dcHidden.AllowDBNull = False
            Me.Columns.Add(Me.m_dcHidden)
        End Sub

        ''' <summary>
        ''' The base table calls this whenever it creates a row, for NewRow and for adapter fills
        ''' alike, so every row it holds is a clsDrScreenHideItems.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrScreenHideItems(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrScreenHideItems)
        End Function

    End Class

    Friend Class clsDrScreenHideItems
        Inherits DataRow

        Private m_dtScreenHideItems As clsDtScreenHideItems

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Cached once, because the builder has already tied the row to its table; the property
            ' accessors below use it on every read and write.
            Me.m_dtScreenHideItems = CType(Me.Table, clsDtScreenHideItems)
        End Sub

        Public Property ItemID() As System.Guid
            Get
                ' A new row whose columns have not been set yet holds DBNull, and the CType then
                ' throws InvalidCastException rather than returning a default value.
                Return CType(Me(Me.m_dtScreenHideItems.ItemIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtScreenHideItems.ItemIDColumn) = value
            End Set
        End Property

        Public Property TemplateID() As System.Guid
            Get
                Return CType(Me(Me.m_dtScreenHideItems.TemplateIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtScreenHideItems.TemplateIDColumn) = value
            End Set
        End Property

        Public Property EndPoint() As String
            Get
                Return CStr(Me(Me.m_dtScreenHideItems.EndPointColumn))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtScreenHideItems.EndPointColumn) = value
            End Set
        End Property

        Public Property Hidden() As Boolean
            Get
                ' CBool converts the stored Boolean directly; for a DBNull value it throws, as the
                ' other getters do.
                Return CBool(Me(Me.m_dtScreenHideItems.HiddenColumn))
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtScreenHideItems.HiddenColumn) = value
            End Set
        End Property

    End Class

End Class
