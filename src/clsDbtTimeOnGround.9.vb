' Reads and writes rows of the SQL Server table tTimeOnGround, which holds one player's field and
' bench timings per game day, split into whole-game, current-quarter and four per-quarter values.
' The full Update writes every column of the row keyed by TimeOnGroundID, while the ParamArray
' Update writes only the columns named by the caller's parameters. Both Update overloads run on a
' connection and transaction the caller supplies, so the caller opens the connection and decides
' when to commit or roll back. The GetDataRow overloads instead open their own connection from
' g_strConnectionString, fill a clsDttTimeOnGround table and return only its first row, or
' Nothing. Each method rethrows a ThreadAbortException unchanged and wraps any other exception in
' an ApplicationException naming the method and table, with the original as InnerException.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region "Update Methods"

	''' --------------------------------------------------------------------------------
	''' <summary>
	'''		Updates a record in the database table - [tTimeOnGround].
	''' </summary>
	''' <param name="scConnection"></param>
	''' <param name="stTransaction"></param>
	''' <param name="guidTimeOnGroundID"></param>
	''' <param name="guidClubID"></param>
	''' <param name="guidPlayerID"></param>
	''' <param name="guidGameDayID"></param>
	''' <param name="dtTimeOnGroundClockUpdateTimestamp"></param>
	''' <param name="dtTimeOnGroundBenchUpdateTimestamp"></param>
	''' <param name="lngTimeOnGroundGameTimeOnField"></param>
	''' <param name="lngTimeOnGroundGameTimeOnBench"></param>
	''' <param name="lngTimeOnGroundQuarterTimeOnField"></param>
	''' <param name="lngTimeOnGroundQuarterTimeOnBench"></param>
	''' <param name="lngTimeOnGroundQuarter1TimeOnField"></param>
	''' <param name="lngTimeOnGroundQuarter1TimeOnBench"></param>
	''' <param name="intTimeOnGroundQuarter1BenchCount"></param>
	''' <param name="intTimeOnGroundQuarter1Interchange"></param>
	''' <param name="lngTimeOnGroundQuarter2TimeOnField"></param>
	''' <param name="lngTimeOnGroundQuarter2TimeOnBench"></param>
	''' <param name="intTimeOnGroundQuarter2BenchCount"></param>
	''' <param name="intTimeOnGroundQuarter2Interchange"></param>
	''' <param name="lngTimeOnGroundQuarter3TimeOnField"></param>
	''' <param name="lngTimeOnGroundQuarter3TimeOnBench"></param>
	''' <param name="intTimeOnGroundQuarter3BenchCount"></param>
	''' <param name="intTimeOnGroundQuarter3Interchange"></param>
	''' <param name="lngTimeOnGroundQuarter4TimeOnField"></param>
	''' <param name="lngTimeOnGroundQuarter4TimeOnBench"></param>
	''' <param name="intTimeOnGroundQuarter4BenchCount"></param>
	''' <param name="intTimeOnGroundQuarter4Interchange"></param>
	''' <param name="lngTimeOnGroundLastTimeOnBench"></param>
	''' <param name="lngTimeOnGroundCurrentTime"></param>
	''' <param name="blnTimeOnGroundCurrentlyOnBench"></param>
	''' <param name="intTimeOnGroundBenchCount"></param>
	''' <param name="intTimeOnGroundInterchange"></param>
	''' <param name="intTimeOnGroundHealthState"></param>
	''' <param name="intTimeOnGroundFlashingState"></param>
	''' <param name="blnTimeOnGroundCurrentlyOnBenchLast"></param>
	''' --------------------------------------------------------------------------------
	Friend Shared Sub Update( _
	 ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, _
	 ByVal guidTimeOnGroundID As System.Guid, _
	 ByVal guidClubID As System.Guid, _
	 ByVal guidPlayerID As System.Guid, _
	 ByVal guidGameDayID As System.Guid, _
	 ByVal dtTimeOnGroundClockUpdateTimestamp As Date, _
	 ByVal dtTimeOnGroundBenchUpdateTimestamp As Date, _
	 ByVal lngTimeOnGroundGameTimeOnField As Long, _
	 ByVal lngTimeOnGroundGameTimeOnBench As Long, _
	 ByVal lngTimeOnGroundQuarterTimeOnField As Long, _
	 ByVal lngTimeOnGroundQuarterTimeOnBench As Long, _
	 ByVal lngTimeOnGroundQuarter1TimeOnField As System.Nullable(Of Long), _
	 ByVal lngTimeOnGroundQuarter1TimeOnBench As System.Nullable(Of Long), _
	 ByVal intTimeOnGroundQuarter1BenchCount As System.Nullable(Of Integer), _
	 ByVal intTimeOnGroundQuarter1Interchange As System.Nullable(Of Integer), _
	 ByVal lngTimeOnGroundQuarter2TimeOnField As System.Nullable(Of Long), _
	 ByVal lngTimeOnGroundQuarter2TimeOnBench As System.Nullable(Of Long), _
	 ByVal intTimeOnGroundQuarter2BenchCount As System.Nullable(Of Integer), _
	 ByVal intTimeOnGroundQuarter2Interchange As System.Nullable(Of Integer), _
	 ByVal lngTimeOnGroundQuarter3TimeOnField As System.Nullable(Of Long), _
	 ByVal lngTimeOnGroundQuarter3TimeOnBench As System.Nullable(Of Long), _
	 ByVal intTimeOnGroundQuarter3BenchCount As System.Nullable(Of Integer), _
	 ByVal intTimeOnGroundQuarter3Interchange As System.Nullable(Of Integer), _
	 ByVal lngTimeOnGroundQuarter4TimeOnField As System.Nullable(Of Long), _
	 ByVal lngTimeOnGroundQuarter4TimeOnBench As System.Nullable(Of Long), _
	 ByVal intTimeOnGroundQuarter4BenchCount As System.Nullable(Of Integer), _
	 ByVal intTimeOnGroundQuarter4Interchange As System.Nullable(Of Integer), _
	 ByVal lngTimeOnGroundLastTimeOnBench As Long, _
	 ByVal lngTimeOnGroundCurrentTime As Long, _
	 ByVal blnTimeOnGroundCurrentlyOnBench As Boolean, _
	 ByVal intTimeOnGroundBenchCount As Integer, _
	 ByVal intTimeOnGroundInterchange As Integer, _
	 ByVal intTimeOnGroundHealthState As Integer, _
	 ByVal intTimeOnGroundFlashingState As Integer, _
	 ByVal blnTimeOnGroundCurrentlyOnBenchLast As Boolean _
	 )

		Dim strSQL As String
		Dim cmdToExecute As SqlCommand

		' Building the SQL and executing it are both inside this Try, so an error from either step
		' reaches the caller as an ApplicationException whose message starts
		' "clsDbtTimeOnGround.Update:".
		Try

			' The SET list names every column except TimeOnGroundID, which appears only in the
			' WHERE clause, so this method never changes a row's key. The row count from
			' ExecuteNonQuery is not read, so an ID that matches no row completes without an
			' exception.
			strSQL = "UPDATE [tTimeOnGround]" & _
			 " SET" & _
			 " [ClubID] = @ClubID," & _
			 " [PlayerID] = @PlayerID," & _
			 " [GameDayID] = @GameDayID," & _
			 " [TimeOnGroundClockUpdateTimestamp] = @TimeOnGroundClockUpdateTimestamp," & _
			 " [TimeOnGroundBenchUpdateTimestamp] = @TimeOnGroundBenchUpdateTimestamp," & _
			 " [TimeOnGroundGameTimeOnField] = @TimeOnGroundGameTimeOnField," & _
			 " [TimeOnGroundGameTimeOnBench] = @TimeOnGroundGameTimeOnBench," & _
			 " [TimeOnGroundQuarterTimeOnField] = @TimeOnGroundQuarterTimeOnField," & _
			 " [TimeOnGroundQuarterTimeOnBench] = @TimeOnGroundQuarterTimeOnBench," & _
			 " [TimeOnGroundQuarter1TimeOnField] = @TimeOnGroundQuarter1TimeOnField," & _
			 " [TimeOnGroundQuarter1TimeOnBench] = @TimeOnGroundQuarter1TimeOnBench," & _
			 " [TimeOnGroundQuarter1BenchCount] = @TimeOnGroundQuarter1BenchCount," & _
			 " [TimeOnGroundQuarter1Interchange] = @TimeOnGroundQuarter1Interchange," & _
			 " [TimeOnGroundQuarter2TimeOnField] = @TimeOnGroundQuarter2TimeOnField," & _
			 " [TimeOnGroundQuarter2TimeOnBench] = @TimeOnGroundQuarter2TimeOnBench," & _
			 " [TimeOnGroundQuarter2BenchCount] = @TimeOnGroundQuarter2BenchCount," & _
			 " [TimeOnGroundQuarter2Interchange] = @TimeOnGroundQuarter2Interchange," & _
			 " [TimeOnGroundQuarter3TimeOnField] = @TimeOnGroundQuarter3TimeOnField," & _
			 " [TimeOnGroundQuarter3TimeOnBench] = @TimeOnGroundQuarter3TimeOnBench," & _
			 " [TimeOnGroundQuarter3BenchCount] = @TimeOnGroundQuarter3BenchCount," & _
			 " [TimeOnGroundQuarter3Interchange] = @TimeOnGroundQuarter3Interchange," & _
			 " [TimeOnGroundQuarter4TimeOnField] = @TimeOnGroundQuarter4TimeOnField," & _
			 " [TimeOnGroundQuarter4TimeOnBench] = @TimeOnGroundQuarter4TimeOnBench," & _
			 " [TimeOnGroundQuarter4BenchCount] = @TimeOnGroundQuarter4BenchCount," & _
			 " [TimeOnGroundQuarter4Interchange] = @TimeOnGroundQuarter4Interchange," & _
			 " [TimeOnGroundLastTimeOnBench] = @TimeOnGroundLastTimeOnBench," & _
			 " [TimeOnGroundCurrentTime] = @TimeOnGroundCurrentTime," & _
			 " [TimeOnGroundCurrentlyOnBench] = @TimeOnGroundCurrentlyOnBench," & _
			 " [TimeOnGroundBenchCount] = @TimeOnGroundBenchCount," & _
			 " [TimeOnGroundInterchange] = @TimeOnGroundInterchange," & _
			 " [TimeOnGroundHealthState] = @TimeOnGroundHealthState," & _
			 " [TimeOnGroundFlashingState] = @TimeOnGroundFlashingState," & _
			 " [TimeOnGroundCurrentlyOnBenchLast] = @TimeOnGroundCurrentlyOnBenchLast" & _
			 " WHERE [TimeOnGroundID] = @TimeOnGroundID"

			' The command runs on the caller's connection inside the caller's transaction, so the
			' connection must already be open. SqlClient requires the transaction to belong to
			' that same connection. The Using block disposes only the command; the connection and
			' transaction stay with the caller.
			cmdToExecute = New SqlCommand(strSQL, scConnection, stTransaction)
			Using cmdToExecute
				With cmdToExecute
					' The timeout is in seconds. A statement still waiting after 5 seconds, for
					' example on rows locked by another transaction, throws and is wrapped by the
					' Catch below.
					.CommandTimeout = 5

					' Add Parameters to command
					.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID
					' Parameters are matched to the SQL text by name, not by their order in the
					' collection, so each name must appear exactly as a placeholder in strSQL.
					.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
					.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
					.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					' DateTime2 keeps the full precision of a .NET Date, whereas the older SQL
					' DateTime type would round the value to steps of about 3 milliseconds.
					.Parameters.Add("@TimeOnGroundClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundClockUpdateTimestamp
					.Parameters.Add("@TimeOnGroundBenchUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundBenchUpdateTimestamp
					' The game and current-quarter totals are non-nullable Longs and are always
					' written. BigInt has the same 64-bit range as Long, so no value can overflow
					' here.
					.Parameters.Add("@TimeOnGroundGameTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnField
					.Parameters.Add("@TimeOnGroundGameTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnBench
					.Parameters.Add("@TimeOnGroundQuarterTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnField
					.Parameters.Add("@TimeOnGroundQuarterTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnBench
					' A Nullable with no value is mapped to DBNull.Value so the column is stored
					' as NULL. If it were assigned directly, the parameter Value would be Nothing,
					' and SqlClient treats that as a parameter that was never supplied and rejects
					' the query. For example, Nothing stores NULL, while 420 stores 420.
					If lngTimeOnGroundQuarter1TimeOnField Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
					Else
						' A Nullable that has a value is boxed as its underlying Long, so the
						' parameter receives a plain number.
						.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnField
					End If
					If lngTimeOnGroundQuarter1TimeOnBench Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnBench
					End If
					If intTimeOnGroundQuarter1BenchCount Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter1BenchCount
					End If
					If intTimeOnGroundQuarter1Interchange Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter1Interchange
					End If
					' Quarters 2, 3 and 4 repeat the quarter 1 pattern. Each quarter has two
					' BigInt time columns and two Int count columns, giving 16 nullable columns in
					' all.
					If lngTimeOnGroundQuarter2TimeOnField Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnField
					End If
					If lngTimeOnGroundQuarter2TimeOnBench Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnBench
					End If
					If intTimeOnGroundQuarter2BenchCount Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter2BenchCount
					End If
					If intTimeOnGroundQuarter2Interchange Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter2Interchange
					End If
					If lngTimeOnGroundQuarter3TimeOnField Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnField
					End If
					If lngTimeOnGroundQuarter3TimeOnBench Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnBench
					End If
					If intTimeOnGroundQuarter3BenchCount Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter3BenchCount
					End If
					If intTimeOnGroundQuarter3Interchange Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter3Interchange
					End If
					If lngTimeOnGroundQuarter4TimeOnField Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnField
					End If
					If lngTimeOnGroundQuarter4TimeOnBench Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnBench
					End If
					If intTimeOnGroundQuarter4BenchCount Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter4BenchCount
					End If
					If intTimeOnGroundQuarter4Interchange Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter4Interchange
					End If
					' The remaining fields are non-nullable and are always written.
					.Parameters.Add("@TimeOnGroundLastTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundLastTimeOnBench
					.Parameters.Add("@TimeOnGroundCurrentTime", SqlDbType.BigInt).Value = lngTimeOnGroundCurrentTime
					' Boolean maps to Bit, which stores True as 1 and False as 0. The same mapping
					' applies to CurrentlyOnBenchLast below.
					.Parameters.Add("@TimeOnGroundCurrentlyOnBench", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBench
					.Parameters.Add("@TimeOnGroundBenchCount", SqlDbType.Int).Value = intTimeOnGroundBenchCount
					.Parameters.Add("@TimeOnGroundInterchange", SqlDbType.Int).Value = intTimeOnGroundInterchange
					.Parameters.Add("@TimeOnGroundHealthState", SqlDbType.Int).Value = intTimeOnGroundHealthState
					.Parameters.Add("@TimeOnGroundFlashingState", SqlDbType.Int).Value = intTimeOnGroundFlashingState
					.Parameters.Add("@TimeOnGroundCurrentlyOnBenchLast", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBenchLast

					' Execute command
					.ExecuteNonQuery()

				End With
			End Using

		Catch Exx As System.Threading.ThreadAbortException
			' This is thrown when a thread is aborted. In most cases we can ignore this.
			Throw

		Catch ex As Exception
			' Re-Throw error
			Throw New ApplicationException("clsDbtTimeOnGround.Update: Error updating record in table ""tTimeOnGround"": " & ex.Message, ex)
		End Try

	End Sub
	''' --------------------------------------------------------------------------------
	''' <summary>
	'''		Updates arbitrary field/column values in the database table - [tTimeOnGround].
	'''		The field/column values are supplied as an array of SqlParameters. The
	'''		SQL parameter name used must match the corresponding field name in the database table.
	''' </summary>
	''' <param name="scConnection">An existing SqlConnection</param>
	''' <param name="stTransaction">An existing SqlTransaction</param>
	''' <param name="guidTimeOnGroundID">Primary key</param>
	''' <param name="aspParams">Array of SqlParameters</param>
	''' --------------------------------------------------------------------------------
	Friend Shared Sub Update( _
	 ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, _
	 ByVal guidTimeOnGroundID As System.Guid, _
	 ByVal ParamArray aspParams() As SqlParameter _
	 )

		' Holds one "[column] = @column" fragment for each parameter the caller supplies, in the
		' order the parameters are given.
		Dim colFields As New List(Of String)
		Dim strSQL As String
		Dim cmdToExecute As SqlCommand

		Try

			' Each parameter name must start with "@" because the column name is taken from the
			' parameter name. For example, "@TimeOnGroundHealthState" produces
			' "[TimeOnGroundHealthState] = @TimeOnGroundHealthState". The name goes into the SQL
			' text exactly as written, inside square brackets.
			For Each prmToAdd As SqlParameter In aspParams
				If prmToAdd.ParameterName.StartsWith("@") = False Then
					' This exception is thrown inside the Try, so the caller receives it wrapped,
					' with the message "clsDbtTimeOnGround.Update: Error updating record…:
					' Parameter name missing leading '@'…". No SQL is sent in that case.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmToAdd.ParameterName)
				End If

				' TrimStart removes only leading "@" characters, so a name like "@Col@" becomes
				' the column "[Col@]" and the placeholder stays "@Col@".
				colFields.Add("[" & prmToAdd.ParameterName.TrimStart("@"c) & "] = " & prmToAdd.ParameterName)
			Next

			' With no parameters, colFields is empty and the statement becomes "UPDATE
			' [tTimeOnGround] SET  WHERE …". SQL Server rejects this as a syntax error, which
			' reaches the caller as a wrapped ApplicationException.
			strSQL = "UPDATE [tTimeOnGround] SET " & String.Join(", ", colFields.ToArray) & " WHERE [TimeOnGroundID] = @TimeOnGroundID"

			' As in the full Update, the command joins the caller's open connection and
			' transaction and does not close either one.
			cmdToExecute = New SqlCommand(strSQL, scConnection, stTransaction)
			Using cmdToExecute
				With cmdToExecute
					.CommandTimeout = 5

					' Add Primary Key to command
					.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID

					' Add Fields to command
					.Parameters.AddRange(aspParams)

					' Execute command
					.ExecuteNonQuery()

				End With
			End Using

		Catch Exx As System.Threading.ThreadAbortException
			' This is thrown when a thread is aborted. In most cases we can ignore this.
			Throw

		Catch ex As Exception
			' Re-Throw error
			Throw New ApplicationException("clsDbtTimeOnGround.Update: Error updating record in table ""tTimeOnGround"": " & ex.Message, ex)

		End Try

	End Sub
