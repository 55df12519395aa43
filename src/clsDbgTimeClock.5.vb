' A strongly typed DataTable holding time-clock records, with a typed row class and typed
' row-change event arguments. InitClass builds seven columns (a timestamp, three Int64 values, a
' state string, a connected flag and a source string), and none of them accepts DBNull. It caches
' each column in a field, and InitVars rebinds those fields by name on a cloned table. NewRow
' reaches NewRowFromBuilder, so every row is a clsDrgTimeClock whose properties read and write
' through the owning table's columns. The four row-event overrides call the base handler first and
' then re-raise a typed event that wraps the same row and action.
Partial Friend NotInheritable Class clsDbgTimeClock
    Partial Friend Class clsDtgTimeClock
        Inherits Global.System.Data.TypedTableBase(Of clsDrgTimeClock)


        ''' <summary>
        ''' Builds a detached typed row and fills it through ItemArray, where position decides the
        ''' column. The array order must match the order in which InitClass adds the columns, so a
        ''' change to one needs the same change to the other.
        ''' </summary>
        Public Function AddgTimeClockRow(ByVal TimeClockUpdateTimestamp As Date, ByVal TimeClockTotal As Int64, ByVal TimeClockTimeout As Int64, ByVal TimeClockQuarter As Int64, ByVal TimeClockState As String, ByVal TimeClockConnected As Boolean, ByVal TimeClockSource As String) As clsDrgTimeClock
            Dim a_gTimeClockRow As clsDrgTimeClock = CType(Me.NewRow, clsDrgTimeClock)
            Dim columnValuesArray() As Object = New Object() {TimeClockUpdateTimestamp, TimeClockTotal, TimeClockTimeout, TimeClockQuarter, TimeClockState, TimeClockConnected, TimeClockSource}
            a_gTimeClockRow.ItemArray = columnValuesArray
            ' Attaching the row fires OnRowChanging and then OnRowChanged with action Add, so the
            ' typed events run before this method returns.
            Me.Rows.Add(a_gTimeClockRow)
            Return a_gTimeClockRow
        End Function

        ''' <summary>
        ''' The base Clone copies the schema into an instance from CreateInstance. InitVars then
        ''' points the cached column fields at the copy's own columns, so the clone's column
        ''' accessors resolve against its own schema and not against stale references.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtgTimeClock = CType(MyBase.Clone, clsDtgTimeClock)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base DataTable calls this whenever it needs a fresh empty table of the same type,
        ''' which keeps clones and copies typed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtgTimeClock()
        End Function

        ''' <summary>
        ''' Each lookup goes by column name; a name that is not present leaves its field as Nothing,
        ''' and that fails later when a row property uses it.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcTimeClockUpdateTimestamp = MyBase.Columns("TimeClockUpdateTimestamp")
            Me.m_dcTimeClockTotal = MyBase.Columns("TimeClockTotal")
            Me.m_dcTimeClockTimeout = MyBase.Columns("TimeClockTimeout")
            Me.m_dcTimeClockQuarter = MyBase.Columns("TimeClockQuarter")
            Me.m_dcTimeClockState = MyBase.Columns("TimeClockState")
            Me.m_dcTimeClockConnected = MyBase.Columns("TimeClockConnected")
            Me.m_dcTimeClockSource = MyBase.Columns("TimeClockSource")
        End Sub

        ''' <summary>
        ''' The Add order fixes the column ordinals, from 0 for the timestamp to 6 for the source.
        ''' AllowDBNull = False makes each column required before a row can be attached.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcTimeClockUpdateTimestamp = New Global.System.Data.DataColumn("TimeClockUpdateTimestamp", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTimeClockUpdateTimestamp.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTimeClockUpdateTimestamp)
            Me.m_dcTimeClockTotal = New Global.System.Data.DataColumn("TimeClockTotal", GetType(Int64), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTimeClockTotal.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTimeClockTotal)
            Me.m_dcTimeClockTimeout = New Global.System.Data.DataColumn("TimeClockTimeout", GetType(Int64), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTimeClockTimeout.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTimeClockTimeout)
            Me.m_dcTimeClockQuarter = New Global.System.Data.DataColumn("TimeClockQuarter", GetType(Int64), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTimeClockQuarter.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTimeClockQuarter)
            Me.m_dcTimeClockState = New Global.System.Data.DataColumn("TimeClockState", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTimeClockState.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTimeClockState)
            Me.m_dcTimeClockConnected = New Global.System.Data.DataColumn("TimeClockConnected", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTimeClockConnected.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTimeClockConnected)
            Me.m_dcTimeClockSource = New Global.System.Data.DataColumn("TimeClockSource", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTimeClockSource.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTimeClockSource)
        End Sub

        ''' <summary>
        ''' The returned row is detached, and its columns hold DBNull until set. Every column must
        ''' be assigned before Rows.Add, or the non-null constraint rejects the row.
        ''' </summary>
        Public Function NewgTimeClockRow() As clsDrgTimeClock
            Return CType(Me.NewRow, clsDrgTimeClock)
        End Function

        ''' <summary>
        ''' This override makes NewRow produce clsDrgTimeClock instances, and every CType from
        ''' DataRow to clsDrgTimeClock in this class relies on it.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrgTimeClock(builder)
        End Function

        ''' <summary>
        ''' Lets the base class create correctly typed row arrays, for example from Select.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrgTimeClock)
        End Function

        ''' <summary>
        ''' The base call runs first, so handlers on the untyped RowChanged event see the change
        ''' before the typed event fires.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent gTimeClockRowChanged(Me, New clsDtgTimeClockRowChangeEventArgs(CType(e.Row, clsDrgTimeClock), e.Action))
        End Sub

        ''' <summary>
        ''' This fires before the change is committed, so an exception from a handler here stops the
        ''' change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent gTimeClockRowChanging(Me, New clsDtgTimeClockRowChangeEventArgs(CType(e.Row, clsDrgTimeClock), e.Action))
        End Sub

        ''' <summary>
        ''' This fires after the row is marked deleted; reading its current column values then
        ''' throws, so handlers should rely on the action only.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent gTimeClockRowDeleted(Me, New clsDtgTimeClockRowChangeEventArgs(CType(e.Row, clsDrgTimeClock), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent gTimeClockRowDeleting(Me, New clsDtgTimeClockRowChangeEventArgs(CType(e.Row, clsDrgTimeClock), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove detaches the row at once rather than marking it Deleted, so no deleted
        ''' version is kept for a later AcceptChanges or RejectChanges.
        ''' </summary>
        Public Sub RemovegTimeClockRow(ByVal row As clsDrgTimeClock)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' The signature shared by the four typed row events, with
        ''' clsDtgTimeClockRowChangeEventArgs in place of the untyped arguments.
        ''' </summary>
        Public Delegate Sub gTimeClockRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtgTimeClockRowChangeEventArgs)
    End Class

    Friend Class clsDrgTimeClock
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Holds the owning table, cast once, so each property can reach that table's column
        ''' objects without casting Me.Table again.
        ''' </summary>
        Private m_dtgTimeClock As clsDtgTimeClock

        ''' <summary>
        ''' Only the table's NewRowFromBuilder supplies the builder, so Me.Table is a
        ''' clsDtgTimeClock here and the cast holds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtgTimeClock = CType(Me.Table, clsDtgTimeClock)
        End Sub

        Public Property TimeClockUpdateTimestamp() As Date
            Get
                ' CType of DBNull throws InvalidCastException, so reading a column on a new row
                ' before it is assigned fails; once the row is attached the non-null constraint
                ' guarantees a value.
                Return CType(Me(Me.m_dtgTimeClock.TimeClockUpdateTimestampColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtgTimeClock.TimeClockUpdateTimestampColumn) = value
            End Set
        End Property

        Public Property TimeClockTotal() As Int64
            Get
                Return CType(Me(Me.m_dtgTimeClock.TimeClockTotalColumn), Int64)
            End Get
            Set(ByVal value As Int64)
                Me(Me.m_dtgTimeClock.TimeClockTotalColumn) = value
            End Set
        End Property

        Public Property TimeClockTimeout() As Int64
            Get
                Return CType(Me(Me.m_dtgTimeClock.TimeClockTimeoutColumn), Int64)
            End Get
            Set(ByVal value As Int64)
                Me(Me.m_dtgTimeClock.TimeClockTimeoutColumn) = value
            End Set
        End Property

        Public Property TimeClockQuarter() As Int64
            Get
                Return CType(Me(Me.m_dtgTimeClock.TimeClockQuarterColumn), Int64)
            End Get
            Set(ByVal value As Int64)
                Me(Me.m_dtgTimeClock.TimeClockQuarterColumn) = value
            End Set
        End Property

        Public Property TimeClockState() As String
            Get
                ' Setting this to Nothing stores DBNull, which the non-null column rejects on an
                ' attached row.
                Return CType(Me(Me.m_dtgTimeClock.TimeClockStateColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtgTimeClock.TimeClockStateColumn) = value
            End Set
        End Property

        Public Property TimeClockConnected() As Boolean
            Get
                Return CType(Me(Me.m_dtgTimeClock.TimeClockConnectedColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtgTimeClock.TimeClockConnectedColumn) = value
            End Set
        End Property

        Public Property TimeClockSource() As String
            Get
                Return CType(Me(Me.m_dtgTimeClock.TimeClockSourceColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtgTimeClock.TimeClockSourceColumn) = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries the typed row and the DataRowAction to handlers of the typed events, in place of the
    ''' untyped DataRowChangeEventArgs.
    ''' </summary>
    Friend Class clsDtgTimeClockRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDrgTimeClock

        ''' <summary>
        ''' Examples are Add when AddgTimeClockRow attaches a row, Change on an edit, and Delete for
        ''' deletion.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDrgTimeClock, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrgTimeClock
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
