' Adds one row to the tTimeOnGround table from a player's time-on-ground figures and returns the
' new row's key. Insert builds a fixed parameterized INSERT naming 34 columns and creates the
' row's GUID itself. It then opens a connection from g_strConnectionString, binds that GUID plus
' the 33 caller values, and runs the statement once. The sixteen per-quarter values are nullable
' and are written as SQL NULL when the caller has no value, while every other value is required.
' No state is kept between calls, so each call opens and disposes its own connection and command.
Partial Friend NotInheritable Class clsDbtTimeOnGround
    '========================================================================================================================================================
    '== Methods (Database Methods) 

    Friend Shared Function Insert(ByVal guidClubID As Guid, _
                                  ByVal guidPlayerID As Guid, _
                                  ByVal guidGameDayID As Guid, _
                                  ByVal dtTimeOnGroundClockUpdateTimestamp As DateTime, _
                                  ByVal dtTimeOnGroundBenchUpdateTimestamp As DateTime, _
                                  ByVal lngTimeOnGroundGameTimeOnField As Long, _
                                  ByVal lngTimeOnGroundGameTimeOnBench As Long, _
                                  ByVal lngTimeOnGroundQuarterTimeOnField As Long, _
                                  ByVal lngTimeOnGroundQuarterTimeOnBench As Long, _
                                  ByVal lngTimeOnGroundQuarter1TimeOnField As Nullable(Of Long), _
                                  ByVal lngTimeOnGroundQuarter1TimeOnBench As Nullable(Of Long), _
                                  ByVal intTimeOnGroundQuarter1BenchCount As Nullable(Of Integer), _
                                  ByVal intTimeOnGroundQuarter1Interchange As Nullable(Of Integer), _
                                  ByVal lngTimeOnGroundQuarter2TimeOnField As Nullable(Of Long), _
                                  ByVal lngTimeOnGroundQuarter2TimeOnBench As Nullable(Of Long), _
                                  ByVal intTimeOnGroundQuarter2BenchCount As Nullable(Of Integer), _
                                  ByVal intTimeOnGroundQuarter2Interchange As Nullable(Of Integer), _
                                  ByVal lngTimeOnGroundQuarter3TimeOnField As Nullable(Of Long), _
                                  ByVal lngTimeOnGroundQuarter3TimeOnBench As Nullable(Of Long), _
                                  ByVal intTimeOnGroundQuarter3BenchCount As Nullable(Of Integer), _
                                  ByVal intTimeOnGroundQuarter3Interchange As Nullable(Of Integer), _
                                  ByVal lngTimeOnGroundQuarter4TimeOnField As Nullable(Of Long), _
                                  ByVal lngTimeOnGroundQuarter4TimeOnBench As Nullable(Of Long), _
                                  ByVal intTimeOnGroundQuarter4BenchCount As Nullable(Of Integer), _
                                  ByVal intTimeOnGroundQuarter4Interchange As Nullable(Of Integer), _
                                  ByVal lngTimeOnGroundLastTimeOnBench As Long, _
                                  ByVal lngTimeOnGroundCurrentTime As Long, _
                                  ByVal blnTimeOnGroundCurrentlyOnBench As Boolean, _
                                  ByVal intTimeOnGroundBenchCount As Integer, _
                                  ByVal intTimeOnGroundInterchange As Integer, _
                                  ByVal intTimeOnGroundHealthState As Integer, _
                                  ByVal intTimeOnGroundFlashingState As Integer, _
                                  ByVal blnTimeOnGroundCurrentlyOnBenchLast As Boolean) As Guid

        '-----------------------------------------------------------------------------------------------------------------
        'purpose: insert record using specified field values
        'inputs: field values of the detail table record to be created
        'returns: unique ID of the record added to the table
        '-----------------------------------------------------------------------------------------------------------------

        Dim strSQL As String
        ' Holds the key for the new row. It is filled just before the connection opens and
        ' returned only after the whole Try block finishes, so a caller never receives the key of
        ' a row that failed to be written.
        Dim guidID As Guid

        ' Every failure inside this block leaves by an exception, so the Return below is reached
        ' only after the INSERT has run without error.
        Try

            ' The column list and the VALUES list must stay in the same order, with one
            ' placeholder per column. Adding a column means adding it to both lists and binding a
            ' parameter of the same name below. Values are bound as parameters rather than joined
            ' into this text.
            strSQL = _
             "INSERT INTO [tTimeOnGround] " & _
             "([TimeOnGroundID], " & _
             "[ClubID], " & _
             "[PlayerID], " & _
             "[GameDayID], " & _
             "[TimeOnGroundClockUpdateTimestamp], " & _
             "[TimeOnGroundBenchUpdateTimestamp], " & _
             "[TimeOnGroundGameTimeOnField], " & _
             "[TimeOnGroundGameTimeOnBench], " & _
             "[TimeOnGroundQuarterTimeOnField], " & _
             "[TimeOnGroundQuarterTimeOnBench], " & _
             "[TimeOnGroundQuarter1TimeOnField], " & _
             "[TimeOnGroundQuarter1TimeOnBench], " & _
             "[TimeOnGroundQuarter1BenchCount], " & _
             "[TimeOnGroundQuarter1Interchange], " & _
             "[TimeOnGroundQuarter2TimeOnField], " & _
             "[TimeOnGroundQuarter2TimeOnBench], " & _
             "[TimeOnGroundQuarter2BenchCount], " & _
             "[TimeOnGroundQuarter2Interchange], " & _
             "[TimeOnGroundQuarter3TimeOnField], " & _
             "[TimeOnGroundQuarter3TimeOnBench], " & _
             "[TimeOnGroundQuarter3BenchCount], " & _
             "[TimeOnGroundQuarter3Interchange], " & _
             "[TimeOnGroundQuarter4TimeOnField], " & _
             "[TimeOnGroundQuarter4TimeOnBench], " & _
             "[TimeOnGroundQuarter4BenchCount], " & _
             "[TimeOnGroundQuarter4Interchange], " & _
             "[TimeOnGroundLastTimeOnBench], " & _
             "[TimeOnGroundCurrentTime], " & _
             "[TimeOnGroundCurrentlyOnBench], " & _
             "[TimeOnGroundBenchCount], " & _
             "[TimeOnGroundInterchange], " & _
             "[TimeOnGroundHealthState], " & _
             "[TimeOnGroundFlashingState], " & _
             "[TimeOnGroundCurrentlyOnBenchLast]) " & _
             "VALUES " & _
             "(@TimeOnGroundID, " & _
             "@ClubID, " & _
             "@PlayerID, " & _
             "@GameDayID, " & _
             "@TimeOnGroundClockUpdateTimestamp, " & _
             "@TimeOnGroundBenchUpdateTimestamp, " & _
             "@TimeOnGroundGameTimeOnField, " & _
             "@TimeOnGroundGameTimeOnBench, " & _
             "@TimeOnGroundQuarterTimeOnField, " & _
             "@TimeOnGroundQuarterTimeOnBench, " & _
             "@TimeOnGroundQuarter1TimeOnField, " & _
             "@TimeOnGroundQuarter1TimeOnBench, " & _
             "@TimeOnGroundQuarter1BenchCount, " & _
             "@TimeOnGroundQuarter1Interchange, " & _
             "@TimeOnGroundQuarter2TimeOnField, " & _
             "@TimeOnGroundQuarter2TimeOnBench, " & _
             "@TimeOnGroundQuarter2BenchCount, " & _
             "@TimeOnGroundQuarter2Interchange, " & _
             "@TimeOnGroundQuarter3TimeOnField, " & _
             "@TimeOnGroundQuarter3TimeOnBench, " & _
             "@TimeOnGroundQuarter3BenchCount, " & _
             "@TimeOnGroundQuarter3Interchange, " & _
             "@TimeOnGroundQuarter4TimeOnField, " & _
             "@TimeOnGroundQuarter4TimeOnBench, " & _
             "@TimeOnGroundQuarter4BenchCount, " & _
             "@TimeOnGroundQuarter4Interchange, " & _
             "@TimeOnGroundLastTimeOnBench, " & _
             "@TimeOnGroundCurrentTime, " & _
             "@TimeOnGroundCurrentlyOnBench, " & _
             "@TimeOnGroundBenchCount, " & _
             "@TimeOnGroundInterchange, " & _
             "@TimeOnGroundHealthState, " & _
             "@TimeOnGroundFlashingState, " & _
             "@TimeOnGroundCurrentlyOnBenchLast)"

            ' The key is created here in code, not by the database, so it is known before the
            ' INSERT and can be returned without reading anything back. Each call makes a new
            ' GUID, so two calls with identical values produce two separate rows.
            guidID = System.Guid.NewGuid

            ' The connection is disposed at End Using whether the INSERT succeeds or throws, which
            ' releases it on the error path as well.
            Using ocnDB As New SqlClient.SqlConnection(g_strConnectionString)

                ' Open is inside the Try, so a connection failure, such as a bad connection string
                ' or an unreachable server, is also reported through the wrapped
                ' ApplicationException.
                ocnDB.Open()

                ' The command is disposed before the connection, because its Using block ends
                ' first.
                Using ocmDB As New SqlClient.SqlCommand(strSQL, ocnDB)

                    ' Limits the wait for the INSERT to 5 seconds. A slower statement raises a
                    ' timeout SqlException, which the generic Catch below wraps.
                    ocmDB.CommandTimeout = 5

                    ' SqlClient matches parameters by name, so the order of these Add calls need
                    ' not follow the column order, but each name must match a placeholder in
                    ' strSQL exactly.
                    ocmDB.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidID
                    ocmDB.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                    ocmDB.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                    ocmDB.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                    ' DateTime2 accepts the full .NET DateTime range and precision, so a value
                    ' such as DateTime.MinValue is stored rather than rejected as it would be by
                    ' the older DateTime type.
                    ocmDB.Parameters.Add("@TimeOnGroundClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundClockUpdateTimestamp
                    ocmDB.Parameters.Add("@TimeOnGroundBenchUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundBenchUpdateTimestamp
                    ' The game totals and current-quarter totals are non-nullable Long values and
                    ' are always sent as numbers, 0 included.
                    ocmDB.Parameters.Add("@TimeOnGroundGameTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnField
                    ocmDB.Parameters.Add("@TimeOnGroundGameTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnBench
                    ocmDB.Parameters.Add("@TimeOnGroundQuarterTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnField
                    ocmDB.Parameters.Add("@TimeOnGroundQuarterTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnBench

                    ' A Nullable with no value boxes to Nothing, and SqlClient treats a parameter
                    ' whose Value is Nothing as not supplied, which makes the INSERT fail.
                    ' DBNull.Value is sent instead so the column is stored as NULL. For example,
                    ' Nothing here stores NULL while 0 stores 0, so the two stay distinguishable.
                    If lngTimeOnGroundQuarter1TimeOnField Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        ' With a value present, the Nullable boxes to its underlying Long, which
                        ' the BigInt parameter takes as is.
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnField
                    End If

                    If lngTimeOnGroundQuarter1TimeOnBench Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnBench
                    End If

                    ' Counts use SqlDbType.Int to match Nullable(Of Integer). The same
                    ' Nothing-to-DBNull rule applies to every quarter value from here through
                    ' quarter 4.
                    If intTimeOnGroundQuarter1BenchCount Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter1BenchCount
                    End If


                    If intTimeOnGroundQuarter1Interchange Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter1Interchange
                    End If


                    ' Quarter 2 repeats the quarter 1 pattern. Each of its four values becomes
                    ' NULL or a number independently, so a row may hold, say, a field time of 300
                    ' with a NULL bench count.
                    If lngTimeOnGroundQuarter2TimeOnField Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnField
                    End If


                    If lngTimeOnGroundQuarter2TimeOnBench Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnBench
                    End If


                    If intTimeOnGroundQuarter2BenchCount Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter2BenchCount
                    End If


                    If intTimeOnGroundQuarter2Interchange Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter2Interchange
                    End If


                    ' Quarter 3 repeats the same independent NULL-or-value handling, with BigInt
                    ' for times and Int for counts.
                    If lngTimeOnGroundQuarter3TimeOnField Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnField
                    End If


                    If lngTimeOnGroundQuarter3TimeOnBench Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnBench
                    End If


                    If intTimeOnGroundQuarter3BenchCount Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter3BenchCount
                    End If


                    If intTimeOnGroundQuarter3Interchange Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter3Interchange
                    End If


                    ' Quarter 4 completes the sixteen nullable quarter values; the four quarters
                    ' share no checks, so any mix of filled and empty quarters is written as
                    ' given.
                    If lngTimeOnGroundQuarter4TimeOnField Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnField
                    End If


                    If lngTimeOnGroundQuarter4TimeOnBench Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnBench
                    End If


                    If intTimeOnGroundQuarter4BenchCount Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter4BenchCount
                    End If


                    If intTimeOnGroundQuarter4Interchange Is Nothing Then
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ocmDB.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter4Interchange
                    End If

                    ' The remaining eight values are not nullable, so each is bound directly and
                    ' can never be stored as NULL by this method.
                    ocmDB.Parameters.Add("@TimeOnGroundLastTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundLastTimeOnBench
                    ocmDB.Parameters.Add("@TimeOnGroundCurrentTime", SqlDbType.BigInt).Value = lngTimeOnGroundCurrentTime
                    ' Boolean maps to Bit, so True is stored as 1 and False as 0.
                    ocmDB.Parameters.Add("@TimeOnGroundCurrentlyOnBench", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBench
                    ocmDB.Parameters.Add("@TimeOnGroundBenchCount", SqlDbType.Int).Value = intTimeOnGroundBenchCount
                    ocmDB.Parameters.Add("@TimeOnGroundInterchange", SqlDbType.Int).Value = intTimeOnGroundInterchange
                    ' The health and flashing states are stored exactly as passed; this method
                    ' applies no range check to either Integer.
                    ocmDB.Parameters.Add("@TimeOnGroundHealthState", SqlDbType.Int).Value = intTimeOnGroundHealthState
                    ocmDB.Parameters.Add("@TimeOnGroundFlashingState", SqlDbType.Int).Value = intTimeOnGroundFlashingState
                    ' Stored as a second Bit column, separate from TimeOnGroundCurrentlyOnBench,
                    ' so the two flags can hold different values in the same row.
                    ocmDB.Parameters.Add("@TimeOnGroundCurrentlyOnBenchLast", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBenchLast

                    ' Runs the INSERT once. The affected-row count it returns is not examined, so
                    ' success here means only that no exception was raised.
                    ocmDB.ExecuteNonQuery()

                End Using
                ' Reached only when ExecuteNonQuery did not throw. On the error path the
                ' connection is closed by the Using block's disposal instead.
                ocnDB.Close()

            End Using

        Catch Exc As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown unchanged rather than wrapped, so it keeps its
            ' own type for any code that handles thread aborts.
            Throw
        Catch Exc As Exception
            ' Any other failure, such as a failed Open, a timeout or a key or constraint
            ' violation, is wrapped with the method and table name in the message. The original
            ' exception is kept as InnerException so its details and SQL error numbers remain
            ' available.
            Throw New System.ApplicationException("clsDbtTimeOnGround.Insert: Error inserting record to table ""tTimeOnGround"": " & Exc.Message, Exc)
        End Try

        ' Returns the GUID created before the insert, which is the TimeOnGroundID of the row just
        ' written; callers can use it to find or update that row later.
        Return guidID

    End Function

End Class
