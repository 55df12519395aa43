' Defines a typed table of game-day player records and its matching typed row, with six required
' columns: four Guid keys, a full-name string and an Int32 guernsey number. A freshly built table
' creates its columns in InitClass and keeps references to them in fields. A clone or deserialized
' table instead looks up the existing columns by name in InitVars. Rows read and write their
' values through those column references on their owning table. The table turns the base
' row-change callbacks into typed events whose arguments carry the row and the action.
Partial Friend NotInheritable Class clsDbpGameDayPlayers

    Partial Friend Class clsDtpGameDayPlayers
        Inherits TypedTableBase(Of clsDrpGameDayPlayers)

#Region "Class Member Declarations"
        ''' <summary>
        ''' These column references are set by InitClass or InitVars. Until then every typed column
        ''' property and every row property that uses one returns or dereferences Nothing.
        ''' </summary>
        Private m_dcGameDayPlayerID As DataColumn
        Private m_dcGameDayID As DataColumn
        Private m_dcClubID As DataColumn
        Private m_dcPlayerID As DataColumn
        Private m_dcPlayerFullName As DataColumn
        Private m_dcPlayerGuernseyNum As DataColumn
#End Region

#Region "Constructors"
        ''' <summary>
        ''' TableName is set before the columns are built so the schema is created under the table's
        ''' final name. BeginInit and EndInit put the column setup into a single initialization
        ''' block.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "pGameDayPlayers"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings (name, case sensitivity, locale, namespace, prefix,
        ''' capacity), not columns. The fields are left unset here. The source table must belong to
        ''' a DataSet because its settings are compared with table.DataSet. A setting is copied only
        ''' when it differs from the DataSet's, so matching values stay inherited.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            Me.TableName = table.TableName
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
        End Sub

        ''' <summary>
        ''' The base constructor restores the columns from the serialized data. InitVars then
        ''' rebinds the private fields to those columns by name.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub
#End Region

#Region "Table Columns Definitions"
        Public ReadOnly Property GameDayPlayerIDColumn() As DataColumn
            Get
                Return Me.m_dcGameDayPlayerID
            End Get
        End Property

        Public ReadOnly Property GameDayIDColumn() As DataColumn
            Get
                Return Me.m_dcGameDayID
            End Get
        End Property

        Public ReadOnly Property ClubIDColumn() As DataColumn
            Get
                Return Me.m_dcClubID
            End Get
        End Property

        Public ReadOnly Property PlayerIDColumn() As DataColumn
            Get
                Return Me.m_dcPlayerID
            End Get
        End Property

        Public ReadOnly Property PlayerFullNameColumn() As DataColumn
            Get
                Return Me.m_dcPlayerFullName
            End Get
        End Property

        Public ReadOnly Property PlayerGuernseyNumColumn() As DataColumn
            Get
                Return Me.m_dcPlayerGuernseyNum
            End Get
        End Property

#End Region

#Region "Rows Count and Row Item"
        ''' <summary>
        ''' Rows.Count includes rows marked Deleted that have not yet been removed by accepting
        ''' changes.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The cast works because NewRowFromBuilder makes every row in this table a
        ''' clsDrpGameDayPlayers. An index outside 0 to Count-1 throws from the Rows collection.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrpGameDayPlayers
            Get
                Return CType(Me.Rows(index), clsDrpGameDayPlayers)
            End Get
        End Property
#End Region

#Region "Row Events Handlers"
        Public Event pGameDayPlayersRowChanging As pGameDayPlayersRowChangeEventHandler
        Public Event pGameDayPlayersRowChanged As pGameDayPlayersRowChangeEventHandler
        Public Event pGameDayPlayersRowDeleting As pGameDayPlayersRowChangeEventHandler
        Public Event pGameDayPlayersRowDeleted As pGameDayPlayersRowChangeEventHandler

        Public Delegate Sub pGameDayPlayersRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtpGameDayPlayersRowChangeEventArgs)

#End Region

