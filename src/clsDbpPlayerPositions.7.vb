' Provides data access for the pPlayerPositions table and a strongly typed DataTable and DataRow
' for its two columns, PlayerPositionID and PlayerPositionTitle. The read methods build a
' parameterized SELECT, run it on the caller's connection and transaction, and fill a new DataSet
' under the table name "pPlayerPositions". The Delete overloads remove one row by ID, either on a
' connection they open from g_strConnectionString or on one the caller supplies. Every method lets
' ThreadAbortException pass unchanged and wraps any other exception in an ApplicationException
' that names the method and table and keeps the original as InnerException. clsDtpPlayerPositions
' holds cached DataColumn references that its rows use for typed access, so those references must
' be rebound whenever the table's columns are rebuilt.
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.Serialization

Partial Friend NotInheritable Class clsDbpPlayerPositions

	Friend Shared Function GetDataSet(scConnection As SqlConnection,
											 stTransaction As SqlTransaction,
											 guidPlayerPositionID As System.Guid) _
		 As DataSet
		'------------------------------------------------------------------------
		' Returns a DataSet
		' Throws an exception if an error occurs
		'------------------------------------------------------------------------
		Dim strSQL As String
		Try
			' The ID is sent as a parameter, not concatenated into the text, so no quoting of the
			' Guid is needed.
			strSQL =
				"SELECT " &
					"[PlayerPositionID], " &
					"[PlayerPositionTitle] " &
				"FROM [pPlayerPositions] " &
				"WHERE " &
					"[PlayerPositionID] = @PlayerPositionID"
			Using scmSelect As SqlCommand = New SqlCommand _
															 (strSQL, scConnection, stTransaction)
				' CommandTimeout is in seconds, so a query running longer than 5 seconds fails and
				' is reported through the wrapping catch below.
				scmSelect.CommandTimeout = 5
				scmSelect.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
				Using sdaSelect As SqlDataAdapter = New SqlDataAdapter _
																				(scmSelect)
					Dim dstPlayerPositions As DataSet = New DataSet
					' Fill opens and closes the connection itself only if it was closed. A caller
					' passing a transaction must pass that transaction's open connection. No match
					' gives a table with zero rows, not an error.
					sdaSelect.Fill(dstPlayerPositions, "pPlayerPositions")
					Return dstPlayerPositions
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' Rethrowing keeps a thread abort from being wrapped and treated as an ordinary data
			' error.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table " &
				 """pPlayerPositions"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Runs the same query as GetDataSet and returns the same shape: a DataSet with one table,
	''' "pPlayerPositions", holding at most the rows whose ID matches.
	''' </summary>
	Friend Shared Function GetRecord(scConnection As SqlConnection,
												stTransaction As SqlTransaction,
												guidPlayerPositionID As System.Guid) _
		 As DataSet
		'------------------------------------------------------------------------
		' Returns a DataSet
		' Throws an exception if an error occurs
		'------------------------------------------------------------------------
		Dim strSQL As String
		Try
			strSQL =
				"SELECT " &
					"[PlayerPositionID], " &
					"[PlayerPositionTitle] " &
				"FROM [pPlayerPositions] " &
				"WHERE " &
					"[PlayerPositionID] = @PlayerPositionID"

			Using scmSelect As SqlCommand = New SqlCommand _
															 (strSQL, scConnection, stTransaction)
				scmSelect.CommandTimeout = 5
				scmSelect.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
				Using sdaSelect As SqlDataAdapter = New SqlDataAdapter _
															   (scmSelect)
					Dim dstPlayerPositions As DataSet = New DataSet
					sdaSelect.Fill(dstPlayerPositions, "pPlayerPositions")
					Return dstPlayerPositions
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayerPositions.GetRecord: Error retrieving data from table " &
				 """pPlayerPositions"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Filters by equality on any mix of columns, using each parameter's name, without "@", as the
	''' column name. All conditions are joined with AND. With no parameters there is no WHERE
	''' clause, so every row of the table is returned.
	''' </summary>
	Friend Shared Function GetRecord(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As DataSet
		'------------------------------------------------------------------------
		' Returns a DataSet
		' Throws an exception if an error occurs
		'------------------------------------------------------------------------
		Dim strSQL As String
		Try
			Dim asWhere As List(Of String) = New List(Of String)
			strSQL =
				"SELECT " &
					"[PlayerPositionID], " &
					"[PlayerPositionTitle] " &
				"FROM [pPlayerPositions]"
			For Each spParam As SqlParameter In aspParams
				' A name without the leading "@" is rejected before any SQL runs, because the same
				' name is both the placeholder in the text and the key used to bind the value.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' Trim removes "@" from both ends, so "@PlayerPositionTitle" yields
					' "[PlayerPositionTitle] = @PlayerPositionTitle".
					asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' With two parameters the text ends in " WHERE [A] = @A AND [B] = @B".
			If asWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(asWhere.ToArray, " AND ")
			Using scmSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
				scmSelect.CommandTimeout = 5
				' The caller's SqlParameter objects are added directly, so their values and types
				' are bound exactly as supplied.
				scmSelect.Parameters.AddRange(aspParams)
				Using sdaSelect As SqlDataAdapter = New SqlDataAdapter(scmSelect)
					Dim dstPlayerPositions As DataSet = New DataSet
					sdaSelect.Fill(dstPlayerPositions, "pPlayerPositions")
					Return dstPlayerPositions
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayerPositions.GetRecord: Error retrieving data from table " &
				"""pPlayerPositions"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Works like the ParamArray GetRecord, except that a String value is compared with LIKE. The
	''' caller can therefore put SQL wildcards in the value, for example "Goal%" to match titles
	''' starting with "Goal". Without wildcards, LIKE behaves as equality.
	''' </summary>
	Friend Shared Function GetRecordLike(scConnection As SqlConnection, stTransaction As SqlTransaction, ParamArray aspParams() As SqlParameter) As DataSet
		'------------------------------------------------------------------------
		' Returns a DataSet
		' Throws an exception if an error occurs
		'------------------------------------------------------------------------
		Dim strSQL As String
		Try
			Dim asWhere As List(Of String) = New List(Of String)
			strSQL =
				"SELECT " &
					"[PlayerPositionID], " &
					"[PlayerPositionTitle] " &
				"FROM [pPlayerPositions]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' Only the runtime type of Value decides the operator. A Guid, a number or
					' DBNull is not a String, so it is compared with "=".
					If TypeOf spParam.Value Is String Then
						asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
					Else
						asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
					End If
				End If
			Next
			If asWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(asWhere.ToArray, " AND ")
			Using scmSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
				scmSelect.CommandTimeout = 5
				scmSelect.Parameters.AddRange(aspParams)
				Using sdaSelect As SqlDataAdapter = New SqlDataAdapter(scmSelect)
					Dim dstPlayerPositions As DataSet = New DataSet
					sdaSelect.Fill(dstPlayerPositions, "pPlayerPositions")
					Return dstPlayerPositions
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayerPositions.GetRecord: Error retrieving data from table " &
				 """pPlayerPositions"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Opens and owns its own connection, so the delete is committed on its own and cannot take
	''' part in a caller's transaction.
	''' </summary>
	Friend Overloads Shared Sub Delete(guidPlayerPositionID As System.Guid)

		'------------------------------------------------------------------------
		' Throws an exception if an error occurs.
		'------------------------------------------------------------------------

		Dim strSQL As String
		Try
			strSQL = "DELETE FROM [pPlayerPositions] WHERE [PlayerPositionID] = @PlayerPositionID"
			Using scConnection As SqlConnection = New SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scmDelete As SqlCommand = New SqlCommand(strSQL, scConnection)
					scmDelete.CommandTimeout = 5
					scmDelete.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
					' The affected-row count is ignored, so an ID with no matching row completes
					' silently.
					scmDelete.ExecuteNonQuery()
				End Using
				' The explicit Close is followed by Dispose at End Using, which also closes the
				' connection if ExecuteNonQuery threw.
				scConnection.Close()
			End Using
		Catch soe As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayerPositions.Delete: Error deleting data from table " &
				 """pPlayerPositions"": " & ex.Message, ex)
		End Try
	End Sub


	''' <summary>
	''' Uses the caller's open connection without a transaction. SqlClient rejects this command if
	''' that connection has a pending local transaction, and the third overload exists for that
	''' case.
	''' </summary>
	Friend Overloads Shared Sub Delete(scConnection As SqlConnection, guidPlayerPositionID As System.Guid)

		'------------------------------------------------------------------------
		' Throws an exception if an error occurs.
		'------------------------------------------------------------------------

		Dim strSQL As String
		Try
			strSQL = "DELETE FROM [pPlayerPositions] WHERE [PlayerPositionID] = @PlayerPositionID"
			Using scmDelete As SqlCommand = New SqlCommand(strSQL, scConnection)
				scmDelete.CommandTimeout = 5
				scmDelete.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
				scmDelete.ExecuteNonQuery()
			End Using
		Catch soe As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayerPositions.Delete: Error deleting data from table " &
				 """pPlayerPositions"": " & ex.Message, ex)
		End Try
	End Sub


	''' <summary>
	''' Enlists the delete in the caller's transaction, so it is committed or rolled back along with
	''' the caller's other work.
	''' </summary>
	Friend Overloads Shared Sub Delete(scConnection As SqlConnection,
												  stTransaction As SqlTransaction,
												  guidPlayerPositionID As System.Guid)

		'------------------------------------------------------------------------
		' Throws an exception if an error occurs.
		'------------------------------------------------------------------------

		Dim strSQL As String
		Try
			strSQL = "DELETE FROM [pPlayerPositions] WHERE [PlayerPositionID] = @PlayerPositionID"
			Using scmDelete As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
				scmDelete.CommandTimeout = 5
				scmDelete.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
				scmDelete.ExecuteNonQuery()
			End Using
		Catch soe As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayerPositions.Delete: Error deleting data from table " &
				 """pPlayerPositions"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Typed DataTable whose columns match the SELECT lists above. Filling it from the adapter, or
	''' adding rows through it, yields clsDrpPlayerPositions rows.
	''' </summary>
	Friend Class clsDtpPlayerPositions
		Inherits TypedTableBase(Of clsDrpPlayerPositions)

		''' <summary>
		''' Set by InitClass for a new table, and by InitVars after deserialization or cloning. Row
		''' property accessors read these fields, so they must refer to this table's own columns.
		''' </summary>
		Private m_dcPlayerPositionID As DataColumn
		Private m_dcPlayerPositionTitle As DataColumn

		Public Sub New()
			MyBase.New()
			Me.TableName = "pPlayerPositions"
			' BeginInit and EndInit bracket the column setup, so the schema is added as one
			' initialization step.
			Me.BeginInit()
			Me.InitClass()
			Me.EndInit()
		End Sub

		''' <summary>
		''' Copies table-level settings only. It adds no columns and does not set the column fields,
		''' so the caller must supply columns and call InitVars before using the typed accessors.
		''' </summary>
		Friend Sub New(table As DataTable)
			MyBase.New()
			Me.TableName = table.TableName
			' Reads table.DataSet, so the source table must belong to a DataSet. A value is copied
			' only where the table differs from its DataSet, leaving the rest to be inherited.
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

		Protected Sub New(info As SerializationInfo, context As StreamingContext)
			' The base constructor restores the columns from the serialized data, so InitVars only
			' has to find them by name again.
			MyBase.New(info, context)
			Me.InitVars()
		End Sub

		Public ReadOnly Property PlayerPositionIDColumn() As DataColumn
			Get
				Return Me.m_dcPlayerPositionID
			End Get
		End Property

		Public ReadOnly Property PlayerPositionTitleColumn() As DataColumn
			Get
				Return Me.m_dcPlayerPositionTitle
			End Get
		End Property

		Public ReadOnly Property Count() As Integer
			Get
				Return Me.Rows.Count
			End Get
		End Property

		''' <summary>
		''' Casting works because NewRowFromBuilder makes every row of this table a
		''' clsDrpPlayerPositions. An out-of-range index throws from Rows.
		''' </summary>
		Default Public ReadOnly Property Item(index As Integer) As clsDrpPlayerPositions
			Get
				Return CType(Me.Rows(index), clsDrpPlayerPositions)
			End Get
		End Property

		Public Event pPlayerPositionsRowChanging As pPlayerPositionsRowChangeEventHandler
		Public Event pPlayerPositionsRowChanged As pPlayerPositionsRowChangeEventHandler
		Public Event pPlayerPositionsRowDeleting As pPlayerPositionsRowChangeEventHandler
		Public Event pPlayerPositionsRowDeleted As pPlayerPositionsRowChangeEventHandler

		Public Overloads Sub AddpPlayerPositionsRow(row As clsDrpPlayerPositions)
			Me.Rows.Add(row)
		End Sub

		Public Overloads Function AddpPlayerPositionsRow(PlayerPositionID As System.Guid,
																		 PlayerPositionTitle As String) As clsDrpPlayerPositions
			Dim rowpPlayerPositionsRow As clsDrpPlayerPositions = CType(Me.NewRow, clsDrpPlayerPositions)
			' The value order must match the column order set in InitClass: ID first, then title.
			Dim columnValuesArray() As Object = New Object() {PlayerPositionID, PlayerPositionTitle}
			' Assigning ItemArray checks each value against its column, so a value of the wrong
			' type fails here before the row is added.
			rowpPlayerPositionsRow.ItemArray = columnValuesArray
			Me.Rows.Add(rowpPlayerPositionsRow)
			Return rowpPlayerPositionsRow
		End Function

		Public Overrides Function Clone() As DataTable
			' The base Clone builds its copy through CreateInstance, so the result is a
			' clsDtpPlayerPositions. InitVars then points its column fields at the clone's columns
			' instead of leaving them on the original's.
			Dim cln As clsDtpPlayerPositions = CType(MyBase.Clone(), clsDtpPlayerPositions)
			cln.InitVars()
			Return cln
		End Function

		Protected Overrides Function CreateInstance() As DataTable
			Return New clsDtpPlayerPositions()
		End Function

		Friend Sub InitVars()
			Me.m_dcPlayerPositionID = Me.Columns("PlayerPositionID")
			Me.m_dcPlayerPositionTitle = Me.Columns("PlayerPositionTitle")
		End Sub

		Private Sub InitClass()
			Me.m_dcPlayerPositionID = New DataColumn("PlayerPositionID", GetType(System.Guid), Nothing, MappingType.Element)
			' Neither column accepts DBNull, so the typed row getters never meet a null value in a
			' row that was accepted.
			Me.m_dcPlayerPositionID.AllowDBNull = False
			Me.Columns.Add(Me.m_dcPlayerPositionID)
			Me.m_dcPlayerPositionTitle = New DataColumn("PlayerPositionTitle", GetType(String), Nothing, MappingType.Element)
			Me.m_dcPlayerPositionTitle.AllowDBNull = False
			Me.Columns.Add(Me.m_dcPlayerPositionTitle)
		End Sub

		Public Function NewpPlayerPositionsRow() As clsDrpPlayerPositions
			Return CType(Me.NewRow, clsDrpPlayerPositions)
		End Function

		''' <summary>
		''' DataTable calls this for each new row, including rows created by Fill. This is how the
		''' typed row class gets attached to the table.
		''' </summary>
		Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
			Return New clsDrpPlayerPositions(builder)
		End Function

		Protected Overrides Function GetRowType() As System.Type
			Return GetType(clsDrpPlayerPositions)
		End Function

		Protected Overrides Sub OnRowChanged(e As DataRowChangeEventArgs)
			MyBase.OnRowChanged(e)
			' The hidden backing field of the Custom-less event is Nothing when no handler is
			' attached, so the typed event args are only built when someone is listening.
			If (Not (Me.pPlayerPositionsRowChangedEvent) Is Nothing) Then
				' The base handler runs first, so plain RowChanged subscribers see the change
				' before typed subscribers.
				RaiseEvent pPlayerPositionsRowChanged(Me, New clsDtpPlayerPositionsRowChangeEventArgs(CType(e.Row, clsDrpPlayerPositions), e.Action))
			End If
		End Sub

		Protected Overrides Sub OnRowChanging(e As DataRowChangeEventArgs)
			MyBase.OnRowChanging(e)
			If (Not (Me.pPlayerPositionsRowChangingEvent) Is Nothing) Then
				RaiseEvent pPlayerPositionsRowChanging(Me, New clsDtpPlayerPositionsRowChangeEventArgs(CType(e.Row, clsDrpPlayerPositions), e.Action))
			End If
		End Sub

		Protected Overrides Sub OnRowDeleted(e As DataRowChangeEventArgs)
			MyBase.OnRowDeleted(e)
			If (Not (Me.pPlayerPositionsRowDeletedEvent) Is Nothing) Then
				RaiseEvent pPlayerPositionsRowDeleted(Me, New clsDtpPlayerPositionsRowChangeEventArgs(CType(e.Row, clsDrpPlayerPositions), e.Action))
			End If
		End Sub

		Protected Overrides Sub OnRowDeleting(e As DataRowChangeEventArgs)
			MyBase.OnRowDeleting(e)
			If (Not (Me.pPlayerPositionsRowDeletingEvent) Is Nothing) Then
				RaiseEvent pPlayerPositionsRowDeleting(Me, New clsDtpPlayerPositionsRowChangeEventArgs(CType(e.Row, clsDrpPlayerPositions), e.Action))
			End If
		End Sub

		Public Sub RemovepPlayerPositionsRow(row As clsDrpPlayerPositions)
			Me.Rows.Remove(row)
		End Sub

		Public Delegate Sub pPlayerPositionsRowChangeEventHandler(sender As Object, e As clsDtpPlayerPositionsRowChangeEventArgs)
	End Class


	Friend Class clsDrpPlayerPositions
		Inherits DataRow

		Private m_dtpPlayerPositions As clsDtpPlayerPositions

		Friend Sub New(rb As DataRowBuilder)
			MyBase.New(rb)
			' Keeps a reference to the owning typed table so each property can look up its column
			' without a search by name.
			Me.m_dtpPlayerPositions = CType(Me.Table, clsDtpPlayerPositions)
		End Sub

		Public Property PlayerPositionID() As System.Guid
			Get
				' Reading the column by its DataColumn returns the current version of the value.
				' The cast assumes the column holds a Guid, which InitClass guarantees.
				Return CType(Me(Me.m_dtpPlayerPositions.PlayerPositionIDColumn), System.Guid)
			End Get
			Set(value As System.Guid)
				Me(Me.m_dtpPlayerPositions.PlayerPositionIDColumn) = value
			End Set
		End Property

		Public Property PlayerPositionTitle() As String
			Get
				' CStr never sees DBNull here in an accepted row, because the column disallows
				' null.
				Return CStr(Me(Me.m_dtpPlayerPositions.PlayerPositionTitleColumn))
			End Get
			Set(value As String)
				Me(Me.m_dtpPlayerPositions.PlayerPositionTitleColumn) = value
			End Set
		End Property

	End Class

	''' <summary>
	''' Carries the typed row and the DataRowAction, for example Add, Change or Delete, to handlers
	''' of the four typed events.
	''' </summary>
	Friend Class clsDtpPlayerPositionsRowChangeEventArgs
		Inherits EventArgs

		Private eventRow As clsDrpPlayerPositions
		Private eventAction As DataRowAction

		Public Sub New(row As clsDrpPlayerPositions, action As DataRowAction)
			MyBase.New()
			Me.eventRow = row
			Me.eventAction = action
		End Sub

		Public ReadOnly Property Row() As clsDrpPlayerPositions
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
