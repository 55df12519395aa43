Partial Friend NotInheritable Class clsDblLogMatchUps

    ''' <summary>
    ''' Typed in-memory table for lLogMatchUps entries. Every row it makes is a clsDrlLogMatchUps,
    ''' which the casts in the GetDataRow methods rely on.
    ''' </summary>
    Friend Class clsDtlLogMatchUps
        Inherits System.Data.TypedTableBase(Of clsDblLogMatchUps.clsDrlLogMatchUps)

        ''' <summary>
        ''' Each column field is set either by InitClass when the table is built or by InitVars
        ''' after deserialization, and the typed row reads and writes every value through these
        ''' objects rather than by name.
        ''' </summary>
        Private m_dcLogID As System.Data.DataColumn

        ''' <summary>
        ''' Insert takes this value from the server's CURRENT_TIMESTAMP, so a row built in memory
        ''' holds no timestamp until one is set here or loaded by a query.
        ''' </summary>
        Private m_dcLogTimestamp As System.Data.DataColumn

        Private m_dcGameDayID As System.Data.DataColumn

        ''' <summary>
        ''' The four clock fields, LogClockTotal, LogClockQuarter, LogClockTimeout and
        ''' LogCurrentQuarter, are Int32 columns matching the SqlDbType.Int parameters that Insert
        ''' sends.
        ''' </summary>
        Private m_dcLogClockTotal As System.Data.DataColumn

        Private m_dcLogClockQuarter As System.Data.DataColumn

        Private m_dcLogClockTimeout As System.Data.DataColumn

        Private m_dcLogCurrentQuarter As System.Data.DataColumn

        ''' <summary>
        ''' PlayerID and GameDayID are Guid columns, matching the UniqueIdentifier parameters that
        ''' Insert passes.
        ''' </summary>
        Private m_dcPlayerID As System.Data.DataColumn

        Private m_dcLogRow As System.Data.DataColumn

        Private m_dcLogCol As System.Data.DataColumn

        ''' <summary>
        ''' LogAction is the only string column; Insert sends it as VarChar, and no MaxLength is set
        ''' on the column here, so length limits come from the database alone.
        ''' </summary>
        Private m_dcLogAction As System.Data.DataColumn

        ''' <summary>
        ''' Builds the eleven columns between BeginInit and EndInit. The table name is the same as
        ''' the SQL table's.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' The name matches the SQL table that Insert writes to.
            Me.TableName = "lLogMatchUps"
            ' BeginInit and EndInit bracket the column adds so the table's initialization
            ' completes once, after all eleven columns exist.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The base class restores the columns from the serialized data, and InitVars then binds
        ''' the typed column fields to them by name.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            ' Without this call every column field would stay Nothing after deserialization, and
            ' each typed row property would then fail when it indexes the row with it.
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Each column property returns its field as is, which is Nothing if InitVars found no
        ''' column of that name.
        ''' </summary>
        Public ReadOnly Property LogIDColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogID
            End Get
        End Property

        Public ReadOnly Property LogTimestampColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogTimestamp
            End Get
        End Property

        Public ReadOnly Property GameDayIDColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcGameDayID
            End Get
        End Property

        Public ReadOnly Property LogClockTotalColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogClockTotal
            End Get
        End Property

        Public ReadOnly Property LogClockQuarterColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogClockQuarter
            End Get
        End Property

        Public ReadOnly Property LogClockTimeoutColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogClockTimeout
            End Get
        End Property

        Public ReadOnly Property LogCurrentQuarterColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogCurrentQuarter
            End Get
        End Property

        Public ReadOnly Property PlayerIDColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcPlayerID
            End Get
        End Property

        Public ReadOnly Property LogRowColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogRow
            End Get
        End Property

        Public ReadOnly Property LogColColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogCol
            End Get
        End Property

        Public ReadOnly Property LogActionColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogAction
            End Get
        End Property

        ''' <summary>
        ''' Looks columns up by name; a name that is not present leaves its field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            ' The strings here must match the names given in InitClass; renaming a column in one
            ' method only leaves its field Nothing after deserialization.
            Me.m_dcLogID = MyBase.Columns("LogID")
            Me.m_dcLogTimestamp = MyBase.Columns("LogTimestamp")
            Me.m_dcGameDayID = MyBase.Columns("GameDayID")
            Me.m_dcLogClockTotal = MyBase.Columns("LogClockTotal")
            Me.m_dcLogClockQuarter = MyBase.Columns("LogClockQuarter")
            Me.m_dcLogClockTimeout = MyBase.Columns("LogClockTimeout")
            Me.m_dcLogCurrentQuarter = MyBase.Columns("LogCurrentQuarter")
            Me.m_dcPlayerID = MyBase.Columns("PlayerID")
            Me.m_dcLogRow = MyBase.Columns("LogRow")
            Me.m_dcLogCol = MyBase.Columns("LogCol")
            Me.m_dcLogAction = MyBase.Columns("LogAction")
        End Sub

        ''' <summary>
        ''' The columns are added in the order of the SELECT lists in the GetData methods. No
        ''' column allows null.
        ''' </summary>
        Private Sub InitClass()
            ' MappingType.Element makes the column serialize as an XML element when the table is
            ' written as XML.
            Me.m_dcLogID = New System.Data.DataColumn("LogID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            ' With AllowDBNull False, adding a row that leaves this column DBNull raises
            ' NoNullAllowedException, so every one of the eleven values must be set before
            ' Rows.Add.
            Me.m_dcLogID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogID)
            ' LogTimestamp is typed DateTime to match the server value that Insert stores with
            ' CURRENT_TIMESTAMP.
            Me.m_dcLogTimestamp = New System.Data.DataColumn("LogTimestamp", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogTimestamp.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogTimestamp)
            Me.m_dcGameDayID = New System.Data.DataColumn("GameDayID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcGameDayID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGameDayID)
            Me.m_dcLogClockTotal = New System.Data.DataColumn("LogClockTotal", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogClockTotal.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogClockTotal)
            Me.m_dcLogClockQuarter = New System.Data.DataColumn("LogClockQuarter", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogClockQuarter.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogClockQuarter)
            Me.m_dcLogClockTimeout = New System.Data.DataColumn("LogClockTimeout", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogClockTimeout.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogClockTimeout)
            Me.m_dcLogCurrentQuarter = New System.Data.DataColumn("LogCurrentQuarter", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogCurrentQuarter.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogCurrentQuarter)
            Me.m_dcPlayerID = New System.Data.DataColumn("PlayerID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPlayerID)
            Me.m_dcLogRow = New System.Data.DataColumn("LogRow", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogRow.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogRow)
            Me.m_dcLogCol = New System.Data.DataColumn("LogCol", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogCol.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogCol)
            Me.m_dcLogAction = New System.Data.DataColumn("LogAction", GetType(System.String), Nothing, System.Data.MappingType.Element)
            ' LogAction also disallows null, so an empty action must be stored as an empty string,
            ' not DBNull.
            Me.m_dcLogAction.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogAction)
        End Sub

        ''' <summary>
        ''' Makes NewRow and Fill create the typed row.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            ' The row's constructor casts its Table to clsDtlLogMatchUps, which holds because the
            ' builder passed here belongs to this table.
            Return New clsDblLogMatchUps.clsDrlLogMatchUps(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            ' The base DataTable uses this type when it creates arrays of rows, so it must name
            ' the same class NewRowFromBuilder returns.
            Return GetType(clsDblLogMatchUps.clsDrlLogMatchUps)
        End Function

    End Class

    ''' <summary>
    ''' Typed row. Every getter casts straight to the column type, so a value that is still DBNull
    ''' throws InvalidCastException.
    ''' </summary>
    Friend Class clsDrlLogMatchUps
        Inherits System.Data.DataRow

        ''' <summary>
        ''' Holding the typed table avoids a cast on every property access; it stays valid because a
        ''' DataRow never moves to another table.
        ''' </summary>
        Private m_dtlLogMatchUps As clsDblLogMatchUps.clsDtlLogMatchUps

        ''' <summary>
        ''' The owning table is cast once here and reused by every property.
        ''' </summary>
        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            ' MyBase.New must run before Me.Table is read, since the builder is what attaches the
            ' row to its table.
            MyBase.New(rb)
            ' The cast succeeds for rows made by this table's NewRowFromBuilder, the call site
            ' that passes a builder from a clsDtlLogMatchUps.
            Me.m_dtlLogMatchUps = CType(Me.Table, clsDblLogMatchUps.clsDtlLogMatchUps)
        End Sub

        Public Property LogID() As System.Guid
            Get
                ' For example, after NewRow and before any assignment, LogID holds DBNull, so
                ' reading it throws even though the column disallows null; that rule is only
                ' checked when the row is added.
                Return CType(Me(Me.m_dtlLogMatchUps.LogIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                ' Assigning through the indexer raises the table's ColumnChanging and
                ' ColumnChanged events and marks an unchanged row that is already in the table as
                ' Modified.
                Me(Me.m_dtlLogMatchUps.LogIDColumn) = value
            End Set
        End Property

        Public Property LogTimestamp() As Date
            Get
                ' Date and System.DateTime are the same type, so the declared property type and
                ' the cast agree.
                Return CType(Me(Me.m_dtlLogMatchUps.LogTimestampColumn), System.DateTime)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtlLogMatchUps.LogTimestampColumn) = value
            End Set
        End Property

        Public Property GameDayID() As System.Guid
            Get
                Return CType(Me(Me.m_dtlLogMatchUps.GameDayIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                ' Changing GameDayID in memory does not touch the database; only code that writes
                ' the row back would persist it, and Insert takes its values as parameters, not
                ' from a row.
                Me(Me.m_dtlLogMatchUps.GameDayIDColumn) = value
            End Set
        End Property

        Public Property LogClockTotal() As Integer
            Get
                ' Integer is System.Int32 and the column only stores Int32, so this cast unboxes
                ' without any numeric conversion.
                Return CType(Me(Me.m_dtlLogMatchUps.LogClockTotalColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogMatchUps.LogClockTotalColumn) = value
            End Set
        End Property

        Public Property LogClockQuarter() As Integer
            Get
                Return CType(Me(Me.m_dtlLogMatchUps.LogClockQuarterColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogMatchUps.LogClockQuarterColumn) = value
            End Set
        End Property

        Public Property LogClockTimeout() As Integer
            Get
                Return CType(Me(Me.m_dtlLogMatchUps.LogClockTimeoutColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogMatchUps.LogClockTimeoutColumn) = value
            End Set
        End Property

        Public Property LogCurrentQuarter() As Integer
            Get
                Return CType(Me(Me.m_dtlLogMatchUps.LogCurrentQuarterColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogMatchUps.LogCurrentQuarterColumn) = value
            End Set
        End Property

        Public Property PlayerID() As System.Guid
            Get
                Return CType(Me(Me.m_dtlLogMatchUps.PlayerIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtlLogMatchUps.PlayerIDColumn) = value
            End Set
        End Property

        Public Property LogRow() As Integer
            Get
                ' LogRow and LogCol are plain integers with no range enforced by the table;
                ' whatever the caller stores is kept.
                Return CType(Me(Me.m_dtlLogMatchUps.LogRowColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogMatchUps.LogRowColumn) = value
            End Set
        End Property

        Public Property LogCol() As Integer
            Get
                Return CType(Me(Me.m_dtlLogMatchUps.LogColColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogMatchUps.LogColColumn) = value
            End Set
        End Property

        Public Property LogAction() As String
            Get
                Return CType(Me(Me.m_dtlLogMatchUps.LogActionColumn), System.String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtlLogMatchUps.LogActionColumn) = value
            End Set
        End Property
    End Class

End Class