#Region "Table Row Utulities"
        ''' <summary>
        ''' The row must come from this table's NewRow or NewpGameDayPlayersRow. Adding it fires the
        ''' Changing and Changed events with the Add action.
        ''' </summary>
        Public Overloads Sub AddpGameDayPlayersRow(ByVal row As clsDrpGameDayPlayers)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The values are placed by position, so the array order must match the column order in
        ''' InitClass. For example, a PlayerGuernseyNum of 7 lands in the sixth column. Column
        ''' constraints, including the non-null rule, are checked when the row is added.
        ''' </summary>
        Public Overloads Function AddpGameDayPlayersRow(ByVal GameDayPlayerID As System.Guid, ByVal GameDayID As System.Guid, ByVal ClubID As System.Guid, ByVal PlayerID As System.Guid, ByVal PlayerFullName As String, ByVal PlayerGuernseyNum As Integer) As clsDrpGameDayPlayers
            Dim rowpGameDayPlayers As clsDrpGameDayPlayers = CType(Me.NewRow, clsDrpGameDayPlayers)
            Dim columnArrayValues() As Object = New Object() {GameDayPlayerID, GameDayID, ClubID, PlayerID, PlayerFullName, PlayerGuernseyNum}
            rowpGameDayPlayers.ItemArray = columnArrayValues
            Me.Rows.Add(rowpGameDayPlayers)
            Return rowpGameDayPlayers
        End Function

        ''' <summary>
        ''' The base Clone copies the schema into an instance from CreateInstance, but that
        ''' instance's fields are still unset. InitVars rebinds them to the copied columns, so the
        ''' typed properties work on the clone.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtpGameDayPlayers = CType(MyBase.Clone, clsDtpGameDayPlayers)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base class build a typed table instead of a plain DataTable when it clones or
        ''' copies.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtpGameDayPlayers
        End Function

        ''' <summary>
        ''' The DataColumnCollection indexer returns Nothing for a name it lacks, so a renamed or
        ''' missing column leaves its field as Nothing. It does not throw here.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcGameDayPlayerID = Me.Columns("GameDayPlayerID")
            Me.m_dcGameDayID = Me.Columns("GameDayID")
            Me.m_dcClubID = Me.Columns("ClubID")
            Me.m_dcPlayerID = Me.Columns("PlayerID")
            Me.m_dcPlayerFullName = Me.Columns("PlayerFullName")
            Me.m_dcPlayerGuernseyNum = Me.Columns("PlayerGuernseyNum")
        End Sub

        ''' <summary>
        ''' The order in which the columns are added here sets the ItemArray order used by
        ''' AddpGameDayPlayersRow. Every column disallows DBNull, so each value must be set before a
        ''' row is added. MappingType.Element writes each column as an XML element.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcGameDayPlayerID = New DataColumn("GameDayPlayerID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcGameDayPlayerID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcGameDayPlayerID)
            Me.m_dcGameDayID = New DataColumn("GameDayID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcGameDayID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcGameDayID)
            Me.m_dcClubID = New DataColumn("ClubID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcClubID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcClubID)
            Me.m_dcPlayerID = New DataColumn("PlayerID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerID)
            Me.m_dcPlayerFullName = New DataColumn("PlayerFullName", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerFullName.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerFullName)
            Me.m_dcPlayerGuernseyNum = New DataColumn("PlayerGuernseyNum", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerGuernseyNum.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerGuernseyNum)
        End Sub

        ''' <summary>
        ''' A new detached row holds DBNull in every column until its values are assigned.
        ''' </summary>
        Public Function NewpGameDayPlayersRow() As clsDrpGameDayPlayers
            Return CType(Me.NewRow, clsDrpGameDayPlayers)
        End Function

        ''' <summary>
        ''' Called by the base NewRow, which is why every row of this table can be cast to
        ''' clsDrpGameDayPlayers.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrpGameDayPlayers(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrpGameDayPlayers)
        End Function

        ''' <summary>
        ''' The base handler runs first. The typed event is raised only when a handler is attached,
        ''' checked through the hidden backing delegate VB creates for the event. The same pattern
        ''' repeats in the three overrides below.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.pGameDayPlayersRowChangedEvent) Is Nothing) Then
                RaiseEvent pGameDayPlayersRowChanged(Me, New clsDtpGameDayPlayersRowChangeEventArgs(CType(e.Row, clsDrpGameDayPlayers), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.pGameDayPlayersRowChangingEvent) Is Nothing) Then
                RaiseEvent pGameDayPlayersRowChanging(Me, New clsDtpGameDayPlayersRowChangeEventArgs(CType(e.Row, clsDrpGameDayPlayers), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.pGameDayPlayersRowDeletedEvent) Is Nothing) Then
                RaiseEvent pGameDayPlayersRowDeleted(Me, New clsDtpGameDayPlayersRowChangeEventArgs(CType(e.Row, clsDrpGameDayPlayers), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.pGameDayPlayersRowDeletingEvent) Is Nothing) Then
                RaiseEvent pGameDayPlayersRowDeleting(Me, New clsDtpGameDayPlayersRowChangeEventArgs(CType(e.Row, clsDrpGameDayPlayers), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection immediately. Unlike marking a row
        ''' Deleted, no deleted row is kept for change tracking.
        ''' </summary>
        Public Sub RemovepGameDayPlayersRow(ByVal row As clsDrpGameDayPlayers)
            Me.Rows.Remove(row)
        End Sub
#End Region

    End Class

    Friend Class clsDrpGameDayPlayers
        Inherits DataRow

        ''' <summary>
        ''' The owning table is captured once at construction. Each property resolves its column
        ''' through that table's column fields.
        ''' </summary>
        Private m_dtpGameDayPlayers As clsDtpGameDayPlayers

#Region "Constructors"
        ''' <summary>
        ''' The builder has already attached the row to its table, so Me.Table is the
        ''' clsDtpGameDayPlayers that called NewRowFromBuilder.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtpGameDayPlayers = CType(Me.Table, clsDtpGameDayPlayers)
        End Sub
