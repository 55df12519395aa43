Partial Friend NotInheritable Class clsDbpRotationSetup
#Region " Insert methods "
	''' <summary>
	'''   Insert a record into the database.
	'''   A new ID will be generated automatically.
	'''   A connection will be created automatically.
	'''   This method is not transaction-enabled.
	''' </summary>
	Friend Shared Function Insert(ByVal guidGameDayID As System.Guid, ByVal intRotationSetupQuarter As System.Int32, ByVal guidPlayerID As System.Guid, ByVal intRotationSetupRow As System.Int32, ByVal intRotationSetupColumn As System.Int32, ByVal strRotationNote As System.String, ByVal blnRotationPlayerBench As System.Boolean) As System.Guid

		' Generates the new ID here so it can be returned, and returns it only after the row is
		' written. Any failure throws instead, so the caller never receives an ID for a row that
		' was not saved.
		Dim strSQL As System.String

		Dim guidRotationSetupID As System.Guid
		Dim scConnection As System.Data.SqlClient.SqlConnection
		Dim scCommand As System.Data.SqlClient.SqlCommand

		' Errors from any step, including a rejected row, are rethrown as ApplicationException
		' naming this method, with the original as InnerException. ThreadAbortException is caught
		' first so it passes through unwrapped. The order of the Catch blocks matters because the
		' first matching one wins.
		Try
			strSQL = "INSERT INTO [pRotationSetup] (" & _
			 "[RotationSetupID], " & _
			 "[GameDayID], " & _
			 "[RotationSetupQuarter], " & _
			 "[PlayerID], " & _
			 "[RotationSetupRow], " & _
			 "[RotationSetupColumn], " & _
			 "[RotationNote], " & _
			 "[RotationPlayerBench]" & _
			") VALUES (" & _
			 "@RotationSetupID, " & _
			 "@GameDayID, " & _
			 "@RotationSetupQuarter, " & _
			 "@PlayerID, " & _
			 "@RotationSetupRow, " & _
			 "@RotationSetupColumn, " & _
			 "@RotationNote, " & _
			 "@RotationPlayerBench" & _
			")"

			'Automatically generate the new ID (in VB because we need to return the Guid).
			guidRotationSetupID = System.Guid.NewGuid()

			'Create the connection and command objects.
			scConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)

			' Using disposes the connection even when Open or the insert throws. The explicit
			' Close below only runs on success.
			Using scConnection
				'Open the database connection.
				scConnection.Open()

				'Create the command object based on the connection.
				scCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

				' The 5-second timeout applies to this one execution. A blocked or slow insert
				' fails after that and reaches the caller through the wrapping
				' ApplicationException.
				Using scCommand
					'Add the parameters for the InsertCommand.
					scCommand.CommandTimeout = 5

					scCommand.Parameters.Add("@RotationSetupID", System.Data.SqlDbType.UniqueIdentifier).Value = guidRotationSetupID
					scCommand.Parameters.Add("@GameDayID", System.Data.SqlDbType.UniqueIdentifier).Value = guidGameDayID
					scCommand.Parameters.Add("@RotationSetupQuarter", System.Data.SqlDbType.Int).Value = intRotationSetupQuarter
					scCommand.Parameters.Add("@PlayerID", System.Data.SqlDbType.UniqueIdentifier).Value = guidPlayerID
					scCommand.Parameters.Add("@RotationSetupRow", System.Data.SqlDbType.Int).Value = intRotationSetupRow
					scCommand.Parameters.Add("@RotationSetupColumn", System.Data.SqlDbType.Int).Value = intRotationSetupColumn
					' A Nothing note is sent as DBNull, so the column is NULL. An empty string is
					' stored as an empty string, not NULL. A parameter whose Value is Nothing
					' would not be sent at all.
					If strRotationNote Is Nothing Then
						scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
					Else
						scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = strRotationNote
					End If
					scCommand.Parameters.Add("@RotationPlayerBench", System.Data.SqlDbType.Bit).Value = blnRotationPlayerBench

					'Execute the command....
					scCommand.ExecuteNonQuery()

				End Using

				'Close the database connection.
				scConnection.Close()

			End Using

		Catch x As System.Threading.ThreadAbortException
			'Allow ThreadAbort exceptions to be raised.
			Throw
			'Refer to http://support.microsoft.com/default.aspx?scid=kb;en-us;312629

		Catch x As System.Exception
			'Raise a new exception.
			Throw New System.ApplicationException("clsDbpRotationSetup.Insert: Error inserting record to table ""pRotationSetup"": " & x.Message, x)
			'Refer to http://support.microsoft.com/?id=814757 for best practices and guidelines for error handling.

		End Try

		Return guidRotationSetupID

	End Function

	''' <summary>
	'''   Insert a record into the database.
	'''   A connection will be created automatically.
	'''   This method is not transaction-enabled.
	''' </summary>
	Friend Shared Sub Insert(ByVal guidRotationSetupID As System.Guid, ByVal guidGameDayID As System.Guid, ByVal intRotationSetupQuarter As System.Int32, ByVal guidPlayerID As System.Guid, ByVal intRotationSetupRow As System.Int32, ByVal intRotationSetupColumn As System.Int32, ByVal strRotationNote As System.String, ByVal blnRotationPlayerBench As System.Boolean)

		' Stores the caller's ID as given instead of generating one. If the table rejects a
		' repeated ID, the error comes back wrapped like any other.
		Dim strSQL As System.String

		Dim scConnection As System.Data.SqlClient.SqlConnection
		Dim scCommand As System.Data.SqlClient.SqlCommand

		Try
			strSQL = "INSERT INTO [pRotationSetup] (" & _
			 "[RotationSetupID], " & _
			 "[GameDayID], " & _
			 "[RotationSetupQuarter], " & _
			 "[PlayerID], " & _
			 "[RotationSetupRow], " & _
			 "[RotationSetupColumn], " & _
			 "[RotationNote], " & _
			 "[RotationPlayerBench]" & _
			") VALUES (" & _
			 "@RotationSetupID, " & _
			 "@GameDayID, " & _
			 "@RotationSetupQuarter, " & _
			 "@PlayerID, " & _
			 "@RotationSetupRow, " & _
			 "@RotationSetupColumn, " & _
			 "@RotationNote, " & _
			 "@RotationPlayerBench" & _
			")"

			'Create the connection and command objects.
			scConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)

			Using scConnection
				'Open the database connection.
				scConnection.Open()

				'Create the command object based on the connection.
				scCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

				Using scCommand
					'Add the parameters for the InsertCommand.
					scCommand.CommandTimeout = 5

					scCommand.Parameters.Add("@RotationSetupID", System.Data.SqlDbType.UniqueIdentifier).Value = guidRotationSetupID
					scCommand.Parameters.Add("@GameDayID", System.Data.SqlDbType.UniqueIdentifier).Value = guidGameDayID
					scCommand.Parameters.Add("@RotationSetupQuarter", System.Data.SqlDbType.Int).Value = intRotationSetupQuarter
					scCommand.Parameters.Add("@PlayerID", System.Data.SqlDbType.UniqueIdentifier).Value = guidPlayerID
					scCommand.Parameters.Add("@RotationSetupRow", System.Data.SqlDbType.Int).Value = intRotationSetupRow
					scCommand.Parameters.Add("@RotationSetupColumn", System.Data.SqlDbType.Int).Value = intRotationSetupColumn
					' Nothing becomes DBNull, and an empty string stays an empty string.
					If strRotationNote Is Nothing Then
						scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
					Else
						scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = strRotationNote
					End If
					scCommand.Parameters.Add("@RotationPlayerBench", System.Data.SqlDbType.Bit).Value = blnRotationPlayerBench

					'Execute the command....
					scCommand.ExecuteNonQuery()

				End Using

				'Close the database connection.
				scConnection.Close()

			End Using

		Catch x As System.Threading.ThreadAbortException
			'Allow ThreadAbort exceptions to be raised.
			Throw
			'Refer to http://support.microsoft.com/default.aspx?scid=kb;en-us;312629

		Catch x As System.Exception
			'Raise a new exception.
			Throw New System.ApplicationException("clsDbpRotationSetup.Insert: Error inserting record to table ""pRotationSetup"": " & x.Message, x)
			'Refer to http://support.microsoft.com/?id=814757 for best practices and guidelines for error handling.

		End Try

	End Sub

	''' <summary>
	'''   Insert a record into the database.
	'''   A new ID will be generated automatically.
	'''   This method is not transaction-enabled.
	''' </summary>
	''' <param name="scConnection">An open database connection to use for this command.</param>
	Friend Shared Function Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal guidGameDayID As System.Guid, ByVal intRotationSetupQuarter As System.Int32, ByVal guidPlayerID As System.Guid, ByVal intRotationSetupRow As System.Int32, ByVal intRotationSetupColumn As System.Int32, ByVal strRotationNote As System.String, ByVal blnRotationPlayerBench As System.Boolean) As System.Guid

		' Uses the caller's connection, which must already be open. It is neither opened nor
		' closed here, so the caller owns its lifetime and can run several calls on it.
		Dim strSQL As System.String

		Dim guidRotationSetupID As System.Guid
		Dim scCommand As System.Data.SqlClient.SqlCommand

		' This overload sets no transaction on the command. ADO.NET refuses a command without the
		' pending transaction on a connection that has one, so use the transaction overloads in
		' that case.
		Try
			strSQL = "INSERT INTO [pRotationSetup] (" & _
			 "[RotationSetupID], " & _
			 "[GameDayID], " & _
			 "[RotationSetupQuarter], " & _
			 "[PlayerID], " & _
			 "[RotationSetupRow], " & _
			 "[RotationSetupColumn], " & _
			 "[RotationNote], " & _
			 "[RotationPlayerBench]" & _
			") VALUES (" & _
			 "@RotationSetupID, " & _
			 "@GameDayID, " & _
			 "@RotationSetupQuarter, " & _
			 "@PlayerID, " & _
			 "@RotationSetupRow, " & _
			 "@RotationSetupColumn, " & _
			 "@RotationNote, " & _
			 "@RotationPlayerBench" & _
			")"

			'Automatically generate the new ID (in VB because we need to return the Guid).
			guidRotationSetupID = System.Guid.NewGuid()

			'Create the command object based on the connection.
			scCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

			' Only the command is disposed. The caller's connection stays open after success and
			' after failure.
			Using scCommand
				'Add the parameters for the InsertCommand.
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@RotationSetupID", System.Data.SqlDbType.UniqueIdentifier).Value = guidRotationSetupID
				scCommand.Parameters.Add("@GameDayID", System.Data.SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@RotationSetupQuarter", System.Data.SqlDbType.Int).Value = intRotationSetupQuarter
				scCommand.Parameters.Add("@PlayerID", System.Data.SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@RotationSetupRow", System.Data.SqlDbType.Int).Value = intRotationSetupRow
				scCommand.Parameters.Add("@RotationSetupColumn", System.Data.SqlDbType.Int).Value = intRotationSetupColumn
				' Nothing becomes DBNull, and an empty string stays an empty string.
				If strRotationNote Is Nothing Then
					scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = strRotationNote
				End If
				scCommand.Parameters.Add("@RotationPlayerBench", System.Data.SqlDbType.Bit).Value = blnRotationPlayerBench

				'Execute the command....
				scCommand.ExecuteNonQuery()

			End Using

		Catch x As System.Threading.ThreadAbortException
			'Allow ThreadAbort exceptions to be raised.
			Throw
			'Refer to http://support.microsoft.com/default.aspx?scid=kb;en-us;312629

		Catch x As System.Exception
			'Raise a new exception.
			Throw New System.ApplicationException("clsDbpRotationSetup.Insert: Error inserting record to table ""pRotationSetup"": " & x.Message, x)
			'Refer to http://support.microsoft.com/?id=814757 for best practices and guidelines for error handling.

		End Try

		Return guidRotationSetupID

	End Function

	''' <summary>
	'''   Insert a record into the database.
	'''   This method is not transaction-enabled.
	''' </summary>
	''' <param name="scConnection">An open database connection to use for this command.</param>
	Friend Shared Sub Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal guidRotationSetupID As System.Guid, ByVal guidGameDayID As System.Guid, ByVal intRotationSetupQuarter As System.Int32, ByVal guidPlayerID As System.Guid, ByVal intRotationSetupRow As System.Int32, ByVal intRotationSetupColumn As System.Int32, ByVal strRotationNote As System.String, ByVal blnRotationPlayerBench As System.Boolean)

		' Stores the caller's ID on the caller's open connection. The connection is not opened,
		' closed or disposed here.
		Dim strSQL As System.String

		Dim scCommand As System.Data.SqlClient.SqlCommand

		Try
			strSQL = "INSERT INTO [pRotationSetup] (" & _
			 "[RotationSetupID], " & _
			 "[GameDayID], " & _
			 "[RotationSetupQuarter], " & _
			 "[PlayerID], " & _
			 "[RotationSetupRow], " & _
			 "[RotationSetupColumn], " & _
			 "[RotationNote], " & _
			 "[RotationPlayerBench]" & _
			") VALUES (" & _
			 "@RotationSetupID, " & _
			 "@GameDayID, " & _
			 "@RotationSetupQuarter, " & _
			 "@PlayerID, " & _
			 "@RotationSetupRow, " & _
			 "@RotationSetupColumn, " & _
			 "@RotationNote, " & _
			 "@RotationPlayerBench" & _
			")"

			'Create the command object based on the connection.
			scCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

			Using scCommand
				'Add the parameters for the InsertCommand.
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@RotationSetupID", System.Data.SqlDbType.UniqueIdentifier).Value = guidRotationSetupID
				scCommand.Parameters.Add("@GameDayID", System.Data.SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@RotationSetupQuarter", System.Data.SqlDbType.Int).Value = intRotationSetupQuarter
				scCommand.Parameters.Add("@PlayerID", System.Data.SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@RotationSetupRow", System.Data.SqlDbType.Int).Value = intRotationSetupRow
				scCommand.Parameters.Add("@RotationSetupColumn", System.Data.SqlDbType.Int).Value = intRotationSetupColumn
				' Nothing becomes DBNull, and an empty string stays an empty string.
				If strRotationNote Is Nothing Then
					scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = strRotationNote
				End If
				scCommand.Parameters.Add("@RotationPlayerBench", System.Data.SqlDbType.Bit).Value = blnRotationPlayerBench

				'Execute the command....
				scCommand.ExecuteNonQuery()

			End Using

		Catch x As System.Threading.ThreadAbortException
			'Allow ThreadAbort exceptions to be raised.
			Throw
			'Refer to http://support.microsoft.com/default.aspx?scid=kb;en-us;312629

		Catch x As System.Exception
			'Raise a new exception.
			Throw New System.ApplicationException("clsDbpRotationSetup.Insert: Error inserting record to table ""pRotationSetup"": " & x.Message, x)
			'Refer to http://support.microsoft.com/?id=814757 for best practices and guidelines for error handling.

		End Try

	End Sub

	''' <summary>
	'''   Insert a record into the database.
	'''   A new ID will be generated automatically.
	'''   This method is transaction-enabled.
	''' </summary>
	''' <param name="scConnection">An open database connection to use for this command.</param>
	''' <param name="stTransaction">A valid transaction object.</param>
	Friend Shared Function Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal guidGameDayID As System.Guid, ByVal intRotationSetupQuarter As System.Int32, ByVal guidPlayerID As System.Guid, ByVal intRotationSetupRow As System.Int32, ByVal intRotationSetupColumn As System.Int32, ByVal strRotationNote As System.String, ByVal blnRotationPlayerBench As System.Boolean) As System.Guid

		' The command is enlisted in the caller's transaction, so the row is kept only if the
		' caller commits. A rollback discards it even though the ID has already been returned. The
		' transaction must belong to scConnection, or the command is refused.
		Dim strSQL As System.String

		Dim guidRotationSetupID As System.Guid
		Dim scCommand As System.Data.SqlClient.SqlCommand

		Try
			strSQL = "INSERT INTO [pRotationSetup] (" & _
			 "[RotationSetupID], " & _
			 "[GameDayID], " & _
			 "[RotationSetupQuarter], " & _
			 "[PlayerID], " & _
			 "[RotationSetupRow], " & _
			 "[RotationSetupColumn], " & _
			 "[RotationNote], " & _
			 "[RotationPlayerBench]" & _
			") VALUES (" & _
			 "@RotationSetupID, " & _
			 "@GameDayID, " & _
			 "@RotationSetupQuarter, " & _
			 "@PlayerID, " & _
			 "@RotationSetupRow, " & _
			 "@RotationSetupColumn, " & _
			 "@RotationNote, " & _
			 "@RotationPlayerBench" & _
			")"

			'Automatically generate the new ID (in VB because we need to return the Guid).
			guidRotationSetupID = System.Guid.NewGuid()

			'Create the command object based on the connection.
			scCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

			' This method never commits or rolls back. After an exception the caller decides what
			' happens to the transaction.
			Using scCommand
				'Add the parameters for the InsertCommand.
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@RotationSetupID", System.Data.SqlDbType.UniqueIdentifier).Value = guidRotationSetupID
				scCommand.Parameters.Add("@GameDayID", System.Data.SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@RotationSetupQuarter", System.Data.SqlDbType.Int).Value = intRotationSetupQuarter
				scCommand.Parameters.Add("@PlayerID", System.Data.SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@RotationSetupRow", System.Data.SqlDbType.Int).Value = intRotationSetupRow
				scCommand.Parameters.Add("@RotationSetupColumn", System.Data.SqlDbType.Int).Value = intRotationSetupColumn
				' Nothing becomes DBNull, and an empty string stays an empty string.
				If strRotationNote Is Nothing Then
					scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = strRotationNote
				End If
				scCommand.Parameters.Add("@RotationPlayerBench", System.Data.SqlDbType.Bit).Value = blnRotationPlayerBench

				'Execute the command....
				scCommand.ExecuteNonQuery()

			End Using

		Catch x As System.Threading.ThreadAbortException
			'Allow ThreadAbort exceptions to be raised.
			Throw
			'Refer to http://support.microsoft.com/default.aspx?scid=kb;en-us;312629

		Catch x As System.Exception
			'Raise a new exception.
			Throw New System.ApplicationException("clsDbpRotationSetup.Insert: Error inserting record to table ""pRotationSetup"": " & x.Message, x)
			'Refer to http://support.microsoft.com/?id=814757 for best practices and guidelines for error handling.

		End Try

		Return guidRotationSetupID

	End Function

	''' <summary>
	'''   Insert a record into the database.
	'''   This method is transaction-enabled.
	''' </summary>
	''' <param name="scConnection">An open database connection to use for this command.</param>
	''' <param name="stTransaction">A valid transaction object.</param>
	Friend Shared Sub Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal guidRotationSetupID As System.Guid, ByVal guidGameDayID As System.Guid, ByVal intRotationSetupQuarter As System.Int32, ByVal guidPlayerID As System.Guid, ByVal intRotationSetupRow As System.Int32, ByVal intRotationSetupColumn As System.Int32, ByVal strRotationNote As System.String, ByVal blnRotationPlayerBench As System.Boolean)

		' Same as the generating overload above, but it stores the caller's ID inside the caller's
		' transaction. Commit and rollback stay with the caller.
		Dim strSQL As System.String

		Dim scCommand As System.Data.SqlClient.SqlCommand

		Try
			strSQL = "INSERT INTO [pRotationSetup] (" & _
			 "[RotationSetupID], " & _
			 "[GameDayID], " & _
			 "[RotationSetupQuarter], " & _
			 "[PlayerID], " & _
			 "[RotationSetupRow], " & _
			 "[RotationSetupColumn], " & _
			 "[RotationNote], " & _
			 "[RotationPlayerBench]" & _
			") VALUES (" & _
			 "@RotationSetupID, " & _
			 "@GameDayID, " & _
			 "@RotationSetupQuarter, " & _
			 "@PlayerID, " & _
			 "@RotationSetupRow, " & _
			 "@RotationSetupColumn, " & _
			 "@RotationNote, " & _
			 "@RotationPlayerBench" & _
			")"

			'Create the command object based on the connection.
			scCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

			Using scCommand
				'Add the parameters for the InsertCommand.
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@RotationSetupID", System.Data.SqlDbType.UniqueIdentifier).Value = guidRotationSetupID
				scCommand.Parameters.Add("@GameDayID", System.Data.SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@RotationSetupQuarter", System.Data.SqlDbType.Int).Value = intRotationSetupQuarter
				scCommand.Parameters.Add("@PlayerID", System.Data.SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@RotationSetupRow", System.Data.SqlDbType.Int).Value = intRotationSetupRow
				scCommand.Parameters.Add("@RotationSetupColumn", System.Data.SqlDbType.Int).Value = intRotationSetupColumn
				' Nothing becomes DBNull, and an empty string stays an empty string.
				If strRotationNote Is Nothing Then
					scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = strRotationNote
				End If
				scCommand.Parameters.Add("@RotationPlayerBench", System.Data.SqlDbType.Bit).Value = blnRotationPlayerBench

				'Execute the command....
				scCommand.ExecuteNonQuery()

			End Using

		Catch x As System.Threading.ThreadAbortException
			'Allow ThreadAbort exceptions to be raised.
			Throw
			'Refer to http://support.microsoft.com/default.aspx?scid=kb;en-us;312629

		Catch x As System.Exception
			'Raise a new exception.
			Throw New System.ApplicationException("clsDbpRotationSetup.Insert: Error inserting record to table ""pRotationSetup"": " & x.Message, x)
			'Refer to http://support.microsoft.com/?id=814757 for best practices and guidelines for error handling.

		End Try

	End Sub
#End Region

#Region " Update methods "
	''' <summary>
	'''   Update a record in the database.
	'''   Specify a value for each column of the record.
	'''   A connection will be created automatically.
	'''   This method is not transaction-enabled.
	''' </summary>
	Friend Shared Sub Update(ByVal guidRotationSetupID As System.Guid, ByVal guidGameDayID As System.Guid, ByVal intRotationSetupQuarter As System.Int32, ByVal guidPlayerID As System.Guid, ByVal intRotationSetupRow As System.Int32, ByVal intRotationSetupColumn As System.Int32, ByVal strRotationNote As System.String, ByVal blnRotationPlayerBench As System.Boolean)

		' Overwrites every column except RotationSetupID, so a value not passed on is lost. A
		' Nothing note clears the stored note to NULL. When no row has the ID, nothing changes and
		' no error is raised, because the affected-row count is not checked.
		Dim strSQL As System.String

		Dim scConnection As System.Data.SqlClient.SqlConnection
		Dim scCommand As System.Data.SqlClient.SqlCommand

		Try
			strSQL = "UPDATE [pRotationSetup] SET " & _
			 "[GameDayID] = @GameDayID, " & _
			 "[RotationSetupQuarter] = @RotationSetupQuarter, " & _
			 "[PlayerID] = @PlayerID, " & _
			 "[RotationSetupRow] = @RotationSetupRow, " & _
			 "[RotationSetupColumn] = @RotationSetupColumn, " & _
			 "[RotationNote] = @RotationNote, " & _
			 "[RotationPlayerBench] = @RotationPlayerBench " & _
			"WHERE [RotationSetupID] = @RotationSetupID"

			'Create the connection and command objects.
			scConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)

			Using scConnection
				'Open the database connection.
				scConnection.Open()

				'Create the command object based on the connection.
				scCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

				Using scCommand
					'Add the parameters for the UpdateCommand.
					scCommand.CommandTimeout = 5

					scCommand.Parameters.Add("@RotationSetupID", System.Data.SqlDbType.UniqueIdentifier).Value = guidRotationSetupID
					scCommand.Parameters.Add("@GameDayID", System.Data.SqlDbType.UniqueIdentifier).Value = guidGameDayID
					scCommand.Parameters.Add("@RotationSetupQuarter", System.Data.SqlDbType.Int).Value = intRotationSetupQuarter
					scCommand.Parameters.Add("@PlayerID", System.Data.SqlDbType.UniqueIdentifier).Value = guidPlayerID
					scCommand.Parameters.Add("@RotationSetupRow", System.Data.SqlDbType.Int).Value = intRotationSetupRow
					scCommand.Parameters.Add("@RotationSetupColumn", System.Data.SqlDbType.Int).Value = intRotationSetupColumn
					' A Nothing note becomes DBNull here, which clears the stored note.
					If strRotationNote Is Nothing Then
						scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
					Else
						scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = strRotationNote
					End If
					scCommand.Parameters.Add("@RotationPlayerBench", System.Data.SqlDbType.Bit).Value = blnRotationPlayerBench

					'Execute the command....
					scCommand.ExecuteNonQuery()

				End Using

				'Close the database connection.
				scConnection.Close()

			End Using

		Catch x As System.Threading.ThreadAbortException
			'Allow ThreadAbort exceptions to be raised.
			Throw
			'Refer to http://support.microsoft.com/default.aspx?scid=kb;en-us;312629

		Catch x As System.Exception
			'Raise a new exception.
			Throw New System.ApplicationException("clsDbpRotationSetup.Update: Error updating record in table ""pRotationSetup"": " & x.Message, x)
			'Refer to http://support.microsoft.com/?id=814757 for best practices and guidelines for error handling.

		End Try

	End Sub

	''' <summary>
	'''   Update a record in the database.
	'''   Specify one or more columns to update.
	'''   A connection will be created automatically.
	'''   This method is not transaction-enabled.
	''' </summary>
	Friend Shared Sub Update(ByVal guidRotationSetupID As System.Guid, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)

		' Sets only the columns named by the parameters, and every other column keeps its value.
		' As with the full update, a missing ID changes nothing and raises no error.
		Dim strSQL As System.String
		Dim lstParams As System.Collections.Generic.List(Of System.String)
		Dim spParam As System.Data.SqlClient.SqlParameter

		Dim scConnection As System.Data.SqlClient.SqlConnection
		Dim scCommand As System.Data.SqlClient.SqlCommand

		lstParams = New System.Collections.Generic.List(Of System.String)

		Try
			' Each name "@X" becomes the clause "[X] = @X", so a parameter name must match a
			' column name exactly. For example, "@RotationNote" yields "[RotationNote] =
			' @RotationNote". The name check throws inside the Try, so its message reaches the
			' caller wrapped in this method's ApplicationException.
			For Each spParam In aspParams

				'Validate that the parameter name was set.
				If Not spParam.ParameterName.StartsWith("@") _
				 Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				'Build a list of the parameters.
				lstParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

			Next

			' Joining two clauses gives "[RotationSetupRow] = @RotationSetupRow,
			' [RotationSetupColumn] = @RotationSetupColumn". With no parameters the SET list is
			' empty and the statement is invalid, so an empty call raises an error rather than
			' doing nothing.
			strSQL = "UPDATE [pRotationSetup] SET " & String.Join(", ", lstParams.ToArray) & " WHERE [RotationSetupID] = @RotationSetupID"

			'Create the connection and command objects.
			scConnection = New System.Data.SqlClient.SqlConnection(g_strConnectionString)

			Using scConnection
				'Open the database connection.
				scConnection.Open()

				'Create the command object based on the connection.
				scCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

				Using scCommand
					'Add the parameters for the UpdateCommand.
					scCommand.CommandTimeout = 5

					' @RotationSetupID is added here, so it must not also be passed in aspParams,
					' or the command would hold two parameters with that name. AddRange puts the
					' caller's parameter objects into this command's collection. A SqlParameter
					' can belong to one collection only, so each call needs new parameter objects.
					' To clear the note, pass DBNull.Value, because a parameter whose Value is
					' Nothing is not sent.
					scCommand.Parameters.Add("@RotationSetupID", System.Data.SqlDbType.UniqueIdentifier).Value = guidRotationSetupID

					'Add the optional parameters.
					scCommand.Parameters.AddRange(aspParams)

					'Execute the command....
					scCommand.ExecuteNonQuery()

				End Using

				'Close the database connection.
				scConnection.Close()

			End Using

		Catch x As System.Threading.ThreadAbortException
			'Allow ThreadAbort exceptions to be raised.
			Throw
			'Refer to http://support.microsoft.com/default.aspx?scid=kb;en-us;312629

		Catch x As System.Exception
			'Raise a new exception.
			Throw New System.ApplicationException("clsDbpRotationSetup.Update: Error updating record in table ""pRotationSetup"": " & x.Message, x)
			'Refer to http://support.microsoft.com/?id=814757 for best practices and guidelines for error handling.

		End Try

	End Sub

	''' <summary>
	'''   Update a record in the database.
	'''   Specify a value for each column of the record.
	'''   This method is not transaction-enabled.
	''' </summary>
	''' <param name="scConnection">An open database connection to use for this command.</param>
	Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal guidRotationSetupID As System.Guid, ByVal guidGameDayID As System.Guid, ByVal intRotationSetupQuarter As System.Int32, ByVal guidPlayerID As System.Guid, ByVal intRotationSetupRow As System.Int32, ByVal intRotationSetupColumn As System.Int32, ByVal strRotationNote As System.String, ByVal blnRotationPlayerBench As System.Boolean)

		' Overwrites every column except RotationSetupID on the caller's open connection, which
		' stays open afterwards. A Nothing note clears the stored note. A missing ID changes
		' nothing and raises no error.
		Dim strSQL As System.String

		Dim scCommand As System.Data.SqlClient.SqlCommand

		Try
			strSQL = "UPDATE [pRotationSetup] SET " & _
			 "[GameDayID] = @GameDayID, " & _
			 "[RotationSetupQuarter] = @RotationSetupQuarter, " & _
			 "[PlayerID] = @PlayerID, " & _
			 "[RotationSetupRow] = @RotationSetupRow, " & _
			 "[RotationSetupColumn] = @RotationSetupColumn, " & _
			 "[RotationNote] = @RotationNote, " & _
			 "[RotationPlayerBench] = @RotationPlayerBench " & _
			"WHERE [RotationSetupID] = @RotationSetupID"

			'Create the command object based on the connection.
			scCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

			' Only the command is disposed. The caller's connection is left open in every case.
			Using scCommand
				'Add the parameters for the UpdateCommand.
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@RotationSetupID", System.Data.SqlDbType.UniqueIdentifier).Value = guidRotationSetupID
				scCommand.Parameters.Add("@GameDayID", System.Data.SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@RotationSetupQuarter", System.Data.SqlDbType.Int).Value = intRotationSetupQuarter
				scCommand.Parameters.Add("@PlayerID", System.Data.SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@RotationSetupRow", System.Data.SqlDbType.Int).Value = intRotationSetupRow
				scCommand.Parameters.Add("@RotationSetupColumn", System.Data.SqlDbType.Int).Value = intRotationSetupColumn
				If strRotationNote Is Nothing Then
					scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@RotationNote", System.Data.SqlDbType.NVarChar).Value = strRotationNote
				End If
				scCommand.Parameters.Add("@RotationPlayerBench", System.Data.SqlDbType.Bit).Value = blnRotationPlayerBench

				'Execute the command....
				scCommand.ExecuteNonQuery()

			End Using

		Catch x As System.Threading.ThreadAbortException
			'Allow ThreadAbort exceptions to be raised.
			Throw
			'Refer to http://support.microsoft.com/default.aspx?scid=kb;en-us;312629

		Catch x As System.Exception
			'Raise a new exception.
			Throw New System.ApplicationException("clsDbpRotationSetup.Update: Error updating record in table ""pRotationSetup"": " & x.Message, x)
			'Refer to http://support.microsoft.com/?id=814757 for best practices and guidelines for error handling.

		End Try

	End Sub

	''' <summary>
	'''   Update a record in the database.
	'''   Specify one or more columns to update.
	'''   This method is not transaction-enabled.
	''' </summary>
	''' <param name="scConnection">An open database connection to use for this command.</param>
	Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal guidRotationSetupID As System.Guid, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)

		' Sets only the named columns on the caller's open connection. No transaction is attached,
		' so this cannot run on a connection with a pending transaction.
		Dim strSQL As System.String
		Dim lstParams As System.Collections.Generic.List(Of System.String)
		Dim spParam As System.Data.SqlClient.SqlParameter

		Dim scCommand As System.Data.SqlClient.SqlCommand

		lstParams = New System.Collections.Generic.List(Of System.String)

		Try
			' Each "@X" becomes "[X] = @X". For example, "@RotationPlayerBench" yields
			' "[RotationPlayerBench] = @RotationPlayerBench". A name without the leading "@"
			' aborts before any SQL is sent.
			For Each spParam In aspParams

				'Validate that the parameter name was set.
				If Not spParam.ParameterName.StartsWith("@") _
				 Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				'Build a list of the parameters.
				lstParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

			Next

			' An empty aspParams leaves the SET list empty, and the server rejects the statement.
			strSQL = "UPDATE [pRotationSetup] SET " & String.Join(", ", lstParams.ToArray) & " WHERE [RotationSetupID] = @RotationSetupID"

			'Create the command object based on the connection.
			scCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

			Using scCommand
				'Add the parameters for the UpdateCommand.
				scCommand.CommandTimeout = 5

				' The ID parameter is added here and must not be passed again in aspParams. The
				' caller's SqlParameter objects join this command's collection and cannot be added
				' to another command afterwards.
				scCommand.Parameters.Add("@RotationSetupID", System.Data.SqlDbType.UniqueIdentifier).Value = guidRotationSetupID

				'Add the optional parameters.
				scCommand.Parameters.AddRange(aspParams)

				'Execute the command....
				scCommand.ExecuteNonQuery()

			End Using

		Catch x As System.Threading.ThreadAbortException
			'Allow ThreadAbort exceptions to be raised.
			Throw
			'Refer to http://support.microsoft.com/default.aspx?scid=kb;en-us;312629

		Catch x As System.Exception
			'Raise a new exception.
			Throw New System.ApplicationException("clsDbpRotationSetup.Update: Error updating record in table ""pRotationSetup"": " & x.Message, x)
			'Refer to http://support.microsoft.com/?id=814757 for best practices and guidelines for error handling.

		End Try

	End Sub

#End Region

End Class
