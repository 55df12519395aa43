' Holds the lLogTimeOnGround log table in two forms: shared Delete and Insert methods run
' parameterized SQL against SQL Server, and nested typed DataTable and DataRow classes hold the
' same sixteen columns in memory. Delete runs on a connection the caller has already opened,
' optionally inside the caller's transaction. Insert opens and closes its own connection and
' returns the key it generated. In both methods, any failure other than a thread abort is rethrown
' as ApplicationException naming the method and table, with the original as inner exception. The
' table class caches its DataColumn objects in fields that the row class reads through, so those
' fields must be bound by InitClass or InitVars before row properties are used.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDblLogTimeOnGround

#Region "Delete Records"

  ''' <summary>
  ''' Delete a record from the lLogTimeOnGround table by its primary key.
  ''' </summary>
  ''' <param name="scConnection">SQLConnection object</param>
  ''' <param name="guidLogID">Key: LogID</param>
  ''' <remarks></remarks>
  Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal guidLogID As Guid)

    ' Create the delete command.
    Try
      ' Only rows whose LogID equals the parameter are removed. If no row matches, ExecuteNonQuery
      ' affects zero rows and the method returns normally, so the caller gets no sign that nothing
      ' was deleted.
      Dim strDelete As String = "DELETE FROM [lLogTimeOnGround]" & " WHERE [LogID] = @LogID"
      ' The connection belongs to the caller and must already be open. The Using block disposes
      ' only the command and leaves the connection open for further work.
      Using scCommand As New SqlClient.SqlCommand(strDelete, scConnection)
        ' CommandTimeout is in seconds. A delete still running after 5 seconds raises
        ' SqlException, which the second Catch wraps.
        scCommand.CommandTimeout = 5
        ' AddWithValue infers the SQL type from the Guid argument, which gives a uniqueidentifier
        ' parameter matching the LogID column.
        scCommand.Parameters.AddWithValue("@LogID", guidLogID)
        scCommand.ExecuteNonQuery()
      End Using
    Catch exExcept As System.Threading.ThreadAbortException
      ' Thread aborts propagate unchanged instead of being wrapped, so code watching for
      ' ThreadAbortException still sees it.
      Throw
    Catch exExcept As Exception
      ' The message chains the context to the inner message, for example
      ' "clsDblLogTimeOnGround.Delete: Error deleting data from table "lLogTimeOnGround": Timeout
      ' expired...". The original exception is kept as InnerException.
      Throw New ApplicationException("clsDblLogTimeOnGround.Delete: " & _
  "Error deleting data from table ""lLogTimeOnGround"": " & exExcept.Message, exExcept)
    End Try

  End Sub
  ''' <summary>
  ''' Delete a record from the lLogTimeOnGround table by its primary key.
  ''' </summary>
  ''' <param name="scConnection">SQLConnection object</param>
  ''' <param name="stTransaction">SQLTransaction object</param>
  ''' <param name="guidLogID">Key: LogID</param>
  ''' <remarks></remarks>
  Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidLogID As Guid)

    ' Create the delete command.
    Try
      Dim strDelete As String = "DELETE FROM [lLogTimeOnGround]" & " WHERE [LogID] = @LogID"
      ' This overload enlists the command in stTransaction, which must belong to scConnection. The
      ' delete takes effect only if the caller commits and disappears on rollback. SqlClient
      ' refuses to run a command without its Transaction set on a connection that has a pending
      ' local transaction, so callers inside a transaction need this overload.
      Using scCommand As New SqlClient.SqlCommand(strDelete, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddWithValue("@LogID", guidLogID)
        scCommand.ExecuteNonQuery()
      End Using
    Catch exExcept As System.Threading.ThreadAbortException
      Throw
    Catch exExcept As Exception
      Throw New ApplicationException("clsDblLogTimeOnGround.Delete: " & _
    "Error deleting data from table ""lLogTimeOnGround"": " & exExcept.Message, exExcept)
    End Try

  End Sub

#End Region

#Region "Insert New Records"

  ''' <summary>
  ''' Insert a new record into the lLogTimeOnGround table, returning the record's primary key.
  ''' </summary>
  ''' <param name="guidGameDayID">GameDayID column value</param>
  ''' <param name="intLogClockTotal">LogClockTotal column value</param>
  ''' <param name="intLogClockQuarter">LogClockQuarter column value</param>
  ''' <param name="intLogClockTimeout">LogClockTimeout column value</param>
  ''' <param name="intLogCurrentQuarter">LogCurrentQuarter column value</param>
  ''' <param name="guidTimeOnGroundID">TimeOnGroundID column value</param>
  ''' <param name="intLogMatchTimeOnField">LogMatchTimeOnField column value</param>
  ''' <param name="intLogMatchTimeOnBench">LogMatchTimeOnBench column value</param>
  ''' <param name="intLogQuarterTimeOnField">LogQuarterTimeOnField column value</param>
  ''' <param name="intLogQuarterTimeOnBench">LogQuarterTimeOnBench column value</param>
  ''' <param name="blnLogIsOnBench">LogIsOnBench column value</param>
  ''' <param name="intLogBenchCount">LogBenchCount column value</param>
  ''' <param name="intLogPlayerState">LogPlayerState column value</param>
  ''' <param name="intLogPlayerFlashing">LogPlayerFlashing column value</param>
  ''' <returns>Primary key result</returns>
  ''' <remarks></remarks>
  Friend Shared Function Insert(ByVal guidGameDayID As Guid, ByVal intLogClockTotal As Integer, ByVal intLogClockQuarter As Integer, ByVal intLogClockTimeout As Integer, ByVal intLogCurrentQuarter As Integer, ByVal guidTimeOnGroundID As Guid, ByVal intLogMatchTimeOnField As Integer, ByVal intLogMatchTimeOnBench As Integer, ByVal intLogQuarterTimeOnField As Integer, ByVal intLogQuarterTimeOnBench As Integer, ByVal blnLogIsOnBench As Boolean, ByVal intLogBenchCount As Integer, ByVal intLogPlayerState As Integer, ByVal intLogPlayerFlashing As Integer) As Guid

    ' Create the insert command.
    Try
      ' LogTimestamp comes from the server clock through CURRENT_TIMESTAMP, so the statement lists
      ' sixteen columns but only fifteen parameters. The VALUES list must stay in the same order
      ' as the column list.
      Dim strInsert As String = "INSERT INTO [lLogTimeOnGround] ([LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing]) VALUES (@LogID, CURRENT_TIMESTAMP, @GameDayID, @LogClockTotal, @LogClockQuarter, @LogClockTimeout, @LogCurrentQuarter, @TimeOnGroundID, @LogMatchTimeOnField, @LogMatchTimeOnBench, @LogQuarterTimeOnField, @LogQuarterTimeOnBench, @LogIsOnBench, @LogBenchCount, @LogPlayerState, @LogPlayerFlashing)"
      ' ADDED [LogTimestamp] 2/27/2004
      Dim guidLogID As Guid = Guid.NewGuid
      ' Each call opens a fresh connection from g_strConnectionString. The insert is therefore not
      ' part of any transaction the caller holds and commits by itself as soon as ExecuteNonQuery
      ' succeeds.
      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strInsert, scConnection)
          scCommand.CommandTimeout = 1
          ' 1-second timeout for inserts
          scCommand.Parameters.Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
          ' Parameters here are typed explicitly with SqlDbType rather than inferred, so each
          ' value is sent as the column's declared SQL type.
          scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
          scCommand.Parameters.Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
          scCommand.Parameters.Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
          scCommand.Parameters.Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
          scCommand.Parameters.Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
          scCommand.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID
          scCommand.Parameters.Add("@LogMatchTimeOnField", SqlDbType.Int).Value = intLogMatchTimeOnField
          scCommand.Parameters.Add("@LogMatchTimeOnBench", SqlDbType.Int).Value = intLogMatchTimeOnBench
          scCommand.Parameters.Add("@LogQuarterTimeOnField", SqlDbType.Int).Value = intLogQuarterTimeOnField
          scCommand.Parameters.Add("@LogQuarterTimeOnBench", SqlDbType.Int).Value = intLogQuarterTimeOnBench
          ' The Boolean maps to a SQL bit: True is stored as 1 and False as 0.
          scCommand.Parameters.Add("@LogIsOnBench", SqlDbType.Bit).Value = blnLogIsOnBench
          scCommand.Parameters.Add("@LogBenchCount", SqlDbType.Int).Value = intLogBenchCount
          scCommand.Parameters.Add("@LogPlayerState", SqlDbType.Int).Value = intLogPlayerState
          scCommand.Parameters.Add("@LogPlayerFlashing", SqlDbType.Int).Value = intLogPlayerFlashing
          ' If this fails, for example on the 1-second timeout or a constraint violation, control
          ' jumps to the Catch. The generated key is never returned, and no row exists for it.
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using
      ' The key was generated on the client before the insert, so no read-back from the server is
      ' needed. Callers can pass this value straight to Delete.
      Return guidLogID
    Catch exExcept As System.Threading.ThreadAbortException
      Throw
    Catch exExcept As Exception
      Throw New ApplicationException("clsDblLogTimeOnGround.Insert: " & _
  "Error inserting record to table ""lLogTimeOnGround"": " & exExcept.Message, exExcept)
    End Try

  End Function