#End Region

#Region "Row Properties Definitions"
        Public Property GameDayPlayerID() As System.Guid
            Get
                ' On a detached row whose column still holds DBNull, this cast throws
                ' InvalidCastException. The other getters behave the same way.
                Return CType(Me(Me.m_dtpGameDayPlayers.GameDayPlayerIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                Me(Me.m_dtpGameDayPlayers.GameDayPlayerIDColumn) = Value
            End Set
        End Property

        Public Property GameDayID() As System.Guid
            Get
                Return CType(Me(Me.m_dtpGameDayPlayers.GameDayIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                Me(Me.m_dtpGameDayPlayers.GameDayIDColumn) = Value
            End Set
        End Property

        Public Property ClubID() As System.Guid
            Get
                Return CType(Me(Me.m_dtpGameDayPlayers.ClubIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                Me(Me.m_dtpGameDayPlayers.ClubIDColumn) = Value
            End Set
        End Property

        Public Property PlayerID() As System.Guid
            Get
                Return CType(Me(Me.m_dtpGameDayPlayers.PlayerIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                Me(Me.m_dtpGameDayPlayers.PlayerIDColumn) = Value
            End Set
        End Property

        Public Property PlayerFullName() As String
            Get
                Return CType(Me(Me.m_dtpGameDayPlayers.PlayerFullNameColumn), String)
            End Get
            Set(ByVal Value As String)
                ' Assigning Nothing is accepted here, but adding or accepting the row fails
                ' because the column disallows DBNull.
                Me(Me.m_dtpGameDayPlayers.PlayerFullNameColumn) = Value
            End Set
        End Property

        Public Property PlayerGuernseyNum() As Integer
            Get
                Return CType(Me(Me.m_dtpGameDayPlayers.PlayerGuernseyNumColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtpGameDayPlayers.PlayerGuernseyNumColumn) = Value
            End Set
        End Property

#End Region

    End Class

#Region "Row Class Event Args"
    ''' <summary>
    ''' Carries the row and action for the typed table events. Both values are fixed at construction
    ''' and exposed read-only.
    ''' </summary>
    Friend Class clsDtpGameDayPlayersRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrpGameDayPlayers
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrpGameDayPlayers, _
                ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrpGameDayPlayers
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' The action matches the base event's, for example Add when a row enters the table or
        ''' Delete when it is marked deleted.
        ''' </summary>
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
#End Region


End Class
