' Writes one row per call into the lTimeClockLog table, recording a game day's total and timeout
' values for each of four quarters. Six Insert overloads share the same SQL text and the same
' parameter mapping. They form three pairs by how the connection is handled: one opens and closes
' its own connection from g_strConnectionString, one runs on an open connection the caller owns,
' and one also enlists the command in a transaction the caller supplies. Within each pair, the
' Function creates the GameDayClockID key with Guid.NewGuid and returns it, while the Sub writes a
' key the caller already holds. A quarter value passed as Nothing is stored as NULL, and every
' failure except a thread abort is rethrown as an ApplicationException that wraps the original
' error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblTimeClockLog

#Region " Public Methods "

	''' <summary>
	'''Inserts a record into lTimeClockLog table.
	''' </summary>
	Friend Shared Function Insert(ByVal guidGameDayID As System.Guid, ByVal intQuarter1Total As Integer?, ByVal intQuarter1Timeout As Integer?, ByVal intQuarter2Total As Integer?, ByVal intQuarter2Timeout As Integer?, ByVal intQuarter3Total As Integer?, ByVal intQuarter3Timeout As Integer?, ByVal intQuarter4Total As Integer?, ByVal intQuarter4Timeout As Integer?) As System.Guid
		' Holds the key generated below; it is returned only when the insert succeeds, because any
		' failure leaves the method through a throw before the Return.
		Dim guidNewTimeClockLogToken As System.Guid

		' Everything that can fail, including opening the connection, sits inside this Try, so
		' callers see a single ApplicationException type for database errors.
		Try
			' All ten columns are bound as parameters rather than concatenated into the text, so
			' the statement text never varies with the values and is identical in every overload.
			Dim strSQL As String = "INSERT INTO [lTimeClockLog] ([GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout]) VALUES (@GameDayClockID, @GameDayID, @Quarter1Total, @Quarter1Timeout, @Quarter2Total, @Quarter2Timeout, @Quarter3Total, @Quarter3Timeout, @Quarter4Total, @Quarter4Timeout)"

			' The key is created on the client before the command runs, so the caller gets the new
			' row's GameDayClockID without a second query to read it back.
			guidNewTimeClockLogToken = System.Guid.NewGuid

			' This overload owns its connection: it is built from g_strConnectionString for this
			' one insert and disposed at End Using, even when the insert throws.
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				' Open can itself fail, for example when the server cannot be reached; that error
				' is caught below and wrapped like an insert error.
				scConnection.Open()

				' The command is disposed at its End Using before the connection is closed, in the
				' reverse order of creation.
				Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)

					With scCmd
						' Five seconds is the limit for this single-row insert; if the server
						' takes longer, ADO.NET raises a timeout SqlException, which the Catch
						' below turns into an ApplicationException.
						.CommandTimeout = 5
						' Each parameter name must match its @ name in strSQL exactly, or the
						' server rejects the statement.
						.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidNewTimeClockLogToken
						.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
						' Each nullable quarter value follows the same rule: no value becomes
						' DBNull so the column is written as NULL, otherwise the integer is sent.
						' For example, intQuarter1Total = Nothing stores NULL, while
						' intQuarter1Total = 12 stores 12.
						If Not intQuarter1Total.HasValue Then
							.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = System.DBNull.Value
						Else
							' Assigning an Integer? that has a value boxes its underlying Integer,
							' so the parameter carries a plain Int that matches SqlDbType.Int.
							.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = intQuarter1Total
						End If
						If Not intQuarter1Timeout.HasValue Then
							.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = intQuarter1Timeout
						End If
						If Not intQuarter2Total.HasValue Then
							.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = intQuarter2Total
						End If
						If Not intQuarter2Timeout.HasValue Then
							.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = intQuarter2Timeout
						End If
						If Not intQuarter3Total.HasValue Then
							.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = intQuarter3Total
						End If
						If Not intQuarter3Timeout.HasValue Then
							.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = intQuarter3Timeout
						End If
						If Not intQuarter4Total.HasValue Then
							.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = intQuarter4Total
						End If
						If Not intQuarter4Timeout.HasValue Then
							.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = intQuarter4Timeout
						End If
						' The affected-row count returned here is not checked, so success means
						' only that no exception was raised.
						.ExecuteNonQuery()
					End With

				End Using

				' Closing here releases the connection as soon as the insert is done; if an
				' exception skips this line, the End Using still closes it.
				scConnection.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' A thread abort is rethrown as it is, so it does not get hidden inside an
			' ApplicationException and abort handling further up still sees it.
			Throw

		Catch ex As Exception
			' Other errors, such as SQL, timeout or connection failures, are wrapped with the
			' method and table name in the message, and the original exception stays available as
			' InnerException.
			Throw New System.ApplicationException("clsDblTimeClockLog.Insert: Error inserting record to table ""lTimeClockLog"": " & ex.Message(), ex)

		End Try

		' Reached only after ExecuteNonQuery has returned, so the returned key always belongs to a
		' row this call inserted.
		Return guidNewTimeClockLogToken

	End Function

	''' <summary>
	'''Inserts a record into lTimeClockLog table.
	''' </summary>
	Friend Shared Sub Insert(ByVal guidGameDayClockID As System.Guid, ByVal guidGameDayID As System.Guid, ByVal intQuarter1Total As Integer?, ByVal intQuarter1Timeout As Integer?, ByVal intQuarter2Total As Integer?, ByVal intQuarter2Timeout As Integer?, ByVal intQuarter3Total As Integer?, ByVal intQuarter3Timeout As Integer?, ByVal intQuarter4Total As Integer?, ByVal intQuarter4Timeout As Integer?)
		' Follows the same steps as the connection-owning Function above, except that the caller
		' supplies the GameDayClockID, so nothing is returned.
		Try
			Dim strSQL As String = "INSERT INTO [lTimeClockLog] ([GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout]) VALUES (@GameDayClockID, @GameDayID, @Quarter1Total, @Quarter1Timeout, @Quarter2Total, @Quarter2Timeout, @Quarter3Total, @Quarter3Timeout, @Quarter4Total, @Quarter4Timeout)"

			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)

					With scCmd
						.CommandTimeout = 5
						' The caller's key is written as given; any server error it causes, such
						' as a clash with an existing row, comes back as the ApplicationException
						' below.
						.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidGameDayClockID
						.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
						' Same nullable rule as above: a quarter argument without a value is
						' stored as NULL.
						If Not intQuarter1Total.HasValue Then
							.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = intQuarter1Total
						End If
						If Not intQuarter1Timeout.HasValue Then
							.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = intQuarter1Timeout
						End If
						If Not intQuarter2Total.HasValue Then
							.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = intQuarter2Total
						End If
						If Not intQuarter2Timeout.HasValue Then
							.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = intQuarter2Timeout
						End If
						If Not intQuarter3Total.HasValue Then
							.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = intQuarter3Total
						End If
						If Not intQuarter3Timeout.HasValue Then
							.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = intQuarter3Timeout
						End If
						If Not intQuarter4Total.HasValue Then
							.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = intQuarter4Total
						End If
						If Not intQuarter4Timeout.HasValue Then
							.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = System.DBNull.Value
						Else
							.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = intQuarter4Timeout
						End If
						' As in the other overloads, the number of rows affected is not checked.
						.ExecuteNonQuery()
					End With

				End Using

				' Closes early on success; the End Using covers the failure path.
				scConnection.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts pass through unchanged, as in the other overloads.
			Throw

		Catch ex As Exception
			' The message does not say which overload failed; the InnerException holds the actual
			' cause.
			Throw New System.ApplicationException("clsDblTimeClockLog.Insert: Error inserting record to table ""lTimeClockLog"": " & ex.Message(), ex)

		End Try

	End Sub

	''' <summary>
	'''Inserts a record into lTimeClockLog table.
	''' </summary>
	Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGameDayID As System.Guid, ByVal intQuarter1Total As Integer?, ByVal intQuarter1Timeout As Integer?, ByVal intQuarter2Total As Integer?, ByVal intQuarter2Timeout As Integer?, ByVal intQuarter3Total As Integer?, ByVal intQuarter3Timeout As Integer?, ByVal intQuarter4Total As Integer?, ByVal intQuarter4Timeout As Integer?) As System.Guid
		' The key generated below is returned only when the insert does not throw.
		Dim guidNewTimeClockLogToken As System.Guid

		Try
			Dim strSQL As String = "INSERT INTO [lTimeClockLog] ([GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout]) VALUES (@GameDayClockID, @GameDayID, @Quarter1Total, @Quarter1Timeout, @Quarter2Total, @Quarter2Timeout, @Quarter3Total, @Quarter3Timeout, @Quarter4Total, @Quarter4Timeout)"

			' The key is created on the client as in the first overload, so the caller can use it
			' at once, for example to link other rows it writes on the same connection.
			guidNewTimeClockLogToken = System.Guid.NewGuid

			' This overload borrows the caller's connection. The connection must already be open,
			' because ExecuteNonQuery does not open it, and it is neither closed nor disposed
			' here, so its lifetime stays with the caller.
			Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)

				With scCmd
					.CommandTimeout = 5
					.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidNewTimeClockLogToken
					.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					' Every quarter argument gets the same NULL-or-value mapping as in the other
					' overloads.
					If Not intQuarter1Total.HasValue Then
						.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = intQuarter1Total
					End If
					If Not intQuarter1Timeout.HasValue Then
						.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = intQuarter1Timeout
					End If
					If Not intQuarter2Total.HasValue Then
						.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = intQuarter2Total
					End If
					If Not intQuarter2Timeout.HasValue Then
						.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = intQuarter2Timeout
					End If
					If Not intQuarter3Total.HasValue Then
						.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = intQuarter3Total
					End If
					If Not intQuarter3Timeout.HasValue Then
						.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = intQuarter3Timeout
					End If
					If Not intQuarter4Total.HasValue Then
						.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = intQuarter4Total
					End If
					If Not intQuarter4Timeout.HasValue Then
						.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = intQuarter4Timeout
					End If
					' If the caller's connection has a pending local transaction, SqlClient
					' refuses to run this command because no transaction is attached to it; the
					' transaction overloads cover that case.
					.ExecuteNonQuery()
				End With

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts are rethrown without wrapping.
			Throw

		Catch ex As Exception
			' The error is wrapped, and the caller's connection is left as it was for the caller
			' to handle.
			Throw New System.ApplicationException("clsDblTimeClockLog.Insert: Error inserting record to table ""lTimeClockLog"": " & ex.Message(), ex)

		End Try

		' Returned only after a successful insert.
		Return guidNewTimeClockLogToken

	End Function

	''' <summary>
	'''Inserts a record into lTimeClockLog table.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGameDayClockID As System.Guid, ByVal guidGameDayID As System.Guid, ByVal intQuarter1Total As Integer?, ByVal intQuarter1Timeout As Integer?, ByVal intQuarter2Total As Integer?, ByVal intQuarter2Timeout As Integer?, ByVal intQuarter3Total As Integer?, ByVal intQuarter3Timeout As Integer?, ByVal intQuarter4Total As Integer?, ByVal intQuarter4Timeout As Integer?)
		' Takes a caller-owned connection and a caller-supplied key; the connection must be open
		' and stays open afterward, as in the Function above.
		Try
			Dim strSQL As String = "INSERT INTO [lTimeClockLog] ([GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout]) VALUES (@GameDayClockID, @GameDayID, @Quarter1Total, @Quarter1Timeout, @Quarter2Total, @Quarter2Timeout, @Quarter3Total, @Quarter3Timeout, @Quarter4Total, @Quarter4Timeout)"

			' Only the command is disposed here; the caller's connection outlives this call.
			Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)

				With scCmd
					.CommandTimeout = 5
					' The key is taken from the caller and written unchanged.
					.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidGameDayClockID
					.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					' A quarter argument without a value becomes a NULL column, as elsewhere.
					If Not intQuarter1Total.HasValue Then
						.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = intQuarter1Total
					End If
					If Not intQuarter1Timeout.HasValue Then
						.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = intQuarter1Timeout
					End If
					If Not intQuarter2Total.HasValue Then
						.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = intQuarter2Total
					End If
					If Not intQuarter2Timeout.HasValue Then
						.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = intQuarter2Timeout
					End If
					If Not intQuarter3Total.HasValue Then
						.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = intQuarter3Total
					End If
					If Not intQuarter3Timeout.HasValue Then
						.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = intQuarter3Timeout
					End If
					If Not intQuarter4Total.HasValue Then
						.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = intQuarter4Total
					End If
					If Not intQuarter4Timeout.HasValue Then
						.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = intQuarter4Timeout
					End If
					' Runs on the caller's connection with no transaction attached to the command.
					.ExecuteNonQuery()
				End With

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts pass through unchanged.
			Throw

		Catch ex As Exception
			' The error is wrapped, and the connection is left for the caller to deal with.
			Throw New System.ApplicationException("clsDblTimeClockLog.Insert: Error inserting record to table ""lTimeClockLog"": " & ex.Message(), ex)

		End Try

	End Sub

	''' <summary>
	'''Inserts a record into lTimeClockLog table.
	''' </summary>
	Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal guidGameDayID As System.Guid, ByVal intQuarter1Total As Integer?, ByVal intQuarter1Timeout As Integer?, ByVal intQuarter2Total As Integer?, ByVal intQuarter2Timeout As Integer?, ByVal intQuarter3Total As Integer?, ByVal intQuarter3Timeout As Integer?, ByVal intQuarter4Total As Integer?, ByVal intQuarter4Timeout As Integer?) As System.Guid
		' The key is returned only if the insert inside the transaction succeeds.
		Dim guidNewTimeClockLogToken As System.Guid

		Try
			Dim strSQL As String = "INSERT INTO [lTimeClockLog] ([GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout]) VALUES (@GameDayClockID, @GameDayID, @Quarter1Total, @Quarter1Timeout, @Quarter2Total, @Quarter2Timeout, @Quarter3Total, @Quarter3Timeout, @Quarter4Total, @Quarter4Timeout)"

			' The key is generated before the insert; if the caller later rolls back, the returned
			' key names a row that was never kept.
			guidNewTimeClockLogToken = System.Guid.NewGuid

			' Passing stTransaction enlists the command in the caller's transaction, so
			' stTransaction must belong to scConnection; committing or rolling back is left to the
			' caller.
			Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				With scCmd
					.CommandTimeout = 5
					' The key generated above becomes the row's GameDayClockID inside the
					' transaction.
					.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidNewTimeClockLogToken
					.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					' Same NULL-or-value mapping for all eight quarter arguments.
					If Not intQuarter1Total.HasValue Then
						.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = intQuarter1Total
					End If
					If Not intQuarter1Timeout.HasValue Then
						.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = intQuarter1Timeout
					End If
					If Not intQuarter2Total.HasValue Then
						.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = intQuarter2Total
					End If
					If Not intQuarter2Timeout.HasValue Then
						.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = intQuarter2Timeout
					End If
					If Not intQuarter3Total.HasValue Then
						.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = intQuarter3Total
					End If
					If Not intQuarter3Timeout.HasValue Then
						.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = intQuarter3Timeout
					End If
					If Not intQuarter4Total.HasValue Then
						.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = intQuarter4Total
					End If
					If Not intQuarter4Timeout.HasValue Then
						.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = intQuarter4Timeout
					End If
					' This method does not roll back the transaction on failure; after catching
					' the ApplicationException, the caller decides what happens to it.
					.ExecuteNonQuery()
				End With

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts are rethrown without wrapping.
			Throw

		Catch ex As Exception
			' The error is wrapped, and the transaction is left for the caller to commit or roll
			' back.
			Throw New System.ApplicationException("clsDblTimeClockLog.Insert: Error inserting record to table ""lTimeClockLog"": " & ex.Message(), ex)

		End Try

		' Returned only after the insert has run inside the caller's transaction; the row is kept
		' only if that transaction is committed.
		Return guidNewTimeClockLogToken

	End Function

	''' <summary>
	'''Inserts a record into lTimeClockLog table.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal guidGameDayClockID As System.Guid, ByVal guidGameDayID As System.Guid, ByVal intQuarter1Total As Integer?, ByVal intQuarter1Timeout As Integer?, ByVal intQuarter2Total As Integer?, ByVal intQuarter2Timeout As Integer?, ByVal intQuarter3Total As Integer?, ByVal intQuarter3Timeout As Integer?, ByVal intQuarter4Total As Integer?, ByVal intQuarter4Timeout As Integer?)
		' Combines the caller-supplied key of the second overload with the transaction handling of
		' the Function above.
		Try
			Dim strSQL As String = "INSERT INTO [lTimeClockLog] ([GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout]) VALUES (@GameDayClockID, @GameDayID, @Quarter1Total, @Quarter1Timeout, @Quarter2Total, @Quarter2Timeout, @Quarter3Total, @Quarter3Timeout, @Quarter4Total, @Quarter4Timeout)"

			' The command is enlisted in stTransaction, so the row becomes permanent only when the
			' caller commits.
			Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				With scCmd
					.CommandTimeout = 5
					' The caller's key is written exactly as supplied.
					.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidGameDayClockID
					.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					' A quarter argument without a value is stored as NULL, as in every overload.
					If Not intQuarter1Total.HasValue Then
						.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = intQuarter1Total
					End If
					If Not intQuarter1Timeout.HasValue Then
						.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = intQuarter1Timeout
					End If
					If Not intQuarter2Total.HasValue Then
						.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = intQuarter2Total
					End If
					If Not intQuarter2Timeout.HasValue Then
						.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = intQuarter2Timeout
					End If
					If Not intQuarter3Total.HasValue Then
						.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = intQuarter3Total
					End If
					If Not intQuarter3Timeout.HasValue Then
						.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = intQuarter3Timeout
					End If
					If Not intQuarter4Total.HasValue Then
						.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = intQuarter4Total
					End If
					If Not intQuarter4Timeout.HasValue Then
						.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = System.DBNull.Value
					Else
						.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = intQuarter4Timeout
					End If
					' Executes inside the transaction; nothing here commits it.
					.ExecuteNonQuery()
				End With

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts pass through unchanged.
			Throw

		Catch ex As Exception
			' The error is wrapped, and the transaction's fate stays with the caller.
			Throw New System.ApplicationException("clsDblTimeClockLog.Insert: Error inserting record to table ""lTimeClockLog"": " & ex.Message(), ex)

		End Try

	End Sub

#End Region

End Class