#End Region

#Region "DataTable Class--lLogTimeOnGround"

  ''' <summary>
  ''' Typed table whose rows are clsDrlLogTimeOnGround. It exposes each column as a property and
  ''' re-raises the base row events with typed arguments.
  ''' </summary>
  Friend Class clsDtlLogTimeOnGround
    Inherits TypedTableBase(Of clsDrlLogTimeOnGround)

#Region "Members"

    ''' <summary>
    ''' These column fields are the only route by which row properties reach their cells. They are
    ''' set either by InitClass, which creates new columns, or by InitVars, which looks up existing
    ''' columns by name.
    ''' </summary>
    Private m_dcLogID As DataColumn
    Private m_dcLogTimestamp As DataColumn
    Private m_dcGameDayID As DataColumn
    Private m_dcLogClockTotal As DataColumn
    Private m_dcLogClockQuarter As DataColumn
    Private m_dcLogClockTimeout As DataColumn
    Private m_dcLogCurrentQuarter As DataColumn
    Private m_dcTimeOnGroundID As DataColumn
    Private m_dcLogMatchTimeOnField As DataColumn
    Private m_dcLogMatchTimeOnBench As DataColumn
    Private m_dcLogQuarterTimeOnField As DataColumn
    Private m_dcLogQuarterTimeOnBench As DataColumn
    Private m_dcLogIsOnBench As DataColumn
    Private m_dcLogBenchCount As DataColumn
    Private m_dcLogPlayerState As DataColumn
    Private m_dcLogPlayerFlashing As DataColumn

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Builds a fresh table with all sixteen non-nullable columns, in the order the ItemArray
    ''' overload of AddlLogTimeOnGroundRow depends on.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      Me.TableName = "lLogTimeOnGround"
      ' BeginInit and EndInit bracket schema creation so the table defers initialization work
      ' until all columns have been added.
      Me.BeginInit()
      Me.InitClass()
      Me.EndInit()
    End Sub

    ''' <summary>
    ''' Copies naming and culture settings from an existing table but no columns or rows. Column
    ''' fields stay Nothing until InitClass or InitVars is run.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable)
      MyBase.New()
      Me.TableName = table.TableName
      ' Reads table.DataSet, so the source table must belong to a DataSet; otherwise these
      ' comparisons throw NullReferenceException. Settings that already match the DataSet are left
      ' to inherit from it.
      If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
        Me.CaseSensitive = table.CaseSensitive
      End If
      If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
        Me.Locale = table.Locale
      End If
      If (table.Namespace <> table.DataSet.Namespace) Then
        Me.Namespace = table.Namespace
      End If
      ' Prefix and MinimumCapacity are copied unconditionally, unlike the three settings above.
      Me.Prefix = table.Prefix
      Me.MinimumCapacity = table.MinimumCapacity
    End Sub

    ''' <summary>
    ''' Used when deserializing. The base constructor restores the columns from info, and InitVars
    ''' then rebinds the cached fields to those restored columns by name.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
      MyBase.New(info, context)
      Me.InitVars()
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property LogIDColumn() As DataColumn
      Get
        Return Me.m_dcLogID
      End Get
    End Property

    Public ReadOnly Property LogTimestampColumn() As DataColumn
      Get
        Return Me.m_dcLogTimestamp
      End Get
    End Property

    Public ReadOnly Property GameDayIDColumn() As DataColumn
      Get
        Return Me.m_dcGameDayID
      End Get
    End Property

    Public ReadOnly Property LogClockTotalColumn() As DataColumn
      Get
        Return Me.m_dcLogClockTotal
      End Get
    End Property

    Public ReadOnly Property LogClockQuarterColumn() As DataColumn
      Get
        Return Me.m_dcLogClockQuarter
      End Get
    End Property

    Public ReadOnly Property LogClockTimeoutColumn() As DataColumn
      Get
        Return Me.m_dcLogClockTimeout
      End Get
    End Property

    Public ReadOnly Property LogCurrentQuarterColumn() As DataColumn
      Get
        Return Me.m_dcLogCurrentQuarter
      End Get
    End Property

    Public ReadOnly Property TimeOnGroundIDColumn() As DataColumn
      Get
        Return Me.m_dcTimeOnGroundID
      End Get
    End Property

    Public ReadOnly Property LogMatchTimeOnFieldColumn() As DataColumn
      Get
        Return Me.m_dcLogMatchTimeOnField
      End Get
    End Property

    Public ReadOnly Property LogMatchTimeOnBenchColumn() As DataColumn
      Get
        Return Me.m_dcLogMatchTimeOnBench
      End Get
    End Property

    Public ReadOnly Property LogQuarterTimeOnFieldColumn() As DataColumn
      Get
        Return Me.m_dcLogQuarterTimeOnField
      End Get
    End Property

    Public ReadOnly Property LogQuarterTimeOnBenchColumn() As DataColumn
      Get
        Return Me.m_dcLogQuarterTimeOnBench
      End Get
    End Property

    Public ReadOnly Property LogIsOnBenchColumn() As DataColumn
      Get
        Return Me.m_dcLogIsOnBench
      End Get
    End Property

    Public ReadOnly Property LogBenchCountColumn() As DataColumn
      Get
        Return Me.m_dcLogBenchCount
      End Get
    End Property

    Public ReadOnly Property LogPlayerStateColumn() As DataColumn
      Get
        Return Me.m_dcLogPlayerState
      End Get
    End Property

    Public ReadOnly Property LogPlayerFlashingColumn() As DataColumn
      Get
        Return Me.m_dcLogPlayerFlashing
      End Get
    End Property

    ''' <summary>
    ''' Rows.Count includes rows marked Deleted but not yet accepted, since those stay in the
    ''' collection until AcceptChanges.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
      Get
        Return Me.Rows.Count
      End Get
    End Property

    ''' <summary>
    ''' Casts the stored row to the typed row. An index outside 0 to Count - 1 throws from the Rows
    ''' indexer.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrlLogTimeOnGround
      Get
        Return CType(Me.Rows(index), clsDrlLogTimeOnGround)
      End Get
    End Property

