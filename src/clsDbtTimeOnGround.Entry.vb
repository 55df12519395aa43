Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region "Methods - Entries With The Database Time"

	''' <summary>
	''' Returns the row with this primary key, or Nothing when it does not exist. The row also holds
	''' the database's CURRENT_TIMESTAMP as TimeOnGroundCurrentTimestamp, so callers can run the
	''' stored times forward from TimeOnGroundClockUpdateTimestamp.
	''' </summary>
	Friend Shared Function GetEntry(ByVal guidTimeOnGroundID As System.Guid) As DataRow

		Return GetEntryRow("clsDbtTimeOnGround.GetEntry", "[TimeOnGroundID] = @TimeOnGroundID", _
				New SqlParameter("@TimeOnGroundID", SqlDbType.UniqueIdentifier) With {.Value = guidTimeOnGroundID})

	End Function

	''' <summary>
	''' Returns the player's row for this game day, with TimeOnGroundCurrentTimestamp as in
	''' GetEntry, or Nothing when the player has no row.
	''' </summary>
	Friend Shared Function GetEntryByPlayer(ByVal guidGameDayID As System.Guid, ByVal guidPlayerID As System.Guid) As DataRow

		Return GetEntryRow("clsDbtTimeOnGround.GetEntryByPlayer", "[GameDayID] = @GameDayID AND [PlayerID] = @PlayerID", _
				New SqlParameter("@GameDayID", SqlDbType.UniqueIdentifier) With {.Value = guidGameDayID}, _
				New SqlParameter("@PlayerID", SqlDbType.UniqueIdentifier) With {.Value = guidPlayerID})

	End Function

	Private Shared Function GetEntryRow(ByVal strProcedureName As String, ByVal strWhere As String, ByVal ParamArray aspParams() As SqlParameter) As DataRow
	Dim drResult As DataRow = Nothing

		Try

			Using cnnDB As New SqlConnection(g_strConnectionString)
				cnnDB.Open()
				Using cmdRead As New SqlCommand("SELECT *, CURRENT_TIMESTAMP AS TimeOnGroundCurrentTimestamp FROM [tTimeOnGround] WHERE " & strWhere, cnnDB)
					cmdRead.CommandTimeout = 5
					cmdRead.Parameters.AddRange(aspParams)
					Using adpTemp As New SqlDataAdapter(cmdRead)
						Using dtbTemp As New DataTable("tTimeOnGround")
							adpTemp.Fill(dtbTemp)
							If (dtbTemp.Rows.Count > 0) Then
								drResult = dtbTemp.Rows(0)
							End If
						End Using
					End Using
				End Using
				cnnDB.Close()
			End Using

		Catch excThread As ThreadAbortException
			Throw

		Catch excAny As Exception
			Throw New ApplicationException(strProcedureName & ": Error retrieving data from table ""tTimeOnGround"": " & excAny.Message, excAny)
		End Try
		Return drResult
	End Function

	''' <summary>
	''' Updates the columns named by the parameters, as Update(Guid, ParamArray) does, and sets the
	''' column strTimestampColumn to the database's CURRENT_TIMESTAMP in the same statement.
	''' </summary>
	Friend Shared Sub UpdateWithTimestamp(ByVal guidTimeOnGroundID As System.Guid, ByVal strTimestampColumn As String, ByVal ParamArray aspParams() As SqlParameter)

		Try

			Dim alstrColumns As New List(Of String)
			alstrColumns.Add("[" & strTimestampColumn & "] = CURRENT_TIMESTAMP")
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				alstrColumns.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
			Next

			Using cnnDB As New SqlConnection(g_strConnectionString)
				cnnDB.Open()
				Using cmdUpdate As New SqlCommand("UPDATE [tTimeOnGround] SET " & String.Join(", ", alstrColumns.ToArray()) & " WHERE [TimeOnGroundID] = @TimeOnGroundID", cnnDB)
					cmdUpdate.CommandTimeout = 5
					cmdUpdate.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID
					cmdUpdate.Parameters.AddRange(aspParams)
					cmdUpdate.ExecuteNonQuery()
				End Using
				cnnDB.Close()
			End Using

		Catch excThread As ThreadAbortException
			Throw

		Catch excAny As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.UpdateWithTimestamp: Error updating record in table ""tTimeOnGround"": " & excAny.Message, excAny)
		End Try

	End Sub

	''' <summary>
	''' Deletes the player's row of this club on this game day. No matching row deletes nothing.
	''' </summary>
	Friend Shared Sub DeleteEntryByGameDayClubPlayerID(ByVal guidGameDayID As System.Guid, ByVal guidClubID As System.Guid, ByVal guidPlayerID As System.Guid)

		Try

			Using cnnDB As New SqlConnection(g_strConnectionString)
				cnnDB.Open()
				Using cmdDelete As New SqlCommand("DELETE FROM [tTimeOnGround] WHERE [GameDayID] = @GameDayID AND [ClubID] = @ClubID AND [PlayerID] = @PlayerID", cnnDB)
					cmdDelete.CommandTimeout = 5
					cmdDelete.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					cmdDelete.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
					cmdDelete.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
					cmdDelete.ExecuteNonQuery()
				End Using
				cnnDB.Close()
			End Using

		Catch excThread As ThreadAbortException
			Throw

		Catch excAny As Exception
			Throw New ApplicationException("clsDbtTimeOnGround.DeleteEntryByGameDayClubPlayerID: Error deleting data from table ""tTimeOnGround"": " & excAny.Message, excAny)
		End Try

	End Sub

#End Region

End Class
