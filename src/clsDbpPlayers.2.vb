' Provides the insert, update and single-row read operations for the pPlayers table through
' ADO.NET against SQL Server. Insert and most Update overloads either run on a connection and
' transaction supplied by the caller, or open their own connection from g_strConnectionString and
' close it when done. The full-record Update overloads overwrite all sixteen non-key columns by
' PlayerID, while the ParamArray overloads build a SET list from whichever parameters the caller
' passes. Every method uses a five-second command timeout, passes ThreadAbortException through
' unchanged and wraps any other failure in an ApplicationException that names the method.
' GetDataRow reads the whole table and returns only its first row.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpPlayers

#Region "clsDbpPlayers Public Methods"

	''' <summary>
	''' Inserts a record into the "pPlayers" table.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction, _
	ByVal guidPlayerID As Guid, _
	ByVal strPlayerFullName As String, _
	ByVal strPlayerAbbrName As String, _
	ByVal guidClubID As Guid, _
	ByVal intPlayerGuernseyNum As Integer, _
	ByVal blnPlayerActive As Boolean, _
	ByVal strPlayerNote As String, _
	ByVal intPlayerColour As Nullable(Of Integer), _
	ByVal blnPlayerIsInjured As Boolean, _
	ByVal intPlayerGroundThresholdYellow As Integer, _
	ByVal intPlayerGroundThresholdRed As Integer, _
	ByVal intPlayerBenchThresholdYellow As Integer, _
	ByVal intPlayerBenchThresholdGreen As Integer, _
	ByVal strPlayerPosition As String, _
	ByVal abytPlayerProfile() As Byte, _
	ByVal strPlayerTag As String, _
	ByVal blnPlayerDeleted As Boolean)

		' The column list and the VALUES list are in the same order, and each parameter is named
		' after its column, so adding a column means editing both lists and adding one matching
		' parameter below.
		Const strSQL As String = "INSERT INTO [pPlayers] " & _
		 "([PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], " & _
		 "[PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
		 "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted]) " & _
		 "VALUES (@PlayerID, @PlayerFullName, @PlayerAbbrName, @ClubID, @PlayerGuernseyNum, @PlayerActive, " & _
		 "@PlayerNote, @PlayerColour, @PlayerIsInjured, @PlayerGroundThresholdYellow, " & _
		 "@PlayerGroundThresholdRed, @PlayerBenchThresholdYellow, @PlayerBenchThresholdGreen, @PlayerPosition, @PlayerProfile, @PlayerTag, @PlayerDeleted)"

		' Any failure inside, including a timeout or a constraint error from the server, is
		' rethrown from the Catch blocks below rather than being handled here.
		Try

			' The command runs on the caller's connection and inside the caller's transaction, so
			' the caller must already have opened the connection and is responsible for committing
			' or rolling back; this method neither opens nor closes anything.
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

				' CommandTimeout is in seconds, so a statement still running after 5 seconds
				' raises an error that ends up wrapped in the ApplicationException below.
				scCommand.CommandTimeout = 5
				' The key value comes from the caller; nothing here generates a new Guid or checks
				' that the value is not already in use.
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				' Full name, abbreviation, note and position are passed as given with no Nothing
				' check, so callers should supply a string, possibly empty, because only colour,
				' profile and tag are converted to DBNull here.
				scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
				scCommand.Parameters.Add("@PlayerAbbrName", SqlDbType.NVarChar).Value = strPlayerAbbrName
				scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
				scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum
				scCommand.Parameters.Add("@PlayerActive", SqlDbType.Bit).Value = blnPlayerActive
				scCommand.Parameters.Add("@PlayerNote", SqlDbType.NVarChar).Value = strPlayerNote
				' A Nullable with no value is sent as DBNull so the column becomes SQL NULL; for
				' example, Nothing stores NULL, while 255 stores the integer 255.
				If Not intPlayerColour.HasValue Then
					scCommand.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = intPlayerColour
				End If
				scCommand.Parameters.Add("@PlayerIsInjured", SqlDbType.Bit).Value = blnPlayerIsInjured
				scCommand.Parameters.Add("@PlayerGroundThresholdYellow", SqlDbType.Int).Value = intPlayerGroundThresholdYellow
				scCommand.Parameters.Add("@PlayerGroundThresholdRed", SqlDbType.Int).Value = intPlayerGroundThresholdRed
				scCommand.Parameters.Add("@PlayerBenchThresholdYellow", SqlDbType.Int).Value = intPlayerBenchThresholdYellow
				scCommand.Parameters.Add("@PlayerBenchThresholdGreen", SqlDbType.Int).Value = intPlayerBenchThresholdGreen
				scCommand.Parameters.Add("@PlayerPosition", SqlDbType.NVarChar).Value = strPlayerPosition
				' Only a Nothing array becomes NULL; a zero-length array is not Nothing and is
				' stored as empty binary data.
				If abytPlayerProfile Is Nothing Then
					scCommand.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = abytPlayerProfile
				End If
				' The tag is sent as non-Unicode VarChar, unlike the other text columns, which are
				' NVarChar; Nothing becomes NULL and an empty string is stored as empty.
				If strPlayerTag Is Nothing Then
					scCommand.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = strPlayerTag
				End If
				scCommand.Parameters.Add("@PlayerDeleted", SqlDbType.Bit).Value = blnPlayerDeleted

				' The affected-row count is discarded, so the caller receives no indication beyond
				' the absence of an exception.
				scCommand.ExecuteNonQuery()

			End Using

		Catch Ex As Threading.ThreadAbortException
			' ThreadAbortException is rethrown as is so that an aborting thread is not disguised
			' as a database error by the wrapper below.
			Throw
		Catch Ex As Exception

			' The original exception is kept as InnerException, and its message is appended so the
			' text alone shows both the method and the cause.
			Throw New ApplicationException("clsDbpPlayers.Insert: Error inserting record to table ""pPlayers"": " & Ex.Message, Ex)

		End Try

	End Sub


	''' <summary>
	''' Updates a record in the "pPlayers" table.
	''' </summary>
	Friend Overloads Shared Sub Update(ByVal guidPlayerID As Guid, _
	ByVal strPlayerFullName As String, _
	ByVal strPlayerAbbrName As String, _
	ByVal guidClubID As Guid, _
	ByVal intPlayerGuernseyNum As Integer, _
	ByVal blnPlayerActive As Boolean, _
	ByVal strPlayerNote As String, _
	ByVal intPlayerColour As Nullable(Of Integer), _
	ByVal blnPlayerIsInjured As Boolean, _
	ByVal intPlayerGroundThresholdYellow As Integer, _
	ByVal intPlayerGroundThresholdRed As Integer, _
	ByVal intPlayerBenchThresholdYellow As Integer, _
	ByVal intPlayerBenchThresholdGreen As Integer, _
	ByVal strPlayerPosition As String, _
	ByVal abytPlayerProfile() As Byte, _
	ByVal strPlayerTag As String, _
	ByVal blnPlayerDeleted As Boolean)

		' Every non-key column is overwritten, so a caller that wants to change one field must
		' still pass the current values of all the others; PlayerID appears only in the WHERE
		' clause and is never changed.
		Const strSQL As String = "UPDATE [pPlayers] SET " & _
		 "[PlayerFullName] = @PlayerFullName, [PlayerAbbrName] = @PlayerAbbrName, [ClubID] = @ClubID, [PlayerGuernseyNum] = @PlayerGuernseyNum, " & _
		 "[PlayerActive] = @PlayerActive, [PlayerNote] = @PlayerNote, [PlayerColour] = @PlayerColour, " & _
		 "[PlayerIsInjured] = @PlayerIsInjured, [PlayerGroundThresholdYellow] = @PlayerGroundThresholdYellow, " & _
		 "[PlayerGroundThresholdRed] = @PlayerGroundThresholdRed, [PlayerBenchThresholdYellow] = @PlayerBenchThresholdYellow, " & _
		 "[PlayerBenchThresholdGreen] = @PlayerBenchThresholdGreen, [PlayerPosition] = @PlayerPosition, [PlayerProfile] = @PlayerProfile, [PlayerTag] = @PlayerTag, " & _
		 "[PlayerDeleted] = @PlayerDeleted WHERE [PlayerID] = @PlayerID"

		Try

			' This overload opens its own connection, so it runs outside any transaction the
			' caller may hold and commits on its own as soon as it completes.
			Using scConnection As New SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)

					' The same five-second limit applies as in Insert.
					scCommand.CommandTimeout = 5
					scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
					scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
					scCommand.Parameters.Add("@PlayerAbbrName", SqlDbType.NVarChar).Value = strPlayerAbbrName
					scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
					scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum
					scCommand.Parameters.Add("@PlayerActive", SqlDbType.Bit).Value = blnPlayerActive
					scCommand.Parameters.Add("@PlayerNote", SqlDbType.NVarChar).Value = strPlayerNote
					' The null handling for colour, profile and tag matches Insert, so a row
					' written and then rewritten with the same arguments keeps the same NULLs.
					If Not intPlayerColour.HasValue Then
						scCommand.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = intPlayerColour
					End If
					scCommand.Parameters.Add("@PlayerIsInjured", SqlDbType.Bit).Value = blnPlayerIsInjured
					scCommand.Parameters.Add("@PlayerGroundThresholdYellow", SqlDbType.Int).Value = intPlayerGroundThresholdYellow
					scCommand.Parameters.Add("@PlayerGroundThresholdRed", SqlDbType.Int).Value = intPlayerGroundThresholdRed
					scCommand.Parameters.Add("@PlayerBenchThresholdYellow", SqlDbType.Int).Value = intPlayerBenchThresholdYellow
					scCommand.Parameters.Add("@PlayerBenchThresholdGreen", SqlDbType.Int).Value = intPlayerBenchThresholdGreen
					scCommand.Parameters.Add("@PlayerPosition", SqlDbType.NVarChar).Value = strPlayerPosition
					If abytPlayerProfile Is Nothing Then
						scCommand.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = abytPlayerProfile
					End If
					If strPlayerTag Is Nothing Then
						scCommand.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = strPlayerTag
					End If
					scCommand.Parameters.Add("@PlayerDeleted", SqlDbType.Bit).Value = blnPlayerDeleted

					' If no row has this PlayerID, the statement matches zero rows and completes
					' without error, because the count is not checked.
					scCommand.ExecuteNonQuery()

				End Using

				' Close runs only on success; if ExecuteNonQuery throws, the enclosing Using still
				' disposes the connection.
				scConnection.Close()

			End Using

		Catch Ex As Threading.ThreadAbortException
			Throw
		Catch Ex As Exception

			' Every Update overload uses the same message prefix, so the text alone does not show
			' which overload failed.
			Throw New ApplicationException("clsDbpPlayers.Update: Error updating record in table ""pPlayers"": " & Ex.Message, Ex)

		End Try

	End Sub


	''' <summary>
	''' Updates a record in the "pPlayers" table.
	''' </summary>
	Friend Overloads Shared Sub Update(ByVal guidPlayerID As Guid, ByVal ParamArray aspParams() As SqlParameter)

		' Collects one "[Column] = @Column" fragment per caller parameter for the SET clause.
		Dim list As New List(Of String)

		Try

			Dim strSQL As String

			' The order of the parameters in aspParams sets the order of the assignments in the
			' SET clause; the column names are taken from the parameter names, not checked against
			' the table.
			For Each spParam As SqlParameter In aspParams

				' This check is inside the Try, so the exception is caught below and rewrapped,
				' producing "clsDbpPlayers.Update: Error updating record in table "pPlayers":
				' Parameter name missing leading '@'. Parameter: ..." with the original as
				' InnerException.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' For example, a parameter named "@PlayerNote" yields "[PlayerNote] =
					' @PlayerNote"; TrimStart removes every leading '@', while the right-hand side
					' keeps the full parameter name.
					list.Add("[" & spParam.ParameterName.TrimStart(CChar("@")) & "] = " & spParam.ParameterName)
				End If

			Next

			' With an empty aspParams the SET list is empty, so the server rejects the statement
			' and the error surfaces as the wrapped ApplicationException.
			strSQL = "UPDATE [pPlayers] SET " & String.Join(", ", list.ToArray()) & _
			  " WHERE [PlayerID] = @PlayerID"

			Using scConnection As New SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)

					scCommand.CommandTimeout = 5
					' The key parameter is added by this method, and the caller's SqlParameter
					' objects are then attached as they are, so their declared type and value are
					' what reach the server; ADO.NET allows a parameter object to belong to only
					' one command's collection at a time.
					scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
					scCommand.Parameters.AddRange(aspParams)

					scCommand.ExecuteNonQuery()

				End Using

				' Close runs only on success; if an earlier step throws, the Using block disposes
				' the connection instead.
				scConnection.Close()

			End Using


		Catch Ex As Threading.ThreadAbortException
			Throw
		Catch Ex As Exception

			' Errors from building the SQL and from running it are both reported under the same
			' prefix.
			Throw New ApplicationException("clsDbpPlayers.Update: Error updating record in table ""pPlayers"": " & Ex.Message, Ex)

		End Try

	End Sub


	''' <summary>
	''' Updates a record in the "pPlayers" table.
	''' </summary>
	Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, _
	ByVal guidPlayerID As Guid, _
	ByVal strPlayerFullName As String, _
	ByVal strPlayerAbbrName As String, _
	ByVal guidClubID As Guid, _
	ByVal intPlayerGuernseyNum As Integer, _
	ByVal blnPlayerActive As Boolean, _
	ByVal strPlayerNote As String, _
	ByVal intPlayerColour As Nullable(Of Integer), _
	ByVal blnPlayerIsInjured As Boolean, _
	ByVal intPlayerGroundThresholdYellow As Integer, _
	ByVal intPlayerGroundThresholdRed As Integer, _
	ByVal intPlayerBenchThresholdYellow As Integer, _
	ByVal intPlayerBenchThresholdGreen As Integer, _
	ByVal strPlayerPosition As String, _
	ByVal abytPlayerProfile() As Byte, _
	ByVal strPlayerTag As String, _
	ByVal blnPlayerDeleted As Boolean)

		' This statement is the same as in the connection-less full-record overload; only the
		' ownership of the connection differs.
		Const strSQL As String = "UPDATE [pPlayers] SET " & _
		 "[PlayerFullName] = @PlayerFullName, [PlayerAbbrName] = @PlayerAbbrName, [ClubID] = @ClubID, [PlayerGuernseyNum] = @PlayerGuernseyNum, " & _
		 "[PlayerActive] = @PlayerActive, [PlayerNote] = @PlayerNote, [PlayerColour] = @PlayerColour, " & _
		 "[PlayerIsInjured] = @PlayerIsInjured, [PlayerGroundThresholdYellow] = @PlayerGroundThresholdYellow, " & _
		 "[PlayerGroundThresholdRed] = @PlayerGroundThresholdRed, [PlayerBenchThresholdYellow] = @PlayerBenchThresholdYellow, " & _
		 "[PlayerBenchThresholdGreen] = @PlayerBenchThresholdGreen, [PlayerPosition] = @PlayerPosition, [PlayerProfile] = @PlayerProfile, [PlayerTag] = @PlayerTag, " & _
		 "[PlayerDeleted] = @PlayerDeleted WHERE [PlayerID] = @PlayerID"

		Try

			' The caller's connection is used without a transaction and must already be open;
			' ADO.NET refuses to run a command that has no transaction on a connection with a
			' pending local transaction, so such callers need the transaction overload.
			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
				scCommand.Parameters.Add("@PlayerAbbrName", SqlDbType.NVarChar).Value = strPlayerAbbrName
				scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
				scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum
				scCommand.Parameters.Add("@PlayerActive", SqlDbType.Bit).Value = blnPlayerActive
				scCommand.Parameters.Add("@PlayerNote", SqlDbType.NVarChar).Value = strPlayerNote
				If Not intPlayerColour.HasValue Then
					scCommand.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = intPlayerColour
				End If
				scCommand.Parameters.Add("@PlayerIsInjured", SqlDbType.Bit).Value = blnPlayerIsInjured
				scCommand.Parameters.Add("@PlayerGroundThresholdYellow", SqlDbType.Int).Value = intPlayerGroundThresholdYellow
				scCommand.Parameters.Add("@PlayerGroundThresholdRed", SqlDbType.Int).Value = intPlayerGroundThresholdRed
				scCommand.Parameters.Add("@PlayerBenchThresholdYellow", SqlDbType.Int).Value = intPlayerBenchThresholdYellow
				scCommand.Parameters.Add("@PlayerBenchThresholdGreen", SqlDbType.Int).Value = intPlayerBenchThresholdGreen
				scCommand.Parameters.Add("@PlayerPosition", SqlDbType.NVarChar).Value = strPlayerPosition
				If abytPlayerProfile Is Nothing Then
					scCommand.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = abytPlayerProfile
				End If
				If strPlayerTag Is Nothing Then
					scCommand.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = strPlayerTag
				End If
				scCommand.Parameters.Add("@PlayerDeleted", SqlDbType.Bit).Value = blnPlayerDeleted

				' The connection is left open after execution, because the caller owns it.
				scCommand.ExecuteNonQuery()

			End Using

		Catch Ex As Threading.ThreadAbortException
			Throw
		Catch Ex As Exception

			' The wrapped exception keeps the original error as InnerException.
			Throw New ApplicationException("clsDbpPlayers.Update: Error updating record in table ""pPlayers"": " & Ex.Message, Ex)

		End Try

	End Sub


	''' <summary>
	''' Updates a record in the "pPlayers" table.
	''' </summary>
	Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidPlayerID As Guid, ByVal ParamArray aspParams() As SqlParameter)

		' The SET list is built the same way as in the connection-less ParamArray overload.
		Dim list As New List(Of String)

		Try

			Dim strSQL As String

			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					list.Add("[" & spParam.ParameterName.TrimStart(CChar("@")) & "] = " & spParam.ParameterName)
				End If

			Next

			strSQL = "UPDATE [pPlayers] SET " & String.Join(", ", list.ToArray()) & _
			  " WHERE [PlayerID] = @PlayerID"

			' The caller's open connection is used without a transaction, and it is neither opened
			' nor closed here.
			Using scCommand As New SqlCommand(strSQL, scConnection)

				scCommand.CommandTimeout = 5
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				' The caller's parameters follow @PlayerID in the collection, and their names must
				' match the fragments built above.
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()

			End Using


		Catch Ex As Threading.ThreadAbortException
			Throw
		Catch Ex As Exception

			Throw New ApplicationException("clsDbpPlayers.Update: Error updating record in table ""pPlayers"": " & Ex.Message, Ex)

		End Try

	End Sub


	''' <summary>
	''' Updates a record in the "pPlayers" table.
	''' </summary>
	Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction, _
	ByVal guidPlayerID As Guid, _
	ByVal strPlayerFullName As String, _
	ByVal strPlayerAbbrName As String, _
	ByVal guidClubID As Guid, _
	ByVal intPlayerGuernseyNum As Integer, _
	ByVal blnPlayerActive As Boolean, _
	ByVal strPlayerNote As String, _
	ByVal intPlayerColour As Nullable(Of Integer), _
	ByVal blnPlayerIsInjured As Boolean, _
	ByVal intPlayerGroundThresholdYellow As Integer, _
	ByVal intPlayerGroundThresholdRed As Integer, _
	ByVal intPlayerBenchThresholdYellow As Integer, _
	ByVal intPlayerBenchThresholdGreen As Integer, _
	ByVal strPlayerPosition As String, _
	ByVal abytPlayerProfile() As Byte, _
	ByVal strPlayerTag As String, _
	ByVal blnPlayerDeleted As Boolean)

		' This statement is the same as in the other full-record overloads.
		Const strSQL As String = "UPDATE [pPlayers] SET " & _
		 "[PlayerFullName] = @PlayerFullName, [PlayerAbbrName] = @PlayerAbbrName, [ClubID] = @ClubID, [PlayerGuernseyNum] = @PlayerGuernseyNum, " & _
		 "[PlayerActive] = @PlayerActive, [PlayerNote] = @PlayerNote, [PlayerColour] = @PlayerColour, " & _
		 "[PlayerIsInjured] = @PlayerIsInjured, [PlayerGroundThresholdYellow] = @PlayerGroundThresholdYellow, " & _
		 "[PlayerGroundThresholdRed] = @PlayerGroundThresholdRed, [PlayerBenchThresholdYellow] = @PlayerBenchThresholdYellow, " & _
		 "[PlayerBenchThresholdGreen] = @PlayerBenchThresholdGreen, [PlayerPosition] = @PlayerPosition, [PlayerProfile] = @PlayerProfile, [PlayerTag] = @PlayerTag, " & _
		 "[PlayerDeleted] = @PlayerDeleted WHERE [PlayerID] = @PlayerID"

		Try

			' Enlisting the command in the caller's transaction makes the update visible to others
			' only after the caller commits, and a rollback undoes it.
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

				scCommand.CommandTimeout = 5
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
				scCommand.Parameters.Add("@PlayerAbbrName", SqlDbType.NVarChar).Value = strPlayerAbbrName
				scCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
				scCommand.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum
				scCommand.Parameters.Add("@PlayerActive", SqlDbType.Bit).Value = blnPlayerActive
				scCommand.Parameters.Add("@PlayerNote", SqlDbType.NVarChar).Value = strPlayerNote
				If Not intPlayerColour.HasValue Then
					scCommand.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = intPlayerColour
				End If
				scCommand.Parameters.Add("@PlayerIsInjured", SqlDbType.Bit).Value = blnPlayerIsInjured
				scCommand.Parameters.Add("@PlayerGroundThresholdYellow", SqlDbType.Int).Value = intPlayerGroundThresholdYellow
				scCommand.Parameters.Add("@PlayerGroundThresholdRed", SqlDbType.Int).Value = intPlayerGroundThresholdRed
				scCommand.Parameters.Add("@PlayerBenchThresholdYellow", SqlDbType.Int).Value = intPlayerBenchThresholdYellow
				scCommand.Parameters.Add("@PlayerBenchThresholdGreen", SqlDbType.Int).Value = intPlayerBenchThresholdGreen
				scCommand.Parameters.Add("@PlayerPosition", SqlDbType.NVarChar).Value = strPlayerPosition
				If abytPlayerProfile Is Nothing Then
					scCommand.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = abytPlayerProfile
				End If
				If strPlayerTag Is Nothing Then
					scCommand.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = strPlayerTag
				End If
				scCommand.Parameters.Add("@PlayerDeleted", SqlDbType.Bit).Value = blnPlayerDeleted

				' A missing PlayerID again affects zero rows without raising an error.
				scCommand.ExecuteNonQuery()

			End Using

		Catch Ex As Threading.ThreadAbortException
			Throw
		Catch Ex As Exception

			Throw New ApplicationException("clsDbpPlayers.Update: Error updating record in table ""pPlayers"": " & Ex.Message, Ex)

		End Try

	End Sub


	''' <summary>
	''' Updates a record in the "pPlayers" table.
	''' </summary>
	Friend Overloads Shared Sub Update(ByVal scConnection As SqlConnection, _
	ByVal stTransaction As SqlTransaction, _
	ByVal guidPlayerID As Guid, _
	ByVal ParamArray aspParams() As SqlParameter)

		' The SET list is built as in the other ParamArray overloads, from the parameter names
		' alone.
		Dim list As New List(Of String)

		Try

			Dim strSQL As String

			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					list.Add("[" & spParam.ParameterName.TrimStart(CChar("@")) & "] = " & spParam.ParameterName)
				End If

			Next

			strSQL = "UPDATE [pPlayers] SET " & String.Join(", ", list.ToArray()) & _
			  " WHERE [PlayerID] = @PlayerID"

			' This command runs on the caller's connection and transaction, combining the dynamic
			' SET list with the transactional behaviour of the overload above.
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

				scCommand.CommandTimeout = 5
				scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()

			End Using


		Catch Ex As Threading.ThreadAbortException
			Throw
		Catch Ex As Exception

			Throw New ApplicationException("clsDbpPlayers.Update: Error updating record in table ""pPlayers"": " & Ex.Message, Ex)

		End Try

	End Sub


	''' <summary>
	''' Returns a clsDrpPlayers object filled with the data taken from the "pPlayers" table.
	''' </summary>
	Friend Shared Function GetDataRow() As clsDbpPlayers.clsDrpPlayers

		' Remains Nothing when the table is empty, and that is what the caller then receives.
		Dim drPlayers As clsDbpPlayers.clsDrpPlayers = Nothing

		Try

			' With no WHERE or ORDER BY, the query returns the whole table in no guaranteed order,
			' so which row comes first is up to the server.
			Const strSQL As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], " & _
			  "[PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], " & _
			  "[PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"

			Using scConnection As New SqlConnection(g_strConnectionString)

				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)

					scCommand.CommandTimeout = 5

					' The adapter uses the command, and its already-open connection, to run the
					' SELECT.
					Using daAdapter As New SqlDataAdapter(scCommand)

						' Filling the typed table is what lets its rows be cast to the typed row
						' class below.
						Using dtResults As New clsDbpPlayers.clsDtpPlayers

							' Fill loads every row of the table into memory, even though only one
							' is used.
							daAdapter.Fill(dtResults)

							' For example, with 0 rows the result stays Nothing, and with 3 rows
							' the first one loaded is returned.
							If dtResults.Rows.Count > 0 Then drPlayers = CType(dtResults.Rows(0), clsDbpPlayers.clsDrpPlayers)

						End Using

					End Using

				End Using

				' On success the connection is closed here; on failure the Using block disposes
				' it.
				scConnection.Close()

			End Using


		Catch Ex As Threading.ThreadAbortException
			Throw
		Catch Ex As Exception

			' The ApplicationException names GetDataRow and carries the original error.
			Throw New ApplicationException("clsDbpPlayers.GetDataRow: Error retrieving data from table ""pPlayers"": " & Ex.Message, Ex)

		End Try

		' Callers must check for Nothing before using the result.
		Return drPlayers

	End Function

#End Region

End Class
