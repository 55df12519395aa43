' Writes one row of a player's game-day timing figures to the tTimeOnGround table: whole-game and
' current-quarter field and bench times, optional breakdowns for quarters one to four, counters,
' state codes and two bench flags. The single shared Insert method builds a fixed parameterised
' INSERT statement, opens its own connection from g_strConnectionString, binds every argument with
' an explicit SQL type, runs the statement once, then disposes the command and the connection.
' Nothing is kept between calls, so calls need no particular order. Any failure other than a
' thread abort reaches the caller as an ApplicationException that names the class and method.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbtTimeOnGround

	''' <summary>
	''' Inserts a record into table "tTimeOnGround"
	''' </summary>
	''' <param name="guidTimeOnGroundID">Value to insert.  Cannot be null.</param>
	''' <param name="guidClubID">Value to insert.  Cannot be null.</param>
	''' <param name="guidPlayerID">Value to insert.  Cannot be null.</param>
	''' <param name="guidGameDayID">Value to insert.  Cannot be null.</param>
	''' <param name="dtTimeOnGroundClockUpdateTimestamp">Value to insert.  Cannot be null.</param>
	''' <param name="dtTimeOnGroundBenchUpdateTimestamp">Value to insert.  Cannot be null.</param>
	''' <param name="lngTimeOnGroundGameTimeOnField">Value to insert.  Cannot be null.</param>
	''' <param name="lngTimeOnGroundGameTimeOnBench">Value to insert.  Cannot be null.</param>
	''' <param name="lngTimeOnGroundQuarterTimeOnField">Value to insert.  Cannot be null.</param>
	''' <param name="lngTimeOnGroundQuarterTimeOnBench">Value to insert.  Cannot be null.</param>
	''' <param name="lngTimeOnGroundQuarter1TimeOnField">Value to insert.  Can be null.</param>
	''' <param name="lngTimeOnGroundQuarter1TimeOnBench">Value to insert.  Can be null.</param>
	''' <param name="intTimeOnGroundQuarter1BenchCount">Value to insert.  Can be null.</param>
	''' <param name="intTimeOnGroundQuarter1Interchange">Value to insert.  Can be null.</param>
	''' <param name="lngTimeOnGroundQuarter2TimeOnField">Value to insert.  Can be null.</param>
	''' <param name="lngTimeOnGroundQuarter2TimeOnBench">Value to insert.  Can be null.</param>
	''' <param name="intTimeOnGroundQuarter2BenchCount">Value to insert.  Can be null.</param>
	''' <param name="intTimeOnGroundQuarter2Interchange">Value to insert.  Can be null.</param>
	''' <param name="lngTimeOnGroundQuarter3TimeOnField">Value to insert.  Can be null.</param>
	''' <param name="lngTimeOnGroundQuarter3TimeOnBench">Value to insert.  Can be null.</param>
	''' <param name="intTimeOnGroundQuarter3BenchCount">Value to insert.  Can be null.</param>
	''' <param name="intTimeOnGroundQuarter3Interchange">Value to insert.  Can be null.</param>
	''' <param name="lngTimeOnGroundQuarter4TimeOnField">Value to insert.  Can be null.</param>
	''' <param name="lngTimeOnGroundQuarter4TimeOnBench">Value to insert.  Can be null.</param>
	''' <param name="intTimeOnGroundQuarter4BenchCount">Value to insert.  Can be null.</param>
	''' <param name="intTimeOnGroundQuarter4Interchange">Value to insert.  Can be null.</param>
	''' <param name="lngTimeOnGroundLastTimeOnBench">Value to insert.  Cannot be null.</param>
	''' <param name="lngTimeOnGroundCurrentTime">Value to insert.  Cannot be null.</param>
	''' <param name="blnTimeOnGroundCurrentlyOnBench">Value to insert.  Cannot be null.</param>
	''' <param name="intTimeOnGroundBenchCount">Value to insert.  Cannot be null.</param>
	''' <param name="intTimeOnGroundInterchange">Value to insert.  Cannot be null.</param>
	''' <param name="intTimeOnGroundHealthState">Value to insert.  Cannot be null.</param>
	''' <param name="intTimeOnGroundFlashingState">Value to insert.  Cannot be null.</param>
	''' <param name="blnTimeOnGroundCurrentlyOnBenchLast">Value to insert.  Cannot be null.</param>
	Friend Shared Sub Insert(ByVal guidTimeOnGroundID As System.Guid, _
															ByVal guidClubID As System.Guid, _
															ByVal guidPlayerID As System.Guid, _
															ByVal guidGameDayID As System.Guid, _
															ByVal dtTimeOnGroundClockUpdateTimestamp As System.DateTime, _
															ByVal dtTimeOnGroundBenchUpdateTimestamp As System.DateTime, _
															ByVal lngTimeOnGroundGameTimeOnField As System.Int64, _
															ByVal lngTimeOnGroundGameTimeOnBench As System.Int64, _
															ByVal lngTimeOnGroundQuarterTimeOnField As System.Int64, _
															ByVal lngTimeOnGroundQuarterTimeOnBench As System.Int64, _
															ByVal lngTimeOnGroundQuarter1TimeOnField As System.Nullable(Of System.Int64), _
															ByVal lngTimeOnGroundQuarter1TimeOnBench As System.Nullable(Of System.Int64), _
															ByVal intTimeOnGroundQuarter1BenchCount As System.Nullable(Of System.Int32), _
															ByVal intTimeOnGroundQuarter1Interchange As System.Nullable(Of System.Int32), _
															ByVal lngTimeOnGroundQuarter2TimeOnField As System.Nullable(Of System.Int64), _
															ByVal lngTimeOnGroundQuarter2TimeOnBench As System.Nullable(Of System.Int64), _
															ByVal intTimeOnGroundQuarter2BenchCount As System.Nullable(Of System.Int32), _
															ByVal intTimeOnGroundQuarter2Interchange As System.Nullable(Of System.Int32), _
															ByVal lngTimeOnGroundQuarter3TimeOnField As System.Nullable(Of System.Int64), _
															ByVal lngTimeOnGroundQuarter3TimeOnBench As System.Nullable(Of System.Int64), _
															ByVal intTimeOnGroundQuarter3BenchCount As System.Nullable(Of System.Int32), _
															ByVal intTimeOnGroundQuarter3Interchange As System.Nullable(Of System.Int32), _
															ByVal lngTimeOnGroundQuarter4TimeOnField As System.Nullable(Of System.Int64), _
															ByVal lngTimeOnGroundQuarter4TimeOnBench As System.Nullable(Of System.Int64), _
															ByVal intTimeOnGroundQuarter4BenchCount As System.Nullable(Of System.Int32), _
															ByVal intTimeOnGroundQuarter4Interchange As System.Nullable(Of System.Int32), _
															ByVal lngTimeOnGroundLastTimeOnBench As System.Int64, _
															ByVal lngTimeOnGroundCurrentTime As System.Int64, _
															ByVal blnTimeOnGroundCurrentlyOnBench As System.Boolean, _
															ByVal intTimeOnGroundBenchCount As System.Int32, _
															ByVal intTimeOnGroundInterchange As System.Int32, _
															ByVal intTimeOnGroundHealthState As System.Int32, _
															ByVal intTimeOnGroundFlashingState As System.Int32, _
															ByVal blnTimeOnGroundCurrentlyOnBenchLast As System.Boolean)
		' Used only to build the error text in the general Catch, so it must be changed together
		' with the method name to keep messages accurate.
		Const THIS_PROC As String = "Insert"

		' Filled inside the Try, so even building the string is covered by the error wrapping
		' below.
		Dim strSQL As String

		Try

			' The column list and the VALUES list each hold 34 entries, one per argument, and SQL
			' Server pairs them by position. Adding a column to one list but not the other either
			' fails on a count mismatch or shifts every later value into the wrong column. The @
			' names, by contrast, are matched by name to the Parameters collection built below, so
			' each one needs exactly one Add call with the same spelling. Values reach the server
			' only through these parameters and are never concatenated into the text.
			strSQL = "INSERT INTO [tTimeOnGround] ([TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], " & _
				"[TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], " & _
				"[TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], " & _
				"[TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], " & _
				"[TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], " & _
				"[TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], " & _
				"[TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], " & _
				"[TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], " & _
				"[TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], " & _
				"[TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " & _
				"[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], " & _
				"[TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast]) VALUES " & _
				"(@TimeOnGroundID, @ClubID, @PlayerID, @GameDayID, @TimeOnGroundClockUpdateTimestamp, " & _
				"@TimeOnGroundBenchUpdateTimestamp, @TimeOnGroundGameTimeOnField, @TimeOnGroundGameTimeOnBench, " & _
				"@TimeOnGroundQuarterTimeOnField, @TimeOnGroundQuarterTimeOnBench, @TimeOnGroundQuarter1TimeOnField, " & _
				"@TimeOnGroundQuarter1TimeOnBench, @TimeOnGroundQuarter1BenchCount, " & _
				"@TimeOnGroundQuarter1Interchange, @TimeOnGroundQuarter2TimeOnField, @TimeOnGroundQuarter2TimeOnBench, " & _
				"@TimeOnGroundQuarter2BenchCount, @TimeOnGroundQuarter2Interchange, @TimeOnGroundQuarter3TimeOnField, " & _
				"@TimeOnGroundQuarter3TimeOnBench, @TimeOnGroundQuarter3BenchCount, " & _
				"@TimeOnGroundQuarter3Interchange, @TimeOnGroundQuarter4TimeOnField, @TimeOnGroundQuarter4TimeOnBench, " & _
				"@TimeOnGroundQuarter4BenchCount, @TimeOnGroundQuarter4Interchange, @TimeOnGroundLastTimeOnBench, " & _
				"@TimeOnGroundCurrentTime, @TimeOnGroundCurrentlyOnBench, @TimeOnGroundBenchCount, " & _
				"@TimeOnGroundInterchange, @TimeOnGroundHealthState, @TimeOnGroundFlashingState, " & _
				"@TimeOnGroundCurrentlyOnBenchLast)"

			' A fresh connection is opened on every call, using the connection string value
			' current at the time of the call. The Using block disposes the connection even when
			' Open or ExecuteNonQuery throws.
			Using SQLConnection As New SqlConnection(g_strConnectionString)
				' Failures here, such as an unreachable server or a bad connection string, are
				' raised before any parameter is bound and end up wrapped by the general Catch.
				SQLConnection.Open()

				' The command is tied to the connection opened just above and is disposed before
				' the connection is closed.
				Using SQLCommand As New SqlClient.SqlCommand(strSQL, SQLConnection)
					' The limit is 5 seconds instead of the default 30. An insert held up by locks
					' therefore fails quickly with a SqlException, which is then wrapped, rather
					' than blocking the caller.
					SQLCommand.CommandTimeout = 5

					' Add parameters
					SQLCommand.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID
					' The four identifiers are sent as UniqueIdentifier exactly as given. Any key
					' or constraint violation raised by the server for them surfaces at
					' ExecuteNonQuery, not here.
					SQLCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
					SQLCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
					SQLCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					' DateTime2 takes the full .NET DateTime range and 100 ns precision. With
					' SqlDbType.DateTime, a value before 1753 would be rejected instead.
					SQLCommand.Parameters.Add("@TimeOnGroundClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundClockUpdateTimestamp
					SQLCommand.Parameters.Add("@TimeOnGroundBenchUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundBenchUpdateTimestamp
					' The time totals are bound as BigInt to match Int64. No sign or consistency
					' check is made, for example that the game totals cover the quarter figures,
					' so whatever the caller passes is stored.
					SQLCommand.Parameters.Add("@TimeOnGroundGameTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnField
					SQLCommand.Parameters.Add("@TimeOnGroundGameTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnBench
					SQLCommand.Parameters.Add("@TimeOnGroundQuarterTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnField
					SQLCommand.Parameters.Add("@TimeOnGroundQuarterTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnBench

					' A Nullable argument with no value is tested with Is Nothing and sent as
					' DBNull.Value. A plain Nothing would leave the parameter's value null, and
					' SqlCommand then fails with the error that the parameter was not supplied.
					' For example, a quarter not yet played, passed as Nothing, stores NULL in
					' that column. Both branches add the parameter exactly once, so the statement
					' always receives all 34 values.
					If lngTimeOnGroundQuarter1TimeOnField Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnField
					End If

					If lngTimeOnGroundQuarter1TimeOnBench Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnBench
					End If

					' Counts and interchange values use SqlDbType.Int to match Int32, while the
					' time fields use BigInt. A column type change must be mirrored here in both
					' branches.
					If intTimeOnGroundQuarter1BenchCount Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter1BenchCount
					End If

					If intTimeOnGroundQuarter1Interchange Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter1Interchange
					End If

					' Each of the four quarter values is tested on its own. A quarter can
					' therefore store its field time while its bench count stays NULL, and nothing
					' ties quarter 2's values to quarter 1 being present.
					If lngTimeOnGroundQuarter2TimeOnField Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnField
					End If

					If lngTimeOnGroundQuarter2TimeOnBench Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnBench
					End If

					If intTimeOnGroundQuarter2BenchCount Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter2BenchCount
					End If

					If intTimeOnGroundQuarter2Interchange Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter2Interchange
					End If

					' The quarter 3 block applies the same null-to-DBNull rule and the same BigInt
					' and Int split as the earlier quarters.
					If lngTimeOnGroundQuarter3TimeOnField Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnField
					End If

					If lngTimeOnGroundQuarter3TimeOnBench Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnBench
					End If

					If intTimeOnGroundQuarter3BenchCount Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter3BenchCount
					End If

					If intTimeOnGroundQuarter3Interchange Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter3Interchange
					End If

					' Quarter 4 is the last optional group. Every parameter after it is
					' non-nullable and bound directly.
					If lngTimeOnGroundQuarter4TimeOnField Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnField
					End If

					If lngTimeOnGroundQuarter4TimeOnBench Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnBench
					End If

					If intTimeOnGroundQuarter4BenchCount Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter4BenchCount
					End If

					If intTimeOnGroundQuarter4Interchange Is Nothing Then
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = DBNull.Value
					Else
						SQLCommand.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter4Interchange
					End If

					' These two time values are required Int64 arguments, so they can never be
					' sent as NULL.
					SQLCommand.Parameters.Add("@TimeOnGroundLastTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundLastTimeOnBench
					SQLCommand.Parameters.Add("@TimeOnGroundCurrentTime", SqlDbType.BigInt).Value = lngTimeOnGroundCurrentTime
					' Bit stores True as 1 and False as 0.
					SQLCommand.Parameters.Add("@TimeOnGroundCurrentlyOnBench", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBench
					' The overall bench and interchange counters are stored separately from the
					' per-quarter counters above. This method does not check that the quarter
					' values add up to these totals.
					SQLCommand.Parameters.Add("@TimeOnGroundBenchCount", SqlDbType.Int).Value = intTimeOnGroundBenchCount
					SQLCommand.Parameters.Add("@TimeOnGroundInterchange", SqlDbType.Int).Value = intTimeOnGroundInterchange
					' Both state codes are stored as raw integers with no range check, so any
					' Int32 the caller passes is written.
					SQLCommand.Parameters.Add("@TimeOnGroundHealthState", SqlDbType.Int).Value = intTimeOnGroundHealthState
					SQLCommand.Parameters.Add("@TimeOnGroundFlashingState", SqlDbType.Int).Value = intTimeOnGroundFlashingState
					' This flag is bound independently of TimeOnGroundCurrentlyOnBench. The two
					' may hold different values, and both are written exactly as passed.
					SQLCommand.Parameters.Add("@TimeOnGroundCurrentlyOnBenchLast", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBenchLast

					' The affected-row count returned here is discarded. Server-side errors such
					' as constraint violations or type overflows arrive as a SqlException and go
					' to the general Catch.
					SQLCommand.ExecuteNonQuery()

				End Using

				' This runs only on the success path. End Using closes and disposes the connection
				' whether or not this line is reached.
				SQLConnection.Close()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			' A thread abort is rethrown unchanged so that it reaches callers as its own type
			' rather than being wrapped in the ApplicationException below.
			Throw
		Catch ex As Exception
			' The original exception is kept as InnerException, so callers that need to tell a
			' timeout from a constraint violation must inspect it. The message reads like
			' clsDbtTimeOnGround.Insert: Error inserting record to table "tTimeOnGround": followed
			' by the original message text.
			Throw New ApplicationException("clsDbtTimeOnGround." & THIS_PROC & _
				": Error inserting record to table ""tTimeOnGround"": " & ex.Message, ex)
		End Try
	End Sub

End Class
