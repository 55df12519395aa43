' Adds one row to the tTimeOnGround table through a parameterized SQL INSERT run on a connection
' the caller supplies. Insert creates the new row's key as a fresh Guid on the client, binds it
' and every input value by name, runs the command, and returns that key only if the insert
' succeeds. The four per-quarter groups of values are nullable and are written as SQL NULL when
' absent; all other values are always written. The caller must open the connection beforehand and
' dispose of it afterwards, since only the command is disposed here.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbtTimeOnGround

	' API: Insert a new record into the table
	' Inputs: 
	'		ClubID (Guid)
	'		PlayerID (Guid)
	'		GameDayID (Guid)
	'		TimeOnGroundClockUpdateTimestamp (DateTime)
	'		TimeOnGroundBenchUpdateTimestamp (DateTime)
	'		TimeOnGroundGameTimeOnField (Long)
	'		TimeOnGroundGameTimeOnBench (Long)
	'		TimeOnGroundQuarterTimeOnField (Long)
	'		TimeOnGroundQuarterTimeOnBench (Long)
	'		TimeOnGroundQuarter1TimeOnField (Long)
	'		TimeOnGroundQuarter1TimeOnBench (Long)
	'		TimeOnGroundQuarter1BenchCount (Integer)
	'		TimeOnGroundQuarter1Interchange (Integer)
	'		TimeOnGroundQuarter2TimeOnField (Long)
	'		TimeOnGroundQuarter2TimeOnBench (Long)
	'		TimeOnGroundQuarter2BenchCount (Integer)
	'		TimeOnGroundQuarter2Interchange (Integer)
	'		TimeOnGroundQuarter3TimeOnField (Long)
	'		TimeOnGroundQuarter3TimeOnBench (Long)
	'		TimeOnGroundQuarter3BenchCount (Integer)
	'		TimeOnGroundQuarter3Interchange (Integer)
	'		TimeOnGroundQuarter4TimeOnField (Long)
	'		TimeOnGroundQuarter4TimeOnBench (Long)
	'		TimeOnGroundQuarter4BenchCount (Integer)
	'		TimeOnGroundQuarter4Interchange (Integer)
	'		TimeOnGroundLastTimeOnBench (Long)
	'		TimeOnGroundCurrentTime (Long)
	'		TimeOnGroundCurrentlyOnBench (Boolean)
	'		TimeOnGroundBenchCount (Integer)
	'		TimeOnGroundInterchange (Integer)
	'		TimeOnGroundHealthState (Integer)
	'		TimeOnGroundFlashingState (Integer)
	'		TimeOnGroundCurrentlyOnBenchLast (Boolean)
	Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal guidClubID As System.Guid, ByVal guidPlayerID As System.Guid, ByVal guidGameDayID As System.Guid, ByVal dtTimeOnGroundClockUpdateTimestamp As Date, ByVal dtTimeOnGroundBenchUpdateTimestamp As Date, ByVal lngTimeOnGroundGameTimeOnField As Long, ByVal lngTimeOnGroundGameTimeOnBench As Long, ByVal lngTimeOnGroundQuarterTimeOnField As Long, ByVal lngTimeOnGroundQuarterTimeOnBench As Long, ByVal lngTimeOnGroundQuarter1TimeOnField As Long?, ByVal lngTimeOnGroundQuarter1TimeOnBench As Long?, ByVal intTimeOnGroundQuarter1BenchCount As Integer?, ByVal intTimeOnGroundQuarter1Interchange As Integer?, ByVal lngTimeOnGroundQuarter2TimeOnField As Long?, ByVal lngTimeOnGroundQuarter2TimeOnBench As Long?, ByVal intTimeOnGroundQuarter2BenchCount As Integer?, ByVal intTimeOnGroundQuarter2Interchange As Integer?, ByVal lngTimeOnGroundQuarter3TimeOnField As Long?, ByVal lngTimeOnGroundQuarter3TimeOnBench As Long?, ByVal intTimeOnGroundQuarter3BenchCount As Integer?, ByVal intTimeOnGroundQuarter3Interchange As Integer?, ByVal lngTimeOnGroundQuarter4TimeOnField As Long?, ByVal lngTimeOnGroundQuarter4TimeOnBench As Long?, ByVal intTimeOnGroundQuarter4BenchCount As Integer?, ByVal intTimeOnGroundQuarter4Interchange As Integer?, ByVal lngTimeOnGroundLastTimeOnBench As Long, ByVal lngTimeOnGroundCurrentTime As Long, ByVal blnTimeOnGroundCurrentlyOnBench As Boolean, ByVal intTimeOnGroundBenchCount As Integer, ByVal intTimeOnGroundInterchange As Integer, ByVal intTimeOnGroundHealthState As Integer, ByVal intTimeOnGroundFlashingState As Integer, ByVal blnTimeOnGroundCurrentlyOnBenchLast As Boolean) As System.Guid

		Dim strSQL As String
		' The key is generated here rather than by the database, so the caller receives the new
		' row's ID without reading it back.
		Dim guidTimeOnGroundID As System.Guid

		' The Try block covers building the SQL, binding and executing, so any failure in those
		' steps reaches the catch clauses below.
		Try

			' Compose the SQL insert command
			strSQL = "INSERT INTO [tTimeOnGround] ([TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " & _
							"[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], " & _
							"[TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], " & _
							"[TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], " & _
							"[TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], " & _
							"[TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], " & _
							"[TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], " & _
							"[TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast]) " & _
						"VALUES (@TimeOnGroundID, @ClubID, @PlayerID, @GameDayID, @TimeOnGroundClockUpdateTimestamp, @TimeOnGroundBenchUpdateTimestamp, @TimeOnGroundGameTimeOnField, " & _
							"@TimeOnGroundGameTimeOnBench, @TimeOnGroundQuarterTimeOnField, @TimeOnGroundQuarterTimeOnBench, @TimeOnGroundQuarter1TimeOnField, @TimeOnGroundQuarter1TimeOnBench, " & _
							"@TimeOnGroundQuarter1BenchCount, @TimeOnGroundQuarter1Interchange, @TimeOnGroundQuarter2TimeOnField, @TimeOnGroundQuarter2TimeOnBench, @TimeOnGroundQuarter2BenchCount, " & _
							"@TimeOnGroundQuarter2Interchange, @TimeOnGroundQuarter3TimeOnField, @TimeOnGroundQuarter3TimeOnBench, @TimeOnGroundQuarter3BenchCount, @TimeOnGroundQuarter3Interchange, " & _
							"@TimeOnGroundQuarter4TimeOnField, @TimeOnGroundQuarter4TimeOnBench, @TimeOnGroundQuarter4BenchCount, @TimeOnGroundQuarter4Interchange, @TimeOnGroundLastTimeOnBench, " & _
							"@TimeOnGroundCurrentTime, @TimeOnGroundCurrentlyOnBench, @TimeOnGroundBenchCount, @TimeOnGroundInterchange, @TimeOnGroundHealthState, @TimeOnGroundFlashingState, @TimeOnGroundCurrentlyOnBenchLast)"

			' Bind the values to the database parameters
			guidTimeOnGroundID = System.Guid.NewGuid
			' Using disposes only the command; scConnection stays open and remains the caller's to
			' close. ExecuteNonQuery throws if the connection is not already open.
			Using myCommand As New SqlCommand(strSQL, scConnection)
				With myCommand
					' The timeout is five seconds instead of the SqlClient default of 30, so a
					' blocked insert fails quickly with a SqlException, which the general catch
					' then wraps.
					.CommandTimeout = 5
					' SqlClient matches parameters to the SQL text by name, so the order of these
					' Add calls need not follow the VALUES list. Each name used in the SQL must be
					' added exactly once, or the command fails.
					.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID
					.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
					.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
					.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					' DateTime2 accepts the whole .NET Date range and precision. For example,
					' Date.MinValue (0001-01-01) fits, but it is below the 1753 lower limit of the
					' older SQL datetime type.
					.Parameters.Add("@TimeOnGroundClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundClockUpdateTimestamp
					.Parameters.Add("@TimeOnGroundBenchUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundBenchUpdateTimestamp
					' Long values map to BigInt and Integer values to Int, so no value is narrowed
					' on the way to the database.
					.Parameters.Add("@TimeOnGroundGameTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnField
					.Parameters.Add("@TimeOnGroundGameTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnBench
					.Parameters.Add("@TimeOnGroundQuarterTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnField
					.Parameters.Add("@TimeOnGroundQuarterTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnBench
					' A missing quarter value must be sent as DBNull.Value to store SQL NULL. A
					' parameter whose Value is Nothing counts as not supplied, and the server
					' rejects the command.
					If lngTimeOnGroundQuarter1TimeOnField Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
					Else
						' Assigning a Long? that holds a value boxes it as a plain Long, so the
						' parameter receives an ordinary Int64.
						.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnField
					End If
					If lngTimeOnGroundQuarter1TimeOnBench Is Nothing Then
						.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
					Else
						.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnBench
					End If
					' Quarter counts and interchanges follow the same pattern with Integer? mapped
					' to Int. Each column is checked on its own, so one quarter can mix NULL and
					' set values.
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
					' Quarters 2 to 4 repeat the quarter 1 pattern. For example, if quarter 2 time
					' on field is 1200 and time on bench is Nothing, the row stores 1200 and NULL.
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
					' Quarter 4 is the last group of nullable columns. Every value bound after it
					' is non-nullable and is always written, including zero.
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
					' No range or consistency checks are made on any value here. For example, a
					' negative time, or a bench count above the interchange count, is passed
					' through unchanged.
					.Parameters.Add("@TimeOnGroundLastTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundLastTimeOnBench
					.Parameters.Add("@TimeOnGroundCurrentTime", SqlDbType.BigInt).Value = lngTimeOnGroundCurrentTime
					' Boolean maps to Bit, so True is stored as 1 and False as 0.
					.Parameters.Add("@TimeOnGroundCurrentlyOnBench", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBench
					.Parameters.Add("@TimeOnGroundBenchCount", SqlDbType.Int).Value = intTimeOnGroundBenchCount
					.Parameters.Add("@TimeOnGroundInterchange", SqlDbType.Int).Value = intTimeOnGroundInterchange
					' The health and flashing states are sent as raw Integers without validation,
					' so any Integer the caller passes is stored.
					.Parameters.Add("@TimeOnGroundHealthState", SqlDbType.Int).Value = intTimeOnGroundHealthState
					.Parameters.Add("@TimeOnGroundFlashingState", SqlDbType.Int).Value = intTimeOnGroundFlashingState
					.Parameters.Add("@TimeOnGroundCurrentlyOnBenchLast", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBenchLast

					' The affected-row count is discarded. A failed insert, such as a duplicate
					' key, a missing referenced row or a timeout, shows up only as an exception.
					.ExecuteNonQuery()

				End With
			End Using

		Catch ex As ThreadAbortException
			' This clause comes before the general catch because catch clauses are tested in order
			' and Exception would also match ThreadAbortException. Throw rethrows it unchanged
			' with its stack trace, rather than wrapping it.
			Throw

		Catch ex As Exception
			' Other failures are wrapped in an ApplicationException that names this method and the
			' table. The original exception is kept as InnerException, so its type, message and
			' stack trace are still available.
			Throw New ApplicationException("clsDbtTimeOnGround.Insert: Error inserting record to table ""tTimeOnGround"": " & ex.Message, ex)

		End Try

		' This line is reached only after ExecuteNonQuery has completed without an exception, so
		' the returned Guid is the TimeOnGroundID of the row just inserted.
		Return guidTimeOnGroundID

	End Function

End Class
