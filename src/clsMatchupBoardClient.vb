''' <summary>
''' Polls the matchup data once a second on a thread started by the constructor and raises a
''' heartbeat after each successful read. It then compares each row with the current
''' tag-per-position array and raises tag removed or placed events. Destructor aborts that thread
''' and waits up to three seconds for it to end.
''' </summary>
Public Class clsMatchupBoardClient
	Inherits clsMatchupBoardInterface


	Private m_tUpdateThread As System.Threading.Thread

	Public Sub New()
		m_tUpdateThread = New Threading.Thread(AddressOf UpdateThread)
		m_tUpdateThread.Start()
	End Sub

	Protected Overrides Sub Destructor()
		m_tUpdateThread.Abort()
		m_tUpdateThread.Join(3000)
		m_tUpdateThread = Nothing
	End Sub

	Private Sub UpdateThread()
		Try
			While True
				Try
					Threading.Thread.Sleep(1000)

					Dim drTable As DataTable = clsDbmMatchup.GetData

					OnHeartbeat()

					For Each row As DataRow In drTable.Rows
						Try
							' An old tag with a null row means removal, and an empty slot with a
							' tag means placement. Two different tags mean a move: the tag is
							' removed from its old index if found there, then placed here.
							' Matching or both-empty positions raise nothing.
							If Not String.IsNullOrEmpty(m_astrCurrentTagPositions(row.Item("MatchupPosition"))) And row.IsNull("MatchupTag") Then
								'Tag was removed
								OnTagRemoved(CInt(row.Item("MatchupPosition")), m_astrCurrentTagPositions(row.Item("MatchupPosition")))
							ElseIf String.IsNullOrEmpty(m_astrCurrentTagPositions(row.Item("MatchupPosition"))) And Not row.IsNull("MatchupTag") Then
								'Tag was placed
								OnTagPlaced(CInt(row.Item("MatchupPosition")), row.Item("MatchupTag"))
							ElseIf Not String.IsNullOrEmpty(m_astrCurrentTagPositions(row.Item("MatchupPosition"))) And Not row.IsNull("MatchupTag") AndAlso Not m_astrCurrentTagPositions(row.Item("MatchupPosition")) = CStr(row.Item("MatchupTag")) Then
								'Tag Location Changed
								Dim intPreviousPosition As Integer = Array.IndexOf(Of String)(m_astrCurrentTagPositions, row.Item("MatchupTag"))
								If intPreviousPosition >= 0 Then
									OnTagRemoved(intPreviousPosition, m_astrCurrentTagPositions(intPreviousPosition))
								End If
								OnTagPlaced(CInt(row.Item("MatchupPosition")), row.Item("MatchupTag"))
							End If
						Catch ex As Threading.ThreadAbortException
							' Other row errors are skipped so one bad row does not stop the rest;
							' the abort is rethrown so the outer handler can end the loop.
							Throw
						Catch ex As Exception
							'Ignore this exception
						End Try
					Next

				Catch ex As Threading.ThreadAbortException
					Exit While
				Catch ex As Exception
					'Ignore this exception
				End Try
			End While
		Catch
		End Try
	End Sub

End Class
