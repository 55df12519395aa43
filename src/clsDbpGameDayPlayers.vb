' Writes rows to, and reads a row from, the pGameDayPlayers SQL Server table through shared
' methods that build parameterised statements. Each insert and update form comes in three
' connection modes: one opens and disposes its own connection from g_strConnectionString, one runs
' on a connection the caller supplies, and one also enlists the command in the caller's
' SqlTransaction so several writes can commit or roll back together. Insert functions create the
' GameDayPlayerID key themselves and return it, while insert subs store a key the caller chooses.
' Update overloads either overwrite every column or only the columns named by caller-built
' SqlParameters.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpGameDayPlayers

#Region " Insert... "

	' Insert a single record into the table.
	' Returns the primary key as a Guid.
	Friend Shared Function Insert(guidGameDayID As Guid, _
	 								guidClubID As Guid, _
	 								guidPlayerID As Guid, _
	 								strPlayerFullName As String, _
	 								intPlayerGuernseyNum As Integer) As Guid

		Dim strSQL As String
		Dim scConnection As SqlConnection
		Dim scCommand As SqlCommand
		Dim guidGameDayPlayerID As Guid

		Try

			' The column list and the VALUES placeholders are matched by position, so a column
			' added here needs its @ placeholder in the same slot and a matching Parameters.Add
			' below.
			strSQL = "INSERT INTO [pGameDayPlayers] (" & _
			 "[GameDayPlayerID], " & _
			 "[GameDayID], " & _
			 "[ClubID], " & _
			 "[PlayerID], " & _
			 "[PlayerFullName], " & _
			 "[PlayerGuernseyNum]" & _
			 ") VALUES (@GameDayPlayerID, @GameDayID, @ClubID, @PlayerID, @PlayerFullName, @PlayerGuernseyNum)"

			' The key is generated on the client before the insert, so the caller gets it back
			' without a second round trip to read an identity value.
			guidGameDayPlayerID = Guid.NewGuid()

			' This overload owns its connection: it is created from the shared connection string,
			' opened here, and disposed by the Using block even when the insert throws.
			scConnection = New SqlConnection(g_strConnectionString)
			Using scConnection
				scConnection.Open()

				scCommand = New SqlCommand(strSQL, scConnection)
				Using scCommand
					' Five seconds is the most the server statement may run before SqlClient
					' raises a timeout, which the general handler below turns into an
					' ApplicationException.
					scCommand.CommandTimeout = 5

					' Values travel as typed parameters rather than being joined into the SQL
					' text, so a player name containing quotes is stored as written.
					scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
					scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
					scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
					' No size is given for NVarChar, so SqlClient takes the parameter size from
					' the length of the string supplied.
					scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
					scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum

					' The affected-row count returned here is not checked; a server error such as
					' a duplicate key surfaces as an exception instead.
					scCommand.ExecuteNonQuery()

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' ThreadAbortException is let through unchanged so that it is not wrapped by the
			' general handler that follows.
			Throw
		Catch ex As Exception
			' The original exception is kept as InnerException, so callers can still inspect the
			' SqlException behind the wrapped message.
			Throw New ApplicationException("clsDbpGameDayPlayers.Insert: Error inserting record to table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

		' Only reached when no exception was raised, so the returned key always belongs to a row
		' the insert statement accepted.
		Return guidGameDayPlayerID

	End Function

	' Insert a single record into the table.
	' You must supply a valid primary key (as a Guid).
	Friend Shared Sub Insert(guidGameDayPlayerID As Guid, _
	 							guidGameDayID As Guid, _
	 							guidClubID As Guid, _
	 							guidPlayerID As Guid, _
	 							strPlayerFullName As String, _
	 							intPlayerGuernseyNum As Integer)

		Dim strSQL As String
		Dim scConnection As SqlConnection
		Dim scCommand As SqlCommand

		Try

			strSQL = "INSERT INTO [pGameDayPlayers] (" & _
			 "[GameDayPlayerID], " & _
			 "[GameDayID], " & _
			 "[ClubID], " & _
			 "[PlayerID], " & _
			 "[PlayerFullName], " & _
			 "[PlayerGuernseyNum]" & _
			 ") VALUES (@GameDayPlayerID, @GameDayID, @ClubID, @PlayerID, @PlayerFullName, @PlayerGuernseyNum)"

			' Same flow as the key-generating overload, except the caller's guidGameDayPlayerID is
			' written, so a key already present in the table makes the insert fail and raise an
			' ApplicationException.
			scConnection = New SqlConnection(g_strConnectionString)
			Using scConnection
				scConnection.Open()

				scCommand = New SqlCommand(strSQL, scConnection)
				Using scCommand
					scCommand.CommandTimeout = 5

					scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
					scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
					scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
					scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
					scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum

					scCommand.ExecuteNonQuery()

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Insert: Error inserting record to table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

	End Sub

	' Insert a single record into the table.
	' Returns the primary key as a Guid.
	' Takes an SqlConnection as a parameter.
	Friend Shared Function Insert(scConnection As SqlConnection, _
	 								guidGameDayID As Guid, _
	 								guidClubID As Guid, _
	 								guidPlayerID As Guid, _
	 								strPlayerFullName As String, _
	 								intPlayerGuernseyNum As Integer) As Guid

		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim guidGameDayPlayerID As Guid

		Try

			strSQL = "INSERT INTO [pGameDayPlayers] (" & _
			 "[GameDayPlayerID], " & _
			 "[GameDayID], " & _
			 "[ClubID], " & _
			 "[PlayerID], " & _
			 "[PlayerFullName], " & _
			 "[PlayerGuernseyNum]" & _
			 ") VALUES (@GameDayPlayerID, @GameDayID, @ClubID, @PlayerID, @PlayerFullName, @PlayerGuernseyNum)"

			' The key is created before the command runs; if the insert throws, the key is lost
			' with the exception and nothing is returned.
			guidGameDayPlayerID = Guid.NewGuid()

			' The caller's connection is used as it is: this method neither opens nor closes it,
			' so it must already be open and stays open for further calls.
			scCommand = New SqlCommand(strSQL, scConnection)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
				scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
				scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum

				' Runs outside any transaction, so against a connection that has a local
				' transaction pending, SqlClient refuses to execute a command not enlisted in it;
				' use the transaction overloads there.
				scCommand.ExecuteNonQuery()

			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Insert: Error inserting record to table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

		Return guidGameDayPlayerID

	End Function

	' Insert a single record into the table.
	' You must supply a valid primary key (as a Guid).
	' Takes an SqlConnection as a parameter.
	Friend Shared Sub Insert(scConnection As SqlConnection, _
	 							guidGameDayPlayerID As Guid, _
	 							guidGameDayID As Guid, _
	 							guidClubID As Guid, _
	 							guidPlayerID As Guid, _
	 							strPlayerFullName As String, _
	 							intPlayerGuernseyNum As Integer)

		Dim strSQL As String
		Dim scCommand As SqlCommand

		Try

			strSQL = "INSERT INTO [pGameDayPlayers] (" & _
			 "[GameDayPlayerID], " & _
			 "[GameDayID], " & _
			 "[ClubID], " & _
			 "[PlayerID], " & _
			 "[PlayerFullName], " & _
			 "[PlayerGuernseyNum]" & _
			 ") VALUES (@GameDayPlayerID, @GameDayID, @ClubID, @PlayerID, @PlayerFullName, @PlayerGuernseyNum)"

			' Uses the caller's open connection and caller-chosen key; only the command is
			' disposed here, never the connection.
			scCommand = New SqlCommand(strSQL, scConnection)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
				scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
				scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum

				scCommand.ExecuteNonQuery()

			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Insert: Error inserting record to table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

	End Sub

	' Insert a single record into the table.
	' Returns the primary key as a Guid.
	' Takes an SqlConnection and an SqlTransaction as parameters.
	Friend Shared Function Insert(scConnection As SqlConnection, _
									stTransaction As SqlTransaction, _
	 								guidGameDayID As Guid, _
	 								guidClubID As Guid, _
	 								guidPlayerID As Guid, _
	 								strPlayerFullName As String, _
	 								intPlayerGuernseyNum As Integer) As Guid

		Dim strSQL As String
		Dim scCommand As SqlCommand
		Dim guidGameDayPlayerID As Guid

		Try

			strSQL = "INSERT INTO [pGameDayPlayers] (" & _
			 "[GameDayPlayerID], " & _
			 "[GameDayID], " & _
			 "[ClubID], " & _
			 "[PlayerID], " & _
			 "[PlayerFullName], " & _
			 "[PlayerGuernseyNum]" & _
			 ") VALUES (@GameDayPlayerID, @GameDayID, @ClubID, @PlayerID, @PlayerFullName, @PlayerGuernseyNum)"

			guidGameDayPlayerID = Guid.NewGuid()

			' Passing the transaction enlists the command, so the row becomes permanent only when
			' the caller commits and disappears on rollback; the transaction must belong to the
			' same connection.
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
				scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
				scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum

				scCommand.ExecuteNonQuery()

			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Insert: Error inserting record to table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

		' The key is returned even though the row is still uncommitted, so it should not be relied
		' on elsewhere until the caller's transaction commits.
		Return guidGameDayPlayerID

	End Function

	' Insert a single record into the table.
	' You must supply a valid primary key (as a Guid).
	' Takes an SqlConnection and an SqlTransaction as parameters.
	Friend Shared Sub Insert(scConnection As SqlConnection, _
								stTransaction As SqlTransaction, _
	 							guidGameDayPlayerID As Guid, _
	 							guidGameDayID As Guid, _
	 							guidClubID As Guid, _
	 							guidPlayerID As Guid, _
	 							strPlayerFullName As String, _
	 							intPlayerGuernseyNum As Integer)

		Dim strSQL As String
		Dim scCommand As SqlCommand

		Try

			strSQL = "INSERT INTO [pGameDayPlayers] (" & _
			 "[GameDayPlayerID], " & _
			 "[GameDayID], " & _
			 "[ClubID], " & _
			 "[PlayerID], " & _
			 "[PlayerFullName], " & _
			 "[PlayerGuernseyNum]" & _
			 ") VALUES (@GameDayPlayerID, @GameDayID, @ClubID, @PlayerID, @PlayerFullName, @PlayerGuernseyNum)"

			' Enlists in the caller's transaction and writes the caller-supplied key; commit or
			' rollback stays with the caller.
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
				scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
				scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum

				scCommand.ExecuteNonQuery()

			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Insert: Error inserting record to table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

	End Sub

#End Region

#Region " Update... "

	' Update a database record from the supplied values.
	Friend Shared Sub Update(guidGameDayPlayerID As Guid, _
	 						guidGameDayID As Guid, _
	 						guidClubID As Guid, _
	 						guidPlayerID As Guid, _
	 						strPlayerFullName As String, _
	 						intPlayerGuernseyNum As Integer)

		Dim strSQL As String
		Dim scConnection As SqlConnection
		Dim scCommand As SqlCommand

		Try

			' Every non-key column is overwritten, so callers must pass current values for the
			' fields they do not mean to change.
			strSQL = "UPDATE [pGameDayPlayers] SET " & _
			 "[GameDayID] = @GameDayID, " & _
			 "[ClubID] = @ClubID, " & _
			 "[PlayerID] = @PlayerID, " & _
			 "[PlayerFullName] = @PlayerFullName, " & _
			 "[PlayerGuernseyNum] = @PlayerGuernseyNum " & _
			 "WHERE [GameDayPlayerID] = @GameDayPlayerID"

			' Opens and disposes a private connection, in the same way as the self-contained
			' insert overload.
			scConnection = New SqlConnection(g_strConnectionString)
			Using scConnection
				scConnection.Open()

				scCommand = New SqlCommand(strSQL, scConnection)
				Using scCommand
					scCommand.CommandTimeout = 5

					scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
					scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
					scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
					scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
					scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum

					' When no row has the given GameDayPlayerID the statement changes nothing and
					' the method returns without error, because the row count is ignored.
					scCommand.ExecuteNonQuery()

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Update: Error updating record in table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

	End Sub

	' Updates any fields you specify.
	' Pass a list of SqlParameters that specify the fields to update and their values.
	' The SqlParameter name (.ParameterName) must match the associated column name in the table.
	Friend Shared Sub Update(guidGameDayPlayerID As Guid, ParamArray aspParams As SqlParameter())

		' Collects one "[Column] = @Column" fragment per caller parameter, later joined into the
		' SET clause.
		Dim astrFields As New List(Of String)
		Dim strSQL As String
		Dim scConnection As SqlConnection
		Dim scCommand As SqlCommand

		Try

			' Each name is checked before any SQL is built, so a badly named parameter stops the
			' update before a connection is opened.
			For Each pParam As SqlParameter In aspParams
				' This exception is raised inside the Try, so the catch-all below wraps it in a
				' second ApplicationException with the method prefix.
				If Not pParam.ParameterName.StartsWith("@") _
				 Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)

				' The column name is the parameter name with its leading at-signs trimmed, e.g.
				' "@PlayerFullName" becomes "[PlayerFullName] = @PlayerFullName".
				astrFields.Add("[" & pParam.ParameterName.TrimStart("@"c) & "] = " & pParam.ParameterName)
			Next

			' With parameters for PlayerFullName and PlayerGuernseyNum this yields "UPDATE
			' [pGameDayPlayers] SET [PlayerFullName] = @PlayerFullName, [PlayerGuernseyNum] =
			' @PlayerGuernseyNum WHERE [GameDayPlayerID] = @GameDayPlayerID"; with none the SET
			' list is empty, the server rejects the statement, and an ApplicationException is
			' raised.
			strSQL = "UPDATE [pGameDayPlayers] SET " & _
			 String.Join(", ", astrFields.ToArray()) & " " & _
			 "WHERE [GameDayPlayerID] = @GameDayPlayerID"

			scConnection = New SqlConnection(g_strConnectionString)
			Using scConnection
				scConnection.Open()

				scCommand = New SqlCommand(strSQL, scConnection)
				Using scCommand
					scCommand.CommandTimeout = 5

					' The key parameter is added by the method itself, so callers pass only the
					' columns to change, not GameDayPlayerID.
					scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
					' The caller's own SqlParameter objects are added, so the SqlDbType and value
					' they were built with are what reach the server.
					scCommand.Parameters.AddRange(aspParams)

					' As with the fixed-column update, a key matching no row completes silently.
					scCommand.ExecuteNonQuery()

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Update: Error updating record in table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

	End Sub

	' Update a database record from the supplied values.
	' Takes an SqlConnection as a parameter.
	Friend Shared Sub Update(scConnection As SqlConnection, _
	 						guidGameDayPlayerID As Guid, _
	 						guidGameDayID As Guid, _
	 						guidClubID As Guid, _
	 						guidPlayerID As Guid, _
	 						strPlayerFullName As String, _
	 						intPlayerGuernseyNum As Integer)

		Dim strSQL As String
		Dim scCommand As SqlCommand

		Try

			strSQL = "UPDATE [pGameDayPlayers] SET " & _
			 "[GameDayID] = @GameDayID, " & _
			 "[ClubID] = @ClubID, " & _
			 "[PlayerID] = @PlayerID, " & _
			 "[PlayerFullName] = @PlayerFullName, " & _
			 "[PlayerGuernseyNum] = @PlayerGuernseyNum " & _
			 "WHERE [GameDayPlayerID] = @GameDayPlayerID"

			' Runs on the caller's already open connection, which is left open; all columns are
			' overwritten for the matching key.
			scCommand = New SqlCommand(strSQL, scConnection)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
				scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
				scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum

				scCommand.ExecuteNonQuery()

			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Update: Error updating record in table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

	End Sub

	' Updates any fields you specify.
	' Takes an SqlConnection as a parameter.
	' Pass a list of SqlParameters that specify the fields to update and their values.
	' The SqlParameter name (.ParameterName) must match the associated column name in the table.
	Friend Shared Sub Update(scConnection As SqlConnection, _
	 							guidGameDayPlayerID As Guid, _
	 							ParamArray aspParams() As SqlParameter)

		Dim astrFields As New List(Of String)
		Dim strSQL As String
		Dim scCommand As SqlCommand

		Try

			' Same name check and SET-clause building as the self-connecting partial update,
			' performed before the command is created.
			For Each pParam As SqlParameter In aspParams
				If Not pParam.ParameterName.StartsWith("@") _
				 Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)

				astrFields.Add("[" & pParam.ParameterName.TrimStart("@"c) & "] = " & pParam.ParameterName)
			Next

			' Column names come from the caller's parameter names, so only code-built parameters
			' belong here, never names taken from user input.
			strSQL = "UPDATE [pGameDayPlayers] SET " & _
			 String.Join(", ", astrFields.ToArray()) & " " & _
			 "WHERE [GameDayPlayerID] = @GameDayPlayerID"

			' The caller's connection must already be open; no transaction is attached, so this
			' overload cannot be used while that connection has a local transaction pending.
			scCommand = New SqlCommand(strSQL, scConnection)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Update: Error updating record in table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

	End Sub

	' Update a database record from the supplied values.
	' Takes an SqlConnection and an SqlTransaction as parameters.
	Friend Shared Sub Update(scConnection As SqlConnection, _
	 						stTransaction As SqlTransaction, _
	 						guidGameDayPlayerID As Guid, _
	 						guidGameDayID As Guid, _
	 						guidClubID As Guid, _
	 						guidPlayerID As Guid, _
	 						strPlayerFullName As String, _
	 						intPlayerGuernseyNum As Integer)

		Dim strSQL As String
		Dim scCommand As SqlCommand

		Try

			strSQL = "UPDATE [pGameDayPlayers] SET " & _
			 "[GameDayID] = @GameDayID, " & _
			 "[ClubID] = @ClubID, " & _
			 "[PlayerID] = @PlayerID, " & _
			 "[PlayerFullName] = @PlayerFullName, " & _
			 "[PlayerGuernseyNum] = @PlayerGuernseyNum " & _
			 "WHERE [GameDayPlayerID] = @GameDayPlayerID"

			' Enlisted in the caller's transaction, so the new values become visible to other
			' sessions only when the caller commits.
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
				scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
				scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
				scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum

				scCommand.ExecuteNonQuery()

			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Update: Error updating record in table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

	End Sub

	' Updates any fields you specify.
	' Takes an SqlConnection and an SqlTransaction as parameters.
	' Pass a list of SqlParameters that specify the fields to update and their values.
	' The SqlParameter name (.ParameterName) must match the associated column name in the table.
	Friend Shared Sub Update(scConnection As SqlConnection, _
								stTransaction As SqlTransaction, _
	 							guidGameDayPlayerID As Guid, _
	 							ParamArray aspParams() As SqlParameter)

		Dim astrFields As New List(Of String)
		Dim strSQL As String
		Dim scCommand As SqlCommand

		Try

			' Validates every parameter name first; a missing "@" raises an ApplicationException
			' before any command runs in the transaction.
			For Each pParam As SqlParameter In aspParams
				If Not pParam.ParameterName.StartsWith("@") _
				 Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)

				astrFields.Add("[" & pParam.ParameterName.TrimStart("@"c) & "] = " & pParam.ParameterName)
			Next

			strSQL = "UPDATE [pGameDayPlayers] SET " & _
			 String.Join(", ", astrFields.ToArray()) & " " & _
			 "WHERE [GameDayPlayerID] = @GameDayPlayerID"

			' The command joins the caller's transaction, so this partial update is undone if the
			' caller rolls back.
			scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
			Using scCommand
				scCommand.CommandTimeout = 5

				scCommand.Parameters.Add("@GameDayPlayerID", SqlDbType.UniqueIdentifier).Value = guidGameDayPlayerID
				' Key first, then caller parameters; the key must not be passed again by the
				' caller, since its placeholder is already bound here.
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.Update: Error updating record in table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

	End Sub

