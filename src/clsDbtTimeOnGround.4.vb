' Stores one row in the tTimeOnGround table for each call, holding a player's field and bench time
' totals, per-quarter breakdowns, counters and state values for a given club, player and game day.
' The shared Insert method builds a fixed parameterised INSERT statement, binds each argument to a
' typed SQL parameter by name, and runs it on the connection the caller supplies. Per-quarter
' values are nullable and are written as database NULL when absent. Every other column always
' receives a value, because those arguments are non-nullable value types. The method neither opens
' nor closes the connection, so it must already be open when Insert is called, and any failure
' other than a thread abort reaches the caller wrapped in an ApplicationException.
Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region "WRITE methods"

#Region "Insert Operations"

    ''' <summary>
    ''' The caller supplies all 34 column values, including the new row's own key in
    ''' guidTimeOnGroundID, since nothing is generated here. Arguments map to SQL parameters by
    ''' name, not by position, so reordering this signature only affects callers. No argument is
    ''' validated before it is sent. Any error the server reports, such as a constraint violation,
    ''' surfaces only as the wrapped exception raised in the Catch below.
    ''' </summary>
    Friend Shared Sub Insert( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidTimeOnGroundID As System.Guid, _
        ByVal guidClubID As System.Guid, _
        ByVal guidPlayerID As System.Guid, _
        ByVal guidGameDayID As System.Guid, _
        ByVal dtTimeOnGroundClockUpdateTimestamp As System.DateTime, _
        ByVal dtTimeOnGroundBenchUpdateTimestamp As System.DateTime, _
        ByVal lngTimeOnGroundGameTimeOnField As System.Int64, _
        ByVal lngTimeOnGroundGameTimeOnBench As System.Int64, _
        ByVal lngTimeOnGroundQuarterTimeOnField As System.Int64, _
        ByVal lngTimeOnGroundQuarterTimeOnBench As System.Int64, _
        ByVal lngTimeOnGroundQuarter1TimeOnField As System.Int64?, _
        ByVal lngTimeOnGroundQuarter1TimeOnBench As System.Int64?, _
        ByVal intTimeOnGroundQuarter1BenchCount As System.Int32?, _
        ByVal intTimeOnGroundQuarter1Interchange As System.Int32?, _
        ByVal lngTimeOnGroundQuarter2TimeOnField As System.Int64?, _
        ByVal lngTimeOnGroundQuarter2TimeOnBench As System.Int64?, _
        ByVal intTimeOnGroundQuarter2BenchCount As System.Int32?, _
        ByVal intTimeOnGroundQuarter2Interchange As System.Int32?, _
        ByVal lngTimeOnGroundQuarter3TimeOnField As System.Int64?, _
        ByVal lngTimeOnGroundQuarter3TimeOnBench As System.Int64?, _
        ByVal intTimeOnGroundQuarter3BenchCount As System.Int32?, _
        ByVal intTimeOnGroundQuarter3Interchange As System.Int32?, _
        ByVal lngTimeOnGroundQuarter4TimeOnField As System.Int64?, _
        ByVal lngTimeOnGroundQuarter4TimeOnBench As System.Int64?, _
        ByVal intTimeOnGroundQuarter4BenchCount As System.Int32?, _
        ByVal intTimeOnGroundQuarter4Interchange As System.Int32?, _
        ByVal lngTimeOnGroundLastTimeOnBench As System.Int64, _
        ByVal lngTimeOnGroundCurrentTime As System.Int64, _
        ByVal blnTimeOnGroundCurrentlyOnBench As System.Boolean, _
        ByVal intTimeOnGroundBenchCount As System.Int32, _
        ByVal intTimeOnGroundInterchange As System.Int32, _
        ByVal intTimeOnGroundHealthState As System.Int32, _
        ByVal intTimeOnGroundFlashingState As System.Int32, _
        ByVal blnTimeOnGroundCurrentlyOnBenchLast As Boolean)

        Const strprocName As String = "Insert"

        ' The Try covers building the command as well as running it, so errors from parameter
        ' binding and from the server reach the same two handlers.
        Try
            ' Initialise the command text.
            Dim strINSERT_SQL As String _
             = "INSERT INTO [tTimeOnGround] " _
             & "([TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], " _
             & "[TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], " _
             & "[TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], " _
             & "[TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], " _
             & "[TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], " _
             & "[TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], " _
             & "[TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], " _
             & "[TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], " _
             & "[TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], " _
             & "[TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], " _
             & "[TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], " _
             & "[TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], " _
             & "[TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast]) " _
             & "VALUES " _
             & "(@TimeOnGroundID, @ClubID, @PlayerID, @GameDayID, @TimeOnGroundClockUpdateTimestamp, @TimeOnGroundBenchUpdateTimestamp, " _
             & "@TimeOnGroundGameTimeOnField, @TimeOnGroundGameTimeOnBench, " _
             & "@TimeOnGroundQuarterTimeOnField, @TimeOnGroundQuarterTimeOnBench, " _
             & "@TimeOnGroundQuarter1TimeOnField, @TimeOnGroundQuarter1TimeOnBench, " _
             & "@TimeOnGroundQuarter1BenchCount, @TimeOnGroundQuarter1Interchange, " _
             & "@TimeOnGroundQuarter2TimeOnField, @TimeOnGroundQuarter2TimeOnBench, " _
             & "@TimeOnGroundQuarter2BenchCount, @TimeOnGroundQuarter2Interchange, " _
             & "@TimeOnGroundQuarter3TimeOnField, @TimeOnGroundQuarter3TimeOnBench, " _
             & "@TimeOnGroundQuarter3BenchCount, @TimeOnGroundQuarter3Interchange, " _
             & "@TimeOnGroundQuarter4TimeOnField, @TimeOnGroundQuarter4TimeOnBench, " _
             & "@TimeOnGroundQuarter4BenchCount, @TimeOnGroundQuarter4Interchange, " _
             & "@TimeOnGroundLastTimeOnBench, @TimeOnGroundCurrentTime, " _
             & "@TimeOnGroundCurrentlyOnBench, @TimeOnGroundBenchCount, @TimeOnGroundInterchange, @TimeOnGroundHealthState, @TimeOnGroundFlashingState, @TimeOnGroundCurrentlyOnBenchLast)"

            ' Create the command.
            Using cmdToExecute As New SqlClient.SqlCommand(strINSERT_SQL, scConnection)

                ' Set a shorter timeout period
                cmdToExecute.CommandTimeout = 5

                ' Add the parameters. 
                cmdToExecute.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID
                ' The club, player and game day identifiers are stored exactly as given, with no
                ' lookup or check here.
                cmdToExecute.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                cmdToExecute.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                cmdToExecute.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                ' The parameter is typed DateTime2, which accepts the whole .NET DateTime range.
                ' For example, DateTime.MinValue (year 1) would be refused by the older DateTime
                ' type. The column's own type still decides what the server finally stores.
                cmdToExecute.Parameters.Add("@TimeOnGroundClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundClockUpdateTimestamp
                cmdToExecute.Parameters.Add("@TimeOnGroundBenchUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundBenchUpdateTimestamp
                ' Game and quarter totals are passed through as Int64 BigInt values with no unit
                ' conversion, so they are stored exactly as the caller computed them.
                cmdToExecute.Parameters.Add("@TimeOnGroundGameTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnField
                cmdToExecute.Parameters.Add("@TimeOnGroundGameTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnBench
                ' Unlike the per-quarter columns that follow, these two current-quarter totals are
                ' required and can never be written as NULL.
                cmdToExecute.Parameters.Add("@TimeOnGroundQuarterTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnField
                cmdToExecute.Parameters.Add("@TimeOnGroundQuarterTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnBench
                ' A parameter whose Value is Nothing counts as not supplied, and the text command
                ' would then fail for a missing parameter. Each nullable argument is therefore
                ' mapped to DBNull.Value instead. For example, Nothing stores NULL while 0 stores
                ' 0, so a missing value and a zero stay distinct in the table.
                If lngTimeOnGroundQuarter1TimeOnField Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    ' When the nullable has a value, assigning it boxes the underlying Int64, so
                    ' the parameter receives a plain number.
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnField
                End If
                If lngTimeOnGroundQuarter1TimeOnBench Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnBench
                End If
                ' Bench counts and interchange counts are Int32? values sent as SqlDbType.Int, and
                ' the same Nothing-to-NULL rule applies to them.
                If intTimeOnGroundQuarter1BenchCount Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter1BenchCount
                End If
                If intTimeOnGroundQuarter1Interchange Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter1Interchange
                End If
                ' Quarters 2 to 4 repeat the same four checks. Each of the 16 per-quarter values
                ' is decided on its own, so one can be NULL while its neighbours hold numbers.
                If lngTimeOnGroundQuarter2TimeOnField Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnField
                End If
                If lngTimeOnGroundQuarter2TimeOnBench Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnBench
                End If
                If intTimeOnGroundQuarter2BenchCount Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter2BenchCount
                End If
                If intTimeOnGroundQuarter2Interchange Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter2Interchange
                End If
                ' Quarter 3 follows the same pattern: field time, bench time, bench count and
                ' interchange, each becoming NULL independently.
                If lngTimeOnGroundQuarter3TimeOnField Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnField
                End If
                If lngTimeOnGroundQuarter3TimeOnBench Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnBench
                End If
                If intTimeOnGroundQuarter3BenchCount Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter3BenchCount
                End If
                If intTimeOnGroundQuarter3Interchange Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter3Interchange
                End If
                ' Quarter 4 completes the set. Adding a further quarter would need a new column,
                ' parameter name, argument and null check kept in step with the SQL text above.
                If lngTimeOnGroundQuarter4TimeOnField Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnField
                End If
                If lngTimeOnGroundQuarter4TimeOnBench Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnBench
                End If
                If intTimeOnGroundQuarter4BenchCount Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter4BenchCount
                End If
                If intTimeOnGroundQuarter4Interchange Is Nothing Then
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdToExecute.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter4Interchange
                End If
                ' These two Int64 values are required and are stored as given, with no relation to
                ' the other totals enforced here.
                cmdToExecute.Parameters.Add("@TimeOnGroundLastTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundLastTimeOnBench
                cmdToExecute.Parameters.Add("@TimeOnGroundCurrentTime", SqlDbType.BigInt).Value = lngTimeOnGroundCurrentTime
                ' Boolean values are sent as Bit, so True is stored as 1 and False as 0.
                cmdToExecute.Parameters.Add("@TimeOnGroundCurrentlyOnBench", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBench
                cmdToExecute.Parameters.Add("@TimeOnGroundBenchCount", SqlDbType.Int).Value = intTimeOnGroundBenchCount
                cmdToExecute.Parameters.Add("@TimeOnGroundInterchange", SqlDbType.Int).Value = intTimeOnGroundInterchange
                ' The health and flashing states are written as raw integers with no range check
                ' here, so any Int32 the caller passes reaches the table.
                cmdToExecute.Parameters.Add("@TimeOnGroundHealthState", SqlDbType.Int).Value = intTimeOnGroundHealthState
                cmdToExecute.Parameters.Add("@TimeOnGroundFlashingState", SqlDbType.Int).Value = intTimeOnGroundFlashingState
                ' ExecuteNonQuery, which runs next, returns an affected-row count that is not
                ' used. Success is shown only by the absence of an exception.
                cmdToExecute.Parameters.Add("@TimeOnGroundCurrentlyOnBenchLast", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBenchLast

                ' Execute the command.
                cmdToExecute.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' A thread abort is caught before the general handler so that it is never wrapped.
            ' Throw rethrows the same exception object with its original stack trace.
            Throw

        Catch ex As Exception
            ' The Using block has already disposed the command by the time this runs. The message
            ' names the class, method and table, and the original exception is kept as
            ' InnerException. For example, a query that exceeds the 5-second CommandTimeout
            ' arrives as an ApplicationException whose InnerException is the SqlException
            ' describing the timeout.
            Throw New ApplicationException( _
             "clsDbtTimeOnGround.Insert: Error inserting record to table ""tTimeOnGround"": " & ex.Message, ex)

        End Try

    End Sub

#End Region

#End Region

End Class
