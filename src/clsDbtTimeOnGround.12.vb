' Reads rows of the tTimeOnGround table through ADO.NET. Every method builds a SELECT over the
' same fixed column list and fills either a DataSet or a typed row. Lookups by a single Guid bind
' it as @TimeOnGroundID. The ParamArray variants turn each SqlParameter's name, minus its '@',
' into a column name and join the conditions with AND, and the sorted variants append an ORDER BY
' built by CheckOrderBy. All methods except GetDataRow open and dispose their own connection from
' g_strConnectionString; each rethrows thread aborts untouched and wraps other failures in an
' ApplicationException that keeps the original as InnerException.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading


Partial Friend NotInheritable Class clsDbtTimeOnGround

	''' <summary>
	''' Returns the rows that match every supplied parameter, ordered by strOrderBy after it passes
	''' through CheckOrderBy. String values are matched with LIKE, so the caller supplies any
	''' wildcards, and every other value type is matched with '='. With no parameters there is no
	''' WHERE clause, and the whole table comes back in the requested order. The result holds one
	''' DataTable named tTimeOnGround.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Try

			' Collects one condition per parameter, in argument order, for joining into the WHERE
			' clause.
			Dim alstrWhere As New List(Of String)

			Dim strSelect As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

			' Example: @ClubID holding the string "A%" and @GameDayID holding a Guid give WHERE
			' [ClubID] LIKE @ClubID AND [GameDayID] = @GameDayID.
			For Each spParam As SqlParameter In aspParams
				' The name serves as both the column name and the placeholder, so a name without
				' '@' would produce a placeholder SQL Server cannot bind. Such a name is rejected
				' before any connection is opened.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' Only the runtime type of Value decides the operator. A Nothing or DBNull value
				' is not a String and so gets '=', which under SQL Server's default null
				' comparison matches no rows.
				If TypeOf spParam.Value Is String Then
					' Trim removes '@' from both ends of the name, so "@PlayerID" becomes the
					' column reference [PlayerID].
					alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If alstrWhere.Count > 0 Then
				strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			End If

			' ORDER BY is appended after WHERE, as SQL requires. ORDER BY columns cannot be
			' supplied as parameters, so strOrderBy is spliced into the text after passing through
			' CheckOrderBy.
			strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
					' Five seconds; a slower query fails with a SqlException, which the catch
					' below wraps.
					scCommand.CommandTimeout = 5
					' The caller's parameter objects are attached as they are, so their names must
					' match the placeholders written into the WHERE text above.
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						Dim dsDataSet As New DataSet
						' Fill names the resulting table tTimeOnGround, and callers reach it by
						' that name in Tables.
						sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")
						' Returning from inside the Using blocks still disposes the adapter,
						' command and connection as control leaves each block.
						Return dsDataSet
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch excError As ThreadAbortException
			' Thread aborts are rethrown as they are, so the general handler below does not turn
			' them into an ApplicationException.
			Throw
		Catch excError As Exception
			' Any other failure is wrapped with the table name and the original message, and the
			' original is kept as InnerException. This includes the missing-'@' check above.
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: " & _
			 "Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)
		End Try

	End Function

	''' <summary>
	''' Fetches the row whose TimeOnGroundID equals the given Guid into a DataSet table named
	''' tTimeOnGround. An ID with no match yields an empty table, not an error.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal guidTimeOnGroundID As Guid) As DataSet

		Try

			Dim strSelect As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] WHERE [TimeOnGroundID] = @TimeOnGroundID"

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
					scCommand.CommandTimeout = 5
					' AddWithValue infers a uniqueidentifier parameter from the Guid, so the
					' comparison with [TimeOnGroundID] needs no string conversion.
					scCommand.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						Dim dsDataSet As New DataSet
						sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")
						Return dsDataSet
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch excError As ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: " & _
			 "Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)
		End Try

	End Function

	''' <summary>
	''' Same lookup by TimeOnGroundID as GetDataSet, with an ORDER BY from CheckOrderBy applied to
	''' whatever rows match.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidTimeOnGroundID As Guid) As DataSet

		Try

			' The Guid is bound as a parameter, but the order clause is concatenated into the SQL
			' text after passing through CheckOrderBy, since ORDER BY columns cannot be
			' parameters.
			Dim strSelect As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] WHERE [TimeOnGroundID] = @TimeOnGroundID ORDER BY " & CheckOrderBy(strOrderBy)

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						Dim dsDataSet As New DataSet
						sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")
						Return dsDataSet
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch excError As ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: " & _
			 "Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)
		End Try

	End Function

	Friend Shared Function GetRecord(ByVal guidTimeOnGroundID As Guid) As DataSet

		Try

			Dim strSelect As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] WHERE [TimeOnGroundID] = @TimeOnGroundID"

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						Dim dsDataSet As New DataSet
						sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")
						Return dsDataSet
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch excError As ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetRecord: " & _
			 "Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)
		End Try

	End Function

	''' <summary>
	''' Exact-match overload: every parameter becomes an '=' condition whatever its value type,
	''' unlike GetRecordLike and GetDataSetLikeSort. No ORDER BY is added, so row order is whatever
	''' SQL Server returns.
	''' </summary>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Try

			Dim alstrWhere As New List(Of String)

			Dim strSelect As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

			For Each spParam As SqlParameter In aspParams
				' Each parameter is checked before any SQL runs, so a bad name fails without
				' opening a connection.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' Example: @PlayerID produces [PlayerID] = @PlayerID. Two parameters give two
				' conditions joined by AND, and none gives an unfiltered SELECT of the whole
				' table.
				alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If alstrWhere.Count > 0 Then
				strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			End If

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						Dim dsDataSet As New DataSet
						sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")
						Return dsDataSet
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch excError As ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetRecord: " & _
			 "Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)
		End Try

	End Function

	''' <summary>
	''' Like the parameter overload of GetRecord, except that String values are compared with LIKE
	''' and all others with '='. Rows are left unsorted, so this is GetDataSetLikeSort without the
	''' ORDER BY.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Try

			Dim alstrWhere As New List(Of String)

			Dim strSelect As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' A string value such as "ab%" matches any value beginning with ab. A string
				' without wildcards behaves like equality, subject to the column's collation.
				If TypeOf spParam.Value Is String Then
					alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If alstrWhere.Count > 0 Then
				strSelect &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			End If

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
					scCommand.CommandTimeout = 5
					scCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
						Dim dsDataSet As New DataSet
						sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")
						Return dsDataSet
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch excError As ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetRecord: " & _
			 "Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)
		End Try

	End Function

	''' <summary>
	''' Reads the whole table into the typed table clsDttTimeOnGround and returns its first row as a
	''' clsDrtTimeOnGround, or Nothing when the table is empty. Unlike the other methods, it uses
	''' the caller's connection and neither opens, closes nor disposes it; that stays with the
	''' caller.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDrtTimeOnGround

		Dim drtTimeOnGround As clsDrtTimeOnGround = Nothing

		Try

			' There is no WHERE or ORDER BY, so every row is transferred, and which row lands
			' first is whatever order SQL Server returns.
			Dim strSelect As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

			' The caller's connection may be open or closed. SqlDataAdapter.Fill opens a closed
			' connection for the fill and closes it again, and it leaves an open one open.
			Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
				scCommand.CommandTimeout = 5
				Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dttData As New clsDttTimeOnGround
						sdaDataAdapter.Fill(dttData)
						' An empty table leaves drtTimeOnGround as Nothing, so callers must check
						' for Nothing rather than expect an exception.
						If dttData.Rows.Count > 0 Then
							' The cast succeeds only if the typed table creates its rows as
							' clsDrtTimeOnGround. Otherwise the InvalidCastException is wrapped
							' like any other failure.
							drtTimeOnGround = CType(dttData.Rows(0), clsDrtTimeOnGround)
						End If
					End Using
				End Using
			End Using

		Catch excError As ThreadAbortException
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.GetDataRow: " & _
			 "Error retrieving data from table ""tTimeOnGround"": " & excError.Message, excError)
		End Try

		' Reached only after a successful fill, because failures leave through the catch blocks.
		' Nothing here therefore means only that the table had no rows.
		Return drtTimeOnGround

	End Function

End Class