#End Region

#Region "Get Data Methods"
	''' --------------------------------------------------------------------------------
	''' <summary>
	'''		Gets a single record from the database table - [tTimeOnGround].
	''' </summary>
	''' <returns>A clsDrtTimeOnGround object</returns>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataRow() As clsDrtTimeOnGround
		' Stays Nothing unless the query returns at least one row, so an empty table gives Nothing
		' rather than an exception.
		Dim drtReturn As clsDrtTimeOnGround = Nothing
		Dim strSql As String
		Dim cnConnection As SqlConnection
		Dim cmdToExecute As SqlCommand
		Dim adpAdapter As SqlDataAdapter
		Dim dtbData As clsDttTimeOnGround

		' The SELECT has no WHERE and no ORDER BY, so every row is read into memory and SQL Server
		' alone decides which row comes first. The column list matches the one in the filtered
		' overload below.
		Try
			' Define Select Statement
			strSql = "SELECT " & _
			 "[TimeOnGroundID], " & _
			 "[ClubID], " & _
			 "[PlayerID], " & _
			 "[GameDayID], " & _
			 "[TimeOnGroundClockUpdateTimestamp], " & _
			 "[TimeOnGroundBenchUpdateTimestamp], " & _
			 "[TimeOnGroundGameTimeOnField], " & _
			 "[TimeOnGroundGameTimeOnBench], " & _
			 "[TimeOnGroundQuarterTimeOnField], " & _
			 "[TimeOnGroundQuarterTimeOnBench], " & _
			 "[TimeOnGroundQuarter1TimeOnField], " & _
			 "[TimeOnGroundQuarter1TimeOnBench], " & _
			 "[TimeOnGroundQuarter1BenchCount], " & _
			 "[TimeOnGroundQuarter1Interchange], " & _
			 "[TimeOnGroundQuarter2TimeOnField], " & _
			 "[TimeOnGroundQuarter2TimeOnBench], " & _
			 "[TimeOnGroundQuarter2BenchCount], " & _
			 "[TimeOnGroundQuarter2Interchange], " & _
			 "[TimeOnGroundQuarter3TimeOnField], " & _
			 "[TimeOnGroundQuarter3TimeOnBench], " & _
			 "[TimeOnGroundQuarter3BenchCount], " & _
			 "[TimeOnGroundQuarter3Interchange], " & _
			 "[TimeOnGroundQuarter4TimeOnField], " & _
			 "[TimeOnGroundQuarter4TimeOnBench], " & _
			 "[TimeOnGroundQuarter4BenchCount], " & _
			 "[TimeOnGroundQuarter4Interchange], " & _
			 "[TimeOnGroundLastTimeOnBench], " & _
			 "[TimeOnGroundCurrentTime], " & _
			 "[TimeOnGroundCurrentlyOnBench], " & _
			 "[TimeOnGroundBenchCount], " & _
			 "[TimeOnGroundInterchange], " & _
			 "[TimeOnGroundHealthState], " & _
			 "[TimeOnGroundFlashingState], " & _
			 "[TimeOnGroundCurrentlyOnBenchLast] " & _
			 "FROM [tTimeOnGround]"

			' This method opens its own connection from the shared g_strConnectionString, so it is
			' not part of any transaction a caller has open for Update.
			cnConnection = New SqlConnection(g_strConnectionString)
			Using cnConnection
				With cnConnection
					.Open()

					cmdToExecute = New SqlCommand(strSql, cnConnection)
					Using cmdToExecute
						With cmdToExecute
							' Limits the SELECT to 5 seconds; a timeout throws and is wrapped like
							' any other error.
							.CommandTimeout = 5
							' Fill opens and closes a closed connection by itself. Here the
							' connection is already open, so Fill leaves it open and the Close
							' below shuts it.
							adpAdapter = New SqlDataAdapter(cmdToExecute)
							Using adpAdapter
								With adpAdapter
									' The typed table's columns are filled by matching names with
									' the selected columns.
									dtbData = New clsDttTimeOnGround
									' The Using block disposes the table when it ends, but the
									' returned row still refers to it through its Table property.
									Using dtbData
										.Fill(dtbData)
										If dtbData.Rows.Count > 0 Then
											' DirectCast succeeds only if the typed table creates
											' clsDrtTimeOnGround rows; any other row type throws
											' InvalidCastException, which the Catch wraps.
											drtReturn = DirectCast(dtbData.Rows(0), clsDrtTimeOnGround)
										End If
									End Using
								End With
							End Using
						End With
					End Using

					' Closes the connection on the normal path. If an exception occurs, the
					' enclosing Using closes it instead.
					.Close()

				End With
			End Using

		Catch Exx As System.Threading.ThreadAbortException
			' This is thrown when a thread is aborted. In most cases we can ignore this.
			Throw

		Catch ex As Exception
			' Re-Throw error
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataRow: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)

		End Try

		' Callers must check for Nothing before reading any column.
		Return drtReturn

	End Function

#End Region

#Region "Get Data Methods - Where"
	''' --------------------------------------------------------------------------------
	''' <summary>
	'''		Gets a single record from the database table - [tTimeOnGround].
	'''		The method uses the array of SqlParameter objects supplied as a WHERE clause.
	'''		The SQL parameter name used must match the corresponding field name in the database table.
	''' </summary>
	''' <param name="aspParams">Array of SqlParameters</param>
	''' <returns>A clsDrtTimeOnGround object</returns>
	''' --------------------------------------------------------------------------------
	Friend Shared Function GetDataRow( _
	 ByVal ParamArray aspParams() As SqlParameter _
	 ) As clsDrtTimeOnGround

		' Stays Nothing when no row matches the supplied conditions.
		Dim drtReturn As clsDrtTimeOnGround = Nothing
		Dim colFields As List(Of String)
		Dim strSql As String
		Dim cnConnection As SqlConnection
		Dim cmdToExecute As SqlCommand
		Dim adpAdapter As SqlDataAdapter
		Dim dtbData As clsDttTimeOnGround

		Try
			' Collects one equality condition per parameter; the conditions are joined with AND
			' below.
			colFields = New List(Of String)

			' Define Select Statement
			strSql = "SELECT " & _
			 "[TimeOnGroundID], " & _
			 "[ClubID], " & _
			 "[PlayerID], " & _
			 "[GameDayID], " & _
			 "[TimeOnGroundClockUpdateTimestamp], " & _
			 "[TimeOnGroundBenchUpdateTimestamp], " & _
			 "[TimeOnGroundGameTimeOnField], " & _
			 "[TimeOnGroundGameTimeOnBench], " & _
			 "[TimeOnGroundQuarterTimeOnField], " & _
			 "[TimeOnGroundQuarterTimeOnBench], " & _
			 "[TimeOnGroundQuarter1TimeOnField], " & _
			 "[TimeOnGroundQuarter1TimeOnBench], " & _
			 "[TimeOnGroundQuarter1BenchCount], " & _
			 "[TimeOnGroundQuarter1Interchange], " & _
			 "[TimeOnGroundQuarter2TimeOnField], " & _
			 "[TimeOnGroundQuarter2TimeOnBench], " & _
			 "[TimeOnGroundQuarter2BenchCount], " & _
			 "[TimeOnGroundQuarter2Interchange], " & _
			 "[TimeOnGroundQuarter3TimeOnField], " & _
			 "[TimeOnGroundQuarter3TimeOnBench], " & _
			 "[TimeOnGroundQuarter3BenchCount], " & _
			 "[TimeOnGroundQuarter3Interchange], " & _
			 "[TimeOnGroundQuarter4TimeOnField], " & _
			 "[TimeOnGroundQuarter4TimeOnBench], " & _
			 "[TimeOnGroundQuarter4BenchCount], " & _
			 "[TimeOnGroundQuarter4Interchange], " & _
			 "[TimeOnGroundLastTimeOnBench], " & _
			 "[TimeOnGroundCurrentTime], " & _
			 "[TimeOnGroundCurrentlyOnBench], " & _
			 "[TimeOnGroundBenchCount], " & _
			 "[TimeOnGroundInterchange], " & _
			 "[TimeOnGroundHealthState], " & _
			 "[TimeOnGroundFlashingState], " & _
			 "[TimeOnGroundCurrentlyOnBenchLast] " & _
			 "FROM [tTimeOnGround]"

			' Each name must start with "@", as in the ParamArray Update. A bad name is rejected
			' before any connection is opened.
			For Each prmEach As SqlParameter In aspParams
				If prmEach.ParameterName.StartsWith("@") = False Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmEach.ParameterName)
				End If
				' Trim removes "@" from both ends of the name. For example, "@PlayerID" and
				' "@GameDayID" produce " WHERE [PlayerID] = @PlayerID AND [GameDayID] =
				' @GameDayID". A parameter whose value is DBNull produces "= NULL", which matches
				' no row when ANSI_NULLS is ON.
				colFields.Add("[" & prmEach.ParameterName.Trim("@"c) & "] = " & prmEach.ParameterName)
			Next
			' With no parameters, no WHERE clause is added, so this overload returns the first row
			' of the whole table, just like the parameterless overload.
			If colFields.Count > 0 Then
				' VB's Strings.Join joins the conditions with " AND ", so every condition must
				' match for a row to be returned.
				strSql &= " WHERE " & Join(colFields.ToArray, " AND ")
			End If

			cnConnection = New SqlConnection(g_strConnectionString)
			Using cnConnection
				With cnConnection
					.Open()

					cmdToExecute = New SqlCommand(strSql, cnConnection)
					Using cmdToExecute
						With cmdToExecute
							.CommandTimeout = 5
							' The caller's parameter objects are attached here. Because a
							' parameter can belong to only one command's collection, they cannot
							' be reused in another command.
							.Parameters.AddRange(aspParams)
							adpAdapter = New SqlDataAdapter(cmdToExecute)
							Using adpAdapter
								With adpAdapter
									dtbData = New clsDttTimeOnGround
									Using dtbData
										.Fill(dtbData)
										' When several rows match, only the first is returned, and
										' with no ORDER BY the server alone decides which row that
										' is.
										If dtbData.Rows.Count > 0 Then
											drtReturn = DirectCast(dtbData.Rows(0), clsDrtTimeOnGround)
										End If
									End Using
								End With
							End Using
						End With
					End Using

					.Close()

				End With
			End Using

		Catch Exx As System.Threading.ThreadAbortException
			' This is thrown when a thread is aborted. In most cases we can ignore this.
			Throw

		Catch ex As Exception
			' Re-Throw error
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataRow: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)

		End Try

		' Returns the first matching row, or Nothing when no row matched.
		Return drtReturn

	End Function
#End Region

End Class