#End Region

#Region "Events"

    ''' <summary>
    ''' Handler signature shared by the four typed events. It carries the typed row and the
    ''' DataRowAction.
    ''' </summary>
    Public Delegate Sub lLogTimeOnGroundRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtlLogTimeOnGroundRowChangeEventArgs)

    Public Event lLogTimeOnGroundRowChanging As lLogTimeOnGroundRowChangeEventHandler

    Public Event lLogTimeOnGroundRowChanged As lLogTimeOnGroundRowChangeEventHandler

    Public Event lLogTimeOnGroundRowDeleting As lLogTimeOnGroundRowChangeEventHandler

    Public Event lLogTimeOnGroundRowDeleted As lLogTimeOnGroundRowChangeEventHandler

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' The row must have been created by this table, through NewlLogTimeOnGroundRow or NewRow.
    ''' Adding a row that belongs to another table, or one already added, throws ArgumentException.
    ''' </summary>
    Public Overloads Sub AddlLogTimeOnGroundRow(ByVal row As clsDrlLogTimeOnGround)
      Me.Rows.Add(row)
    End Sub

    Public Overloads Function AddlLogTimeOnGroundRow(ByVal LogID As System.Guid, ByVal LogTimestamp As Date, ByVal GameDayID As System.Guid, ByVal LogClockTotal As Integer, ByVal LogClockQuarter As Integer, ByVal LogClockTimeout As Integer, ByVal LogCurrentQuarter As Integer, ByVal TimeOnGroundID As System.Guid, ByVal LogMatchTimeOnField As Integer, ByVal LogMatchTimeOnBench As Integer, ByVal LogQuarterTimeOnField As Integer, ByVal LogQuarterTimeOnBench As Integer, ByVal LogIsOnBench As Boolean, ByVal LogBenchCount As Integer, ByVal LogPlayerState As Integer, ByVal LogPlayerFlashing As Integer) As clsDrlLogTimeOnGround
      Dim rowlLogTimeOnGroundRow As clsDrlLogTimeOnGround = CType(Me.NewRow, clsDrlLogTimeOnGround)
      ' Values are assigned by position, so this array must follow the column order in InitClass
      ' exactly. Moving a column there without moving it here would put values into the wrong
      ' cells or fail the type conversion.
      Dim columnValuesArray() As Object = New Object() {LogID, LogTimestamp, GameDayID, LogClockTotal, LogClockQuarter, LogClockTimeout, LogCurrentQuarter, TimeOnGroundID, LogMatchTimeOnField, LogMatchTimeOnBench, LogQuarterTimeOnField, LogQuarterTimeOnBench, LogIsOnBench, LogBenchCount, LogPlayerState, LogPlayerFlashing}
      ' Setting ItemArray converts each value to its column's type. A mismatch, such as a Boolean
      ' landing in an Integer column, throws before the row is added.
      rowlLogTimeOnGroundRow.ItemArray = columnValuesArray
      Me.Rows.Add(rowlLogTimeOnGroundRow)
      Return rowlLogTimeOnGroundRow
    End Function

    ''' <summary>
    ''' The base Clone builds the copy through CreateInstance. InitVars then points the clone's
    ''' cached fields at the clone's own columns, so its typed properties read its own data rather
    ''' than this table's columns.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
      Dim cln As clsDtlLogTimeOnGround = CType(MyBase.Clone, clsDtlLogTimeOnGround)
      cln.InitVars()
      Return cln
    End Function

    ''' <summary>
    ''' Returning the typed class makes base operations such as Clone and Copy produce
    ''' clsDtlLogTimeOnGround instead of a plain DataTable.
    ''' </summary>
    Protected Overrides Function CreateInstance() As DataTable
      Return New clsDtlLogTimeOnGround
    End Function

    ''' <summary>
    ''' Looks up columns by name. If a name is absent, the collection returns Nothing and the
    ''' matching typed property then fails when a row uses it.
    ''' </summary>
    Friend Sub InitVars()
      Me.m_dcLogID = MyBase.Columns("LogID")
      Me.m_dcLogTimestamp = MyBase.Columns("LogTimestamp")
      Me.m_dcGameDayID = MyBase.Columns("GameDayID")
      Me.m_dcLogClockTotal = MyBase.Columns("LogClockTotal")
      Me.m_dcLogClockQuarter = MyBase.Columns("LogClockQuarter")
      Me.m_dcLogClockTimeout = MyBase.Columns("LogClockTimeout")
      Me.m_dcLogCurrentQuarter = MyBase.Columns("LogCurrentQuarter")
      Me.m_dcTimeOnGroundID = MyBase.Columns("TimeOnGroundID")
      Me.m_dcLogMatchTimeOnField = MyBase.Columns("LogMatchTimeOnField")
      Me.m_dcLogMatchTimeOnBench = MyBase.Columns("LogMatchTimeOnBench")
      Me.m_dcLogQuarterTimeOnField = MyBase.Columns("LogQuarterTimeOnField")
      Me.m_dcLogQuarterTimeOnBench = MyBase.Columns("LogQuarterTimeOnBench")
      Me.m_dcLogIsOnBench = MyBase.Columns("LogIsOnBench")
      Me.m_dcLogBenchCount = MyBase.Columns("LogBenchCount")
      Me.m_dcLogPlayerState = MyBase.Columns("LogPlayerState")
      Me.m_dcLogPlayerFlashing = MyBase.Columns("LogPlayerFlashing")
    End Sub

    ''' <summary>
    ''' Every column is created with AllowDBNull set to False and no default value. A row added
    ''' without setting all sixteen values therefore fails with NoNullAllowedException.
    ''' </summary>
    Private Sub InitClass()
      Me.m_dcLogID = New DataColumn("LogID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogID.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogID)
      Me.m_dcLogTimestamp = New DataColumn("LogTimestamp", GetType(Date), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogTimestamp.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogTimestamp)
      Me.m_dcGameDayID = New DataColumn("GameDayID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
      Me.m_dcGameDayID.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcGameDayID)
      Me.m_dcLogClockTotal = New DataColumn("LogClockTotal", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogClockTotal.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogClockTotal)
      Me.m_dcLogClockQuarter = New DataColumn("LogClockQuarter", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogClockQuarter.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogClockQuarter)
      Me.m_dcLogClockTimeout = New DataColumn("LogClockTimeout", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogClockTimeout.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogClockTimeout)
      Me.m_dcLogCurrentQuarter = New DataColumn("LogCurrentQuarter", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogCurrentQuarter.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogCurrentQuarter)
      Me.m_dcTimeOnGroundID = New DataColumn("TimeOnGroundID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
      Me.m_dcTimeOnGroundID.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcTimeOnGroundID)
      Me.m_dcLogMatchTimeOnField = New DataColumn("LogMatchTimeOnField", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogMatchTimeOnField.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogMatchTimeOnField)
      Me.m_dcLogMatchTimeOnBench = New DataColumn("LogMatchTimeOnBench", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogMatchTimeOnBench.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogMatchTimeOnBench)
      Me.m_dcLogQuarterTimeOnField = New DataColumn("LogQuarterTimeOnField", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogQuarterTimeOnField.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogQuarterTimeOnField)
      Me.m_dcLogQuarterTimeOnBench = New DataColumn("LogQuarterTimeOnBench", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogQuarterTimeOnBench.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogQuarterTimeOnBench)
      Me.m_dcLogIsOnBench = New DataColumn("LogIsOnBench", GetType(Boolean), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogIsOnBench.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogIsOnBench)
      Me.m_dcLogBenchCount = New DataColumn("LogBenchCount", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogBenchCount.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogBenchCount)
      Me.m_dcLogPlayerState = New DataColumn("LogPlayerState", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogPlayerState.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogPlayerState)
      Me.m_dcLogPlayerFlashing = New DataColumn("LogPlayerFlashing", GetType(Integer), Nothing, System.Data.MappingType.Element)
      Me.m_dcLogPlayerFlashing.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLogPlayerFlashing)
    End Sub

    ''' <summary>
    ''' Returns a detached typed row with this table's schema. Its cells hold DBNull until set, and
    ''' it must be added before it is part of Rows.
    ''' </summary>
    Public Function NewlLogTimeOnGroundRow() As clsDrlLogTimeOnGround
      Return CType(Me.NewRow, clsDrlLogTimeOnGround)
    End Function

    ''' <summary>
    ''' Overriding this makes NewRow, and every row the base creates, a clsDrlLogTimeOnGround.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
      Return New clsDrlLogTimeOnGround(builder)
    End Function

    ''' <summary>
    ''' Tells the base class which row type to expect, so typed rows are created consistently during
    ''' loading and merging.
    ''' </summary>
    Protected Overrides Function GetRowType() As System.Type
      Return GetType(clsDrlLogTimeOnGround)
    End Function

    ''' <summary>
    ''' The base handlers run first, so generic RowChanged subscribers fire before the typed event.
    ''' </summary>
    Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanged(e)
      ' The implicit event field is Nothing when no handler is attached, in which case no argument
      ' object is allocated.
      If (Not (Me.lLogTimeOnGroundRowChangedEvent) Is Nothing) Then
        RaiseEvent lLogTimeOnGroundRowChanged(Me, New clsDtlLogTimeOnGroundRowChangeEventArgs(CType(e.Row, clsDrlLogTimeOnGround), e.Action))
      End If
    End Sub

    Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanging(e)
      If (Not (Me.lLogTimeOnGroundRowChangingEvent) Is Nothing) Then
        RaiseEvent lLogTimeOnGroundRowChanging(Me, New clsDtlLogTimeOnGroundRowChangeEventArgs(CType(e.Row, clsDrlLogTimeOnGround), e.Action))
      End If
    End Sub

    Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleted(e)
      If (Not (Me.lLogTimeOnGroundRowDeletedEvent) Is Nothing) Then
        RaiseEvent lLogTimeOnGroundRowDeleted(Me, New clsDtlLogTimeOnGroundRowChangeEventArgs(CType(e.Row, clsDrlLogTimeOnGround), e.Action))
      End If
    End Sub

    Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleting(e)
      If (Not (Me.lLogTimeOnGroundRowDeletingEvent) Is Nothing) Then
        RaiseEvent lLogTimeOnGroundRowDeleting(Me, New clsDtlLogTimeOnGroundRowChangeEventArgs(CType(e.Row, clsDrlLogTimeOnGround), e.Action))
      End If
    End Sub

    ''' <summary>
    ''' Rows.Remove drops the row immediately instead of marking it Deleted, so no deletion is
    ''' tracked for a later database update.
    ''' </summary>
    Public Sub RemovelLogTimeOnGroundRow(ByVal row As clsDrlLogTimeOnGround)
      Me.Rows.Remove(row)
    End Sub

#End Region

  End Class

#End Region

#Region "DataRow Class--lLogTimeOnGround"

  Partial Friend Class clsDrlLogTimeOnGround
    Inherits DataRow

#Region "Members"

    ''' <summary>
    ''' Cached typed parent table, so each property reaches its column through the typed column
    ''' properties without casting Table on every access.
    ''' </summary>
    Private m_dtlLogTimeOnGround As clsDtlLogTimeOnGround

#End Region


#Region "Constructors"

    ''' <summary>
    ''' Rows are created only through the table's NewRowFromBuilder. Table is already set by the
    ''' builder, so the cast here yields the owning typed table.
    ''' </summary>
    Friend Sub New(ByVal rb As DataRowBuilder)
      MyBase.New(rb)
      Me.m_dtlLogTimeOnGround = CType(Me.Table, clsDtlLogTimeOnGround)
    End Sub

#End Region

#Region "Properties"

    Public Property LogID() As System.Guid
      Get
        ' The getter casts the raw cell. On a new row whose cell is still DBNull, the cast throws
        ' InvalidCastException.
        Return CType(Me(Me.m_dtlLogTimeOnGround.LogIDColumn), Guid)
      End Get
      Set(ByVal Value As System.Guid)
        ' Setting the value goes through the DataRow indexer, which converts it to the column type
        ' and raises the table's RowChanging and RowChanged events.
        Me(Me.m_dtlLogTimeOnGround.LogIDColumn) = Value
      End Set
    End Property

    ''' <summary>
    ''' LogTimestamp is set by the database on insert, so in memory it holds whatever was loaded or
    ''' assigned.
    ''' </summary>
    Public Property LogTimestamp() As Date
      Get
        Return CType(Me(Me.m_dtlLogTimeOnGround.LogTimestampColumn), Date)
      End Get
      Set(ByVal Value As Date)
        Me(Me.m_dtlLogTimeOnGround.LogTimestampColumn) = Value
      End Set
    End Property

    Public Property GameDayID() As System.Guid
      Get
        Return CType(Me(Me.m_dtlLogTimeOnGround.GameDayIDColumn), Guid)
      End Get
      Set(ByVal Value As System.Guid)
        Me(Me.m_dtlLogTimeOnGround.GameDayIDColumn) = Value
      End Set
    End Property

    Public Property LogClockTotal() As Integer
      Get
        Return CType(Me(Me.m_dtlLogTimeOnGround.LogClockTotalColumn), Integer)
      End Get
      Set(ByVal Value As Integer)
        Me(Me.m_dtlLogTimeOnGround.LogClockTotalColumn) = Value
      End Set
    End Property

    Public Property LogClockQuarter() As Integer
      Get
        Return CType(Me(Me.m_dtlLogTimeOnGround.LogClockQuarterColumn), Integer)
      End Get
      Set(ByVal Value As Integer)
        Me(Me.m_dtlLogTimeOnGround.LogClockQuarterColumn) = Value
      End Set
    End Property

    Public Property LogClockTimeout() As Integer
      Get
        Return CType(Me(Me.m_dtlLogTimeOnGround.LogClockTimeoutColumn), Integer)
      End Get
      Set(ByVal Value As Integer)
        Me(Me.m_dtlLogTimeOnGround.LogClockTimeoutColumn) = Value
      End Set
    End Property

    Public Property LogCurrentQuarter() As Integer
      Get
        Return CType(Me(Me.m_dtlLogTimeOnGround.LogCurrentQuarterColumn), Integer)
      End Get
      Set(ByVal Value As Integer)
        Me(Me.m_dtlLogTimeOnGround.LogCurrentQuarterColumn) = Value
      End Set
    End Property

    Public Property TimeOnGroundID() As System.Guid
      Get
        Return CType(Me(Me.m_dtlLogTimeOnGround.TimeOnGroundIDColumn), Guid)
      End Get
      Set(ByVal Value As System.Guid)
        Me(Me.m_dtlLogTimeOnGround.TimeOnGroundIDColumn) = Value
      End Set
    End Property

    Public Property LogMatchTimeOnField() As Integer
      Get
        Return CType(Me(Me.m_dtlLogTimeOnGround.LogMatchTimeOnFieldColumn), Integer)
      End Get
      Set(ByVal Value As Integer)
        Me(Me.m_dtlLogTimeOnGround.LogMatchTimeOnFieldColumn) = Value
      End Set
    End Property

#End Region

  End Class

#End Region

End Class
