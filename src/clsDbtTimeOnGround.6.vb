' Writes one row to the tTimeOnGround table through a single shared Insert method that takes every
' column value as an argument. The method builds a fixed, parameterized INSERT statement, binds
' each argument to a named parameter with an explicit SQL type, and executes it on the caller's
' connection inside the caller's transaction. Nullable per-quarter arguments are bound as SQL NULL
' when they have no value, while the remaining arguments are always sent as given. The caller must
' open the connection and start the transaction before the call, and must commit or roll it back
' afterwards.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region "Database Methods"

    ''' <summary>Inserts a record into the tTimeOnGround table.</summary>
    ''' <param name="scConnection">Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use.</param>
    Friend Shared Sub Insert(scConnection As SqlConnection, _
                             stTransaction As SqlTransaction, _
                             guidTimeOnGroundID As System.Guid, _
                             guidClubID As System.Guid, _
                             guidPlayerID As System.Guid, _
                             guidGameDayID As System.Guid, _
                             dtTimeOnGroundClockUpdateTimestamp As Date, _
                             dtTimeOnGroundBenchUpdateTimestamp As Date, _
                             lngTimeOnGroundGameTimeOnField As Long, _
                             lngTimeOnGroundGameTimeOnBench As Long, _
                             lngTimeOnGroundQuarterTimeOnField As Long, _
                             lngTimeOnGroundQuarterTimeOnBench As Long, _
                             lngTimeOnGroundQuarter1TimeOnField As Long?, _
                             lngTimeOnGroundQuarter1TimeOnBench As Long?, _
                             intTimeOnGroundQuarter1BenchCount As Integer?, _
                             intTimeOnGroundQuarter1Interchange As Integer?, _
                             lngTimeOnGroundQuarter2TimeOnField As Long?, _
                             lngTimeOnGroundQuarter2TimeOnBench As Long?, _
                             intTimeOnGroundQuarter2BenchCount As Integer?, _
                             intTimeOnGroundQuarter2Interchange As Integer?, _
                             lngTimeOnGroundQuarter3TimeOnField As Long?, _
                             lngTimeOnGroundQuarter3TimeOnBench As Long?, _
                             intTimeOnGroundQuarter3BenchCount As Integer?, _
                             intTimeOnGroundQuarter3Interchange As Integer?, _
                             lngTimeOnGroundQuarter4TimeOnField As Long?, _
                             lngTimeOnGroundQuarter4TimeOnBench As Long?, _
                             intTimeOnGroundQuarter4BenchCount As Integer?, _
                             intTimeOnGroundQuarter4Interchange As Integer?, _
                             lngTimeOnGroundLastTimeOnBench As Long, _
                             lngTimeOnGroundCurrentTime As Long, _
                             blnTimeOnGroundCurrentlyOnBench As Boolean, _
                             intTimeOnGroundBenchCount As Integer, _
                             intTimeOnGroundInterchange As Integer, _
                             intTimeOnGroundHealthState As Integer, _
                             intTimeOnGroundFlashingState As Integer, _
                             blnTimeOnGroundCurrentlyOnBenchLast As Boolean)
        ' Define variables
        Dim strSQL As String ' Holds the SQL query

        ' The column list and the VALUES list in the statement below are matched by position, so
        ' any column added, removed or moved in one must change the same way in the other.
        ' Parameters are matched by name, so they may be added in any order. The first Catch
        ' rethrows a ThreadAbortException unwrapped and must stay ahead of the general Catch,
        ' which would otherwise catch it. Every other failure becomes an ApplicationException
        ' naming this method and table, with the original as InnerException. Ending the caller's
        ' transaction after a failure is left to the caller.
        Try

            ' Create SQL statement
            strSQL = "INSERT INTO" & _
                     " " & _
                     "[tTimeOnGround]" & _
                     " " & _
                     "(" & _
                     "[TimeOnGroundID]" & _
                     ", [ClubID]" & _
                     ", [PlayerID]" & _
                     ", [GameDayID]" & _
                     ", [TimeOnGroundClockUpdateTimestamp]" & _
                     ", [TimeOnGroundBenchUpdateTimestamp]" & _
                     ", [TimeOnGroundGameTimeOnField]" & _
                     ", [TimeOnGroundGameTimeOnBench]" & _
                     ", [TimeOnGroundQuarterTimeOnField]" & _
                     ", [TimeOnGroundQuarterTimeOnBench]" & _
                     ", [TimeOnGroundQuarter1TimeOnField]" & _
                     ", [TimeOnGroundQuarter1TimeOnBench]" & _
                     ", [TimeOnGroundQuarter1BenchCount]" & _
                     ", [TimeOnGroundQuarter1Interchange]" & _
                     ", [TimeOnGroundQuarter2TimeOnField]" & _
                     ", [TimeOnGroundQuarter2TimeOnBench]" & _
                     ", [TimeOnGroundQuarter2BenchCount]" & _
                     ", [TimeOnGroundQuarter2Interchange]" & _
                     ", [TimeOnGroundQuarter3TimeOnField]" & _
                     ", [TimeOnGroundQuarter3TimeOnBench]" & _
                     ", [TimeOnGroundQuarter3BenchCount]" & _
                     ", [TimeOnGroundQuarter3Interchange]" & _
                     ", [TimeOnGroundQuarter4TimeOnField]" & _
                     ", [TimeOnGroundQuarter4TimeOnBench]" & _
                     ", [TimeOnGroundQuarter4BenchCount]" & _
                     ", [TimeOnGroundQuarter4Interchange]" & _
                     ", [TimeOnGroundLastTimeOnBench]" & _
                     ", [TimeOnGroundCurrentTime]" & _
                     ", [TimeOnGroundCurrentlyOnBench]" & _
                     ", [TimeOnGroundBenchCount]" & _
                     ", [TimeOnGroundInterchange]" & _
                     ", [TimeOnGroundHealthState]" & _
                     ", [TimeOnGroundFlashingState]" & _
                     ", [TimeOnGroundCurrentlyOnBenchLast]" & _
                     ") " & _
                     "VALUES (" & _
                     "@TimeOnGroundID" & _
                     ", @ClubID" & _
                     ", @PlayerID" & _
                     ", @GameDayID" & _
                     ", @TimeOnGroundClockUpdateTimestamp" & _
                     ", @TimeOnGroundBenchUpdateTimestamp" & _
                     ", @TimeOnGroundGameTimeOnField" & _
                     ", @TimeOnGroundGameTimeOnBench" & _
                     ", @TimeOnGroundQuarterTimeOnField" & _
                     ", @TimeOnGroundQuarterTimeOnBench" & _
                     ", @TimeOnGroundQuarter1TimeOnField" & _
                     ", @TimeOnGroundQuarter1TimeOnBench" & _
                     ", @TimeOnGroundQuarter1BenchCount" & _
                     ", @TimeOnGroundQuarter1Interchange" & _
                     ", @TimeOnGroundQuarter2TimeOnField" & _
                     ", @TimeOnGroundQuarter2TimeOnBench" & _
                     ", @TimeOnGroundQuarter2BenchCount" & _
                     ", @TimeOnGroundQuarter2Interchange" & _
                     ", @TimeOnGroundQuarter3TimeOnField" & _
                     ", @TimeOnGroundQuarter3TimeOnBench" & _
                     ", @TimeOnGroundQuarter3BenchCount" & _
                     ", @TimeOnGroundQuarter3Interchange" & _
                     ", @TimeOnGroundQuarter4TimeOnField" & _
                     ", @TimeOnGroundQuarter4TimeOnBench" & _
                     ", @TimeOnGroundQuarter4BenchCount" & _
                     ", @TimeOnGroundQuarter4Interchange" & _
                     ", @TimeOnGroundLastTimeOnBench" & _
                     ", @TimeOnGroundCurrentTime" & _
                     ", @TimeOnGroundCurrentlyOnBench" & _
                     ", @TimeOnGroundBenchCount" & _
                     ", @TimeOnGroundInterchange" & _
                     ", @TimeOnGroundHealthState" & _
                     ", @TimeOnGroundFlashingState" & _
                     ", @TimeOnGroundCurrentlyOnBenchLast" & _
                     ")"

            ' Create a new command
            Using sqlCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Five seconds replaces the SqlCommand default of 30, so an insert that waits
                ' longer, for example on a lock held by another transaction, ends in a timeout
                ' SqlException that the general Catch wraps. Both timestamps are bound as
                ' DateTime2, whose range begins at year 1, so even an unset Date of 0001-01-01 is
                ' accepted where the datetime type would reject it. The Using block disposes only
                ' the command; the connection and transaction remain the caller's.
                sqlCommand.CommandTimeout = 5

                ' Add guidTimeOnGroundID parameter
                sqlCommand.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID

                ' Add guidClubID parameter
                sqlCommand.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID

                ' Add guidPlayerID parameter
                sqlCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID

                ' Add guidGameDayID parameter
                sqlCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID

                ' Add dtTimeOnGroundClockUpdateTimestamp parameter
                sqlCommand.Parameters.Add("@TimeOnGroundClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundClockUpdateTimestamp

                ' Add dtTimeOnGroundBenchUpdateTimestamp parameter
                sqlCommand.Parameters.Add("@TimeOnGroundBenchUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundBenchUpdateTimestamp

                ' Add lngTimeOnGroundGameTimeOnField parameter
                sqlCommand.Parameters.Add("@TimeOnGroundGameTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnField

                ' Add lngTimeOnGroundGameTimeOnBench parameter
                sqlCommand.Parameters.Add("@TimeOnGroundGameTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnBench

                ' Add lngTimeOnGroundQuarterTimeOnField parameter
                sqlCommand.Parameters.Add("@TimeOnGroundQuarterTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnField

                ' Add lngTimeOnGroundQuarterTimeOnBench parameter
                sqlCommand.Parameters.Add("@TimeOnGroundQuarterTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnBench

                ' Add lngTimeOnGroundQuarter1TimeOnField parameter
                If lngTimeOnGroundQuarter1TimeOnField Is Nothing Then
                    ' A Long? with no value must become DBNull.Value, because ADO.NET treats a
                    ' parameter whose Value is Nothing as not supplied rather than as SQL NULL,
                    ' and the INSERT would then fail.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    ' The Long? is boxed as its underlying Long, and BigInt covers the full Long
                    ' range, so any value, for example 754000, is stored unchanged with no risk of
                    ' overflow.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnField
                End If

                ' Add lngTimeOnGroundQuarter1TimeOnBench parameter
                If lngTimeOnGroundQuarter1TimeOnBench Is Nothing Then
                    ' Quarter 1's bench time is tested on its own, so a row may hold field time
                    ' for quarter 1 while bench time is NULL, or the reverse; nothing here
                    ' requires a quarter's four values to be all set or all empty.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    ' With a value such as 120, the number goes to the BigInt column as is; the
                    ' SQL type is named on the Add in both branches, so a NULL still carries
                    ' BigInt rather than a type inferred from DBNull.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnBench
                End If

                ' Add intTimeOnGroundQuarter1BenchCount parameter
                If intTimeOnGroundQuarter1BenchCount Is Nothing Then
                    ' Count columns use SqlDbType.Int, which matches the 32-bit Integer? exactly;
                    ' Nothing here stores NULL rather than 0, so a missing count stays
                    ' distinguishable from a count of zero.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = DBNull.Value
                Else
                    ' A value such as 2 is sent as a 32-bit Int; negative numbers are not rejected
                    ' here, so any range rule must come from the caller or the table.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter1BenchCount
                End If

                ' Add intTimeOnGroundQuarter1Interchange parameter
                If intTimeOnGroundQuarter1Interchange Is Nothing Then
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = DBNull.Value
                Else
                    ' The same parameter name appears in both branches but only one branch runs,
                    ' so each name is added once; adding a name twice would make the statement
                    ' fail at execution with a duplicate variable error.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter1Interchange
                End If

                ' Add lngTimeOnGroundQuarter2TimeOnField parameter
                If lngTimeOnGroundQuarter2TimeOnField Is Nothing Then
                    ' Quarter 2 repeats the quarter 1 pattern field for field. A new per-quarter
                    ' column would need its column name, its VALUES placeholder and an If/Else
                    ' pair like this one, each repeated for all four quarters.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    ' A quarter 2 field time of, say, 600 is written even if quarter 1's values
                    ' were Nothing; quarters are bound independently, with no check that earlier
                    ' quarters are filled.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnField
                End If

                ' Add lngTimeOnGroundQuarter2TimeOnBench parameter
                If lngTimeOnGroundQuarter2TimeOnBench Is Nothing Then
                    ' Is Nothing on a nullable is True exactly when it has no value, so a stored 0
                    ' takes the Else branch and is never turned into NULL.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    ' The BigInt type is fixed on the Add, so a value from a Long? is never
                    ' narrowed; a value like 5000000000, too large for Int, is stored intact.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnBench
                End If

                ' Add intTimeOnGroundQuarter2BenchCount parameter
                If intTimeOnGroundQuarter2BenchCount Is Nothing Then
                    ' Int here and BigInt for the time columns mirror the Integer? and Long?
                    ' argument types; changing one without the other risks a conversion error when
                    ' the value is bound.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter2BenchCount
                End If

                ' Add intTimeOnGroundQuarter2Interchange parameter
                If intTimeOnGroundQuarter2Interchange Is Nothing Then
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter2Interchange
                End If

                ' Add lngTimeOnGroundQuarter3TimeOnField parameter
                If lngTimeOnGroundQuarter3TimeOnField Is Nothing Then
                    ' Quarter 3 starts here. Like every per-quarter value it is optional, unlike
                    ' the whole-game and current-quarter totals above, which are plain Long and
                    ' cannot be NULL.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnField
                End If

                ' Add lngTimeOnGroundQuarter3TimeOnBench parameter
                If lngTimeOnGroundQuarter3TimeOnBench Is Nothing Then
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    ' A quarter 3 bench time of 0 is a real value and is stored as 0, distinct
                    ' from the NULL produced when the argument is Nothing.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnBench
                End If

                ' Add intTimeOnGroundQuarter3BenchCount parameter
                If intTimeOnGroundQuarter3BenchCount Is Nothing Then
                    ' Bench count and interchange for quarter 3 are separate nullable arguments,
                    ' so one may be NULL while the other is set, for example a bench count of 3
                    ' with a NULL interchange.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter3BenchCount
                End If

                ' Add intTimeOnGroundQuarter3Interchange parameter
                If intTimeOnGroundQuarter3Interchange Is Nothing Then
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter3Interchange
                End If

                ' Add lngTimeOnGroundQuarter4TimeOnField parameter
                If lngTimeOnGroundQuarter4TimeOnField Is Nothing Then
                    ' The statement has columns for quarters 1 to 4 only, so this group is the
                    ' last per-quarter set; a further quarter could not be stored through this
                    ' method.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnField
                End If

                ' Add lngTimeOnGroundQuarter4TimeOnBench parameter
                If lngTimeOnGroundQuarter4TimeOnBench Is Nothing Then
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnBench
                End If

                ' Add intTimeOnGroundQuarter4BenchCount parameter
                If intTimeOnGroundQuarter4BenchCount Is Nothing Then
                    ' No check is made that the four quarter bench counts add up to the whole-game
                    ' count bound later. For example, quarter counts of 1, 2, 0 and 1 beside a
                    ' game count of 5 are accepted.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = DBNull.Value
                Else
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter4BenchCount
                End If

                ' Add intTimeOnGroundQuarter4Interchange parameter
                If intTimeOnGroundQuarter4Interchange Is Nothing Then
                    ' Nothing is bound as NULL; if the table disallows NULL in this column, the
                    ' resulting server error reaches the caller wrapped as an ApplicationException
                    ' by the general Catch.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = DBNull.Value
                Else
                    ' After this, all sixteen optional per-quarter parameters are in place; the
                    ' eight that follow cannot be null and are bound directly, two of them as Bit
                    ' from Boolean. ExecuteNonQuery then runs the INSERT, and its row count is
                    ' discarded, so success is judged only by the absence of an exception.
                    sqlCommand.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter4Interchange
                End If

                ' Add lngTimeOnGroundLastTimeOnBench parameter
                sqlCommand.Parameters.Add("@TimeOnGroundLastTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundLastTimeOnBench

                ' Add lngTimeOnGroundCurrentTime parameter
                sqlCommand.Parameters.Add("@TimeOnGroundCurrentTime", SqlDbType.BigInt).Value = lngTimeOnGroundCurrentTime

                ' Add blnTimeOnGroundCurrentlyOnBench parameter
                sqlCommand.Parameters.Add("@TimeOnGroundCurrentlyOnBench", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBench

                ' Add intTimeOnGroundBenchCount parameter
                sqlCommand.Parameters.Add("@TimeOnGroundBenchCount", SqlDbType.Int).Value = intTimeOnGroundBenchCount

                ' Add intTimeOnGroundInterchange parameter
                sqlCommand.Parameters.Add("@TimeOnGroundInterchange", SqlDbType.Int).Value = intTimeOnGroundInterchange

                ' Add intTimeOnGroundHealthState parameter
                sqlCommand.Parameters.Add("@TimeOnGroundHealthState", SqlDbType.Int).Value = intTimeOnGroundHealthState

                ' Add intTimeOnGroundFlashingState parameter
                sqlCommand.Parameters.Add("@TimeOnGroundFlashingState", SqlDbType.Int).Value = intTimeOnGroundFlashingState

                ' Add blnTimeOnGroundCurrentlyOnBenchLast parameter
                sqlCommand.Parameters.Add("@TimeOnGroundCurrentlyOnBenchLast", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBenchLast

                ' Insert record
                sqlCommand.ExecuteNonQuery()

            End Using

            ' Error Handling
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Ignore - Crystal Reports Exception
            Throw

        Catch ex As Exception
            ' some other error - output a message and throw an error
            Throw New ApplicationException("clsDbtTimeOnGround.Insert: Error inserting record to table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

End Class
