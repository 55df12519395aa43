Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbpGameDayPlayers

	''' <summary>
	''' Returns the players one club has on one game day, in guernsey number order.
	''' </summary>
	Friend Shared Function GetDataTableByGameDayIDClubIDSorted(ByVal guidGameDayID As System.Guid, ByVal guidClubID As System.Guid) As clsDbpGameDayPlayers.clsDtpGameDayPlayers
		Dim prmGameDayID As New SqlParameter("@GameDayID", SqlDbType.UniqueIdentifier)
		Dim prmClubID As New SqlParameter("@ClubID", SqlDbType.UniqueIdentifier)
		prmGameDayID.Value = guidGameDayID
		prmClubID.Value = guidClubID
		Return GetDataTableSort("[PlayerGuernseyNum]", prmGameDayID, prmClubID)
	End Function

	''' <summary>
	''' Takes one player off one game day. A player who is not on it deletes nothing and raises no
	''' error.
	''' </summary>
	Friend Shared Sub DeleteByGamePlayerID(ByVal guidGameDayID As System.Guid, ByVal guidPlayerID As System.Guid)
		Try
			Dim strSql As String = "DELETE FROM [pGameDayPlayers] WHERE [GameDayID] = @GameDayID AND [PlayerID] = @PlayerID"
			Using cnkRex As New SqlConnection(g_strConnectionString)
				cnkRex.Open()
				Using cmdRex As New SqlCommand(strSql, cnkRex)
					cmdRex.CommandTimeout = 5
					cmdRex.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
					cmdRex.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
					cmdRex.ExecuteNonQuery()
				End Using
				cnkRex.Close()
			End Using
		Catch exAbort As ThreadAbortException
			Throw
		Catch exError As System.Exception
			Throw New ApplicationException("clsDbpGameDayPlayers.DeleteByGamePlayerID: Error deleting data from table ""pGameDayPlayers"": " & exError.Message, exError)
		End Try
	End Sub

End Class
