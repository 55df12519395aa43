' Defines a typed in-memory table for lLogRotations together with its typed row and event-argument
' classes. A new table builds its eleven non-nullable columns in InitClass, in the same order as
' the columns of the insert statement. Tables restored from serialization or made by Clone already
' hold their columns, so InitVars binds the cached column fields to them by name. Rows read and
' write their values through the table's column properties, so every row depends on those fields
' being bound. The table re-raises the base row change and delete notifications as typed events
' carrying the typed row.
Option Strict On
Option Explicit On

Partial Friend NotInheritable Class clsDblLogRotations
    Inherits System.Object

    ''' <summary>
    ''' Typed DataTable whose rows are created as clsDrlLogRotations, which is what lets the casts
    ''' in Item, NewlLogRotationsRow and the event overrides succeed.
    ''' </summary>
    Friend Class clsDtlLogRotations
        Inherits System.Data.TypedTableBase(Of clsDblLogRotations.clsDrlLogRotations)

        ''' <summary>
        ''' Each m_dc field caches one column so that row properties index by column object rather
        ''' than by name; InitClass or InitVars must set them before any row is used.
        ''' </summary>
        Private m_dcLogID As System.Data.DataColumn

        Private m_dcLogTimestamp As System.Data.DataColumn

        Private m_dcGameDayID As System.Data.DataColumn

        Private m_dcLogClockTotal As System.Data.DataColumn

        Private m_dcLogClockQuarter As System.Data.DataColumn

        Private m_dcLogClockTimeout As System.Data.DataColumn

        Private m_dcLogCurrentQuarter As System.Data.DataColumn

        Private m_dcRotationID As System.Data.DataColumn

        Private m_dcLogRotationRow As System.Data.DataColumn

        Private m_dcLogRotationCol As System.Data.DataColumn

        Private m_dcLogRotationAction As System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "lLogRotations"
            ' InitClass runs between BeginInit and EndInit, so the table settles its schema only
            ' once all eleven columns have been added.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings and adds no columns. It reads table.DataSet, so the
        ''' source table must belong to a DataSet; case sensitivity, locale and namespace are copied
        ''' only where they differ from that DataSet's.
        ''' </summary>
        Friend Sub New(ByVal table As System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If

            ' Locales are compared by their culture names, so two distinct CultureInfo objects for
            ' the same culture count as equal and nothing is copied.
            If (table.Locale.ToString() <> table.DataSet.Locale.ToString()) Then
                Me.Locale = table.Locale
            End If

            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If

            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The columns come from the serialized data, so the fields are bound to them by name
        ''' instead of being created again.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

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

        Public ReadOnly Property RotationIDColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcRotationID
            End Get
        End Property

        Public ReadOnly Property LogRotationRowColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogRotationRow
            End Get
        End Property

        Public ReadOnly Property LogRotationColColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogRotationCol
            End Get
        End Property

        Public ReadOnly Property LogRotationActionColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcLogRotationAction
            End Get
        End Property

        ''' <summary>
        ''' Counts every entry in Rows, and a row that has been deleted but not yet accepted is
        ''' still among them.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at the given position; an index outside 0 to Count minus 1 makes the Rows
        ''' collection throw.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDblLogRotations.clsDrlLogRotations
            Get
                Return CType(Me.Rows(index), clsDblLogRotations.clsDrlLogRotations)
            End Get
        End Property

        Public Event lLogRotationsRowChanging As lLogRotationsRowChangeEventHandler

        Public Event lLogRotationsRowChanged As lLogRotationsRowChangeEventHandler

        Public Event lLogRotationsRowDeleting As lLogRotationsRowChangeEventHandler

        Public Event lLogRotationsRowDeleted As lLogRotationsRowChangeEventHandler

        Public Overloads Sub AddlLogRotationsRow(ByVal row As clsDblLogRotations.clsDrlLogRotations)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Values go into ItemArray by position, so the arguments must follow the column order of
        ''' InitClass. Because several neighbouring columns are all Int32 or Guid, swapping two of
        ''' them would store the values in the wrong columns without any error.
        ''' </summary>
        Public Overloads Function AddlLogRotationsRow(ByVal LogID As System.Guid, ByVal LogTimestamp As Date, ByVal GameDayID As System.Guid, ByVal LogClockTotal As Integer, ByVal LogClockQuarter As Integer, ByVal LogClockTimeout As Integer, ByVal LogCurrentQuarter As Integer, ByVal RotationID As System.Guid, ByVal LogRotationRow As Integer, ByVal LogRotationCol As Integer, ByVal LogRotationAction As String) As clsDblLogRotations.clsDrlLogRotations
            Dim rowlLogRotationsRow As clsDblLogRotations.clsDrlLogRotations = CType(Me.NewRow(), clsDblLogRotations.clsDrlLogRotations)
            Dim columnValuesArray() As Object = New Object() {LogID, LogTimestamp, GameDayID, LogClockTotal, LogClockQuarter, LogClockTimeout, LogCurrentQuarter, RotationID, LogRotationRow, LogRotationCol, LogRotationAction}
            rowlLogRotationsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowlLogRotationsRow)
            Return rowlLogRotationsRow
        End Function

        Public Overrides Function Clone() As System.Data.DataTable
            ' The clone holds columns of its own, so InitVars points its cached fields at those
            ' columns by name.
            Dim cln As clsDblLogRotations.clsDtlLogRotations = CType(MyBase.Clone(), clsDblLogRotations.clsDtlLogRotations)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base class calls this when it needs a new table of the same type, for example while
        ''' cloning.
        ''' </summary>
        Protected Overrides Function CreateInstance() As System.Data.DataTable
            Return New clsDblLogRotations.clsDtlLogRotations()
        End Function

        ''' <summary>
        ''' Binds by column name, so a table lacking one of these names leaves that field set to
        ''' Nothing, and any row property that uses it then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcLogID = MyBase.Columns("LogID")
            Me.m_dcLogTimestamp = MyBase.Columns("LogTimestamp")
            Me.m_dcGameDayID = MyBase.Columns("GameDayID")
            Me.m_dcLogClockTotal = MyBase.Columns("LogClockTotal")
            Me.m_dcLogClockQuarter = MyBase.Columns("LogClockQuarter")
            Me.m_dcLogClockTimeout = MyBase.Columns("LogClockTimeout")
            Me.m_dcLogCurrentQuarter = MyBase.Columns("LogCurrentQuarter")
            Me.m_dcRotationID = MyBase.Columns("RotationID")
            Me.m_dcLogRotationRow = MyBase.Columns("LogRotationRow")
            Me.m_dcLogRotationCol = MyBase.Columns("LogRotationCol")
            Me.m_dcLogRotationAction = MyBase.Columns("LogRotationAction")
        End Sub

        ''' <summary>
        ''' Every column is created with AllowDBNull set to False, so adding a row that still has
        ''' any column unset is rejected.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcLogID = New System.Data.DataColumn("LogID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogID)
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
            Me.m_dcRotationID = New System.Data.DataColumn("RotationID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcRotationID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRotationID)
            Me.m_dcLogRotationRow = New System.Data.DataColumn("LogRotationRow", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogRotationRow.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogRotationRow)
            Me.m_dcLogRotationCol = New System.Data.DataColumn("LogRotationCol", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogRotationCol.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogRotationCol)
            Me.m_dcLogRotationAction = New System.Data.DataColumn("LogRotationAction", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogRotationAction.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogRotationAction)
        End Sub

        ''' <summary>
        ''' The returned row is detached and every column holds DBNull until it is set, so reading
        ''' one of its properties first throws an InvalidCastException.
        ''' </summary>
        Public Function NewlLogRotationsRow() As clsDblLogRotations.clsDrlLogRotations
            Return CType(Me.NewRow(), clsDblLogRotations.clsDrlLogRotations)
        End Function

        ''' <summary>
        ''' Makes NewRow produce the typed row class, which is how the table's other casts of rows
        ''' to clsDrlLogRotations succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New clsDblLogRotations.clsDrlLogRotations(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDblLogRotations.clsDrlLogRotations)
        End Function

        ''' <summary>
        ''' Each override lets the base class raise its own event first, then raises the typed event
        ''' with the same row and action.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent lLogRotationsRowChanged(Me, New clsDblLogRotations.clsDtlLogRotationsRowChangeEventArgs(CType(e.Row, clsDblLogRotations.clsDrlLogRotations), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent lLogRotationsRowChanging(Me, New clsDblLogRotations.clsDtlLogRotationsRowChangeEventArgs(CType(e.Row, clsDblLogRotations.clsDrlLogRotations), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent lLogRotationsRowDeleted(Me, New clsDblLogRotations.clsDtlLogRotationsRowChangeEventArgs(CType(e.Row, clsDblLogRotations.clsDrlLogRotations), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent lLogRotationsRowDeleting(Me, New clsDblLogRotations.clsDtlLogRotationsRowChangeEventArgs(CType(e.Row, clsDblLogRotations.clsDrlLogRotations), e.Action))
        End Sub

        Public Sub RemovelLogRotationsRow(ByVal row As clsDblLogRotations.clsDrlLogRotations)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub lLogRotationsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDblLogRotations.clsDtlLogRotationsRowChangeEventArgs)

    End Class

    ''' <summary>
    ''' Typed row that caches its owning table at construction and indexes its values by that
    ''' table's cached column objects.
    ''' </summary>
    Friend Class clsDrlLogRotations
        Inherits System.Data.DataRow

        Private m_dtlLogRotations As clsDblLogRotations.clsDtlLogRotations

        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table is fixed when the row is built, so the cached table stays valid even though
            ' the row itself may later be removed from the table.
            Me.m_dtlLogRotations = CType(Me.Table, clsDblLogRotations.clsDtlLogRotations)
        End Sub

        Public Property LogID() As System.Guid
            Get
                ' Each getter casts the stored value. A DBNull left in an unset column of a
                ' detached row throws an InvalidCastException instead of returning a default.
                Return CType(Me(Me.m_dtlLogRotations.LogIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                ' The DataRow indexer checks the value against the column's type, so the column
                ' can hold only values of its declared type.
                Me(Me.m_dtlLogRotations.LogIDColumn) = value
            End Set
        End Property

        Public Property LogTimestamp() As Date
            Get
                Return CType(Me(Me.m_dtlLogRotations.LogTimestampColumn), System.DateTime)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtlLogRotations.LogTimestampColumn) = value
            End Set
        End Property

        Public Property GameDayID() As System.Guid
            Get
                Return CType(Me(Me.m_dtlLogRotations.GameDayIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtlLogRotations.GameDayIDColumn) = value
            End Set
        End Property

        Public Property LogClockTotal() As Integer
            Get
                Return CType(Me(Me.m_dtlLogRotations.LogClockTotalColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogRotations.LogClockTotalColumn) = value
            End Set
        End Property

        Public Property LogClockQuarter() As Integer
            Get
                Return CType(Me(Me.m_dtlLogRotations.LogClockQuarterColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogRotations.LogClockQuarterColumn) = value
            End Set
        End Property

        Public Property LogClockTimeout() As Integer
            Get
                Return CType(Me(Me.m_dtlLogRotations.LogClockTimeoutColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogRotations.LogClockTimeoutColumn) = value
            End Set
        End Property

        Public Property LogCurrentQuarter() As Integer
            Get
                Return CType(Me(Me.m_dtlLogRotations.LogCurrentQuarterColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogRotations.LogCurrentQuarterColumn) = value
            End Set
        End Property

        Public Property RotationID() As System.Guid
            Get
                Return CType(Me(Me.m_dtlLogRotations.RotationIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtlLogRotations.RotationIDColumn) = value
            End Set
        End Property

        Public Property LogRotationRow() As Integer
            Get
                Return CType(Me(Me.m_dtlLogRotations.LogRotationRowColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogRotations.LogRotationRowColumn) = value
            End Set
        End Property

        Public Property LogRotationCol() As Integer
            Get
                Return CType(Me(Me.m_dtlLogRotations.LogRotationColColumn), System.Int32)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtlLogRotations.LogRotationColColumn) = value
            End Set
        End Property

        Public Property LogRotationAction() As String
            Get
                Return CType(Me(Me.m_dtlLogRotations.LogRotationActionColumn), System.String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtlLogRotations.LogRotationActionColumn) = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries the typed row and the DataRowAction into the typed row change and delete events of
    ''' clsDtlLogRotations.
    ''' </summary>
    Friend Class clsDtlLogRotationsRowChangeEventArgs
        Inherits System.EventArgs

        ''' <summary>
        ''' Both fields are set only in the constructor, so an instance never changes after
        ''' creation.
        ''' </summary>
        Private eventRow As clsDblLogRotations.clsDrlLogRotations

        Private eventAction As System.Data.DataRowAction

        Public Sub New(ByVal row As clsDblLogRotations.clsDrlLogRotations, ByVal action As System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDblLogRotations.clsDrlLogRotations
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class