#End Region

#Region " GetDataRow... "

	' Retrieve a single record from the database table.
	Friend Shared Function GetDataRow() As clsDrpGameDayPlayers

		' Stays Nothing when the table holds no rows, which is what callers receive in that case.
		Dim drpGameDayPlayers As clsDrpGameDayPlayers = Nothing
		Dim strSQL As String
		Dim scConnection As SqlConnection
		Dim scCommand As SqlCommand
		Dim daAdapter As SqlDataAdapter

		Try

			' There is no WHERE or ORDER BY, so every row is read and the server chooses which row
			' comes first.
			strSQL = "SELECT " & _
			 "[GameDayPlayerID], " & _
			 "[GameDayID], " & _
			 "[ClubID], " & _
			 "[PlayerID], " & _
			 "[PlayerFullName], " & _
			 "[PlayerGuernseyNum]" & _
			 " FROM [pGameDayPlayers]"

			' Opens and disposes a private connection, like the other self-connecting methods.
			scConnection = New SqlConnection(g_strConnectionString)
			Using scConnection
				scConnection.Open()

				scCommand = New SqlCommand(strSQL, scConnection)
				Using scCommand
					scCommand.CommandTimeout = 5

					' The adapter runs the SELECT and loads the results into the typed table
					' below.
					daAdapter = New SqlDataAdapter(scCommand)
					Using daAdapter
						' The table is a clsDtpGameDayPlayers, so Fill produces rows of the row
						' type that this function returns.
						Using clsData As New clsDtpGameDayPlayers
							daAdapter.Fill(clsData)
							' Only the first row is kept; any further rows read by the SELECT are
							' dropped.
							If clsData.Rows.Count() > 0 _
							 Then drpGameDayPlayers = clsData.Rows(0)
						End Using
					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Read failures, including the five-second timeout, are wrapped like write failures,
			' with the GetDataRow name in the message.
			Throw New ApplicationException("clsDbpGameDayPlayers.GetDataRow: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
		End Try

		' Returns either the first row read or Nothing, so callers must check for Nothing before
		' use.
		Return drpGameDayPlayers

	End Function

#End Region

End Class
