' Writes changes to one row of the tTimeOnGround table through parameterized UPDATE statements
' keyed on TimeOnGroundID. The first Update overload overwrites every non-key column from a fixed
' argument list and stores NULL for any quarter value passed as Nothing. The second builds its SET
' list from SqlParameters supplied by the caller, using each parameter name without its "@" as the
' column name. Both open a new connection from g_strConnectionString, give the command 5 seconds,
' and wrap every failure except a thread abort in an ApplicationException. Neither checks the
' affected row count, so an ID that matches no row finishes without error.
Imports SqlDb = System.Data.SqlClient

Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region "Database Update Statements"

    ''' <summary>
    ''' Full-row update: every column except TimeOnGroundID is assigned, including ClubID, PlayerID
    ''' and GameDayID, so a caller changing one value must still pass the current value of all the
    ''' others. Only the sixteen per-quarter values accept Nothing, which stores NULL. Every other
    ''' argument is a plain value type and is always written as given.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidTimeOnGroundID As System.Guid, _
                                       ByVal guidClubID As System.Guid, _
                                       ByVal guidPlayerID As System.Guid, _
                                       ByVal guidGameDayID As System.Guid, _
                                       ByVal dtTimeOnGroundClockUpdateTimestamp As Date, _
                                       ByVal dtTimeOnGroundBenchUpdateTimestamp As Date, _
                                       ByVal lngTimeOnGroundGameTimeOnField As Long, _
                                       ByVal lngTimeOnGroundGameTimeOnBench As Long, _
                                       ByVal lngTimeOnGroundQuarterTimeOnField As Long, _
                                       ByVal lngTimeOnGroundQuarterTimeOnBench As Long, _
                                       ByVal lngTimeOnGroundQuarter1TimeOnField As System.Nullable(Of Long), _
                                       ByVal lngTimeOnGroundQuarter1TimeOnBench As System.Nullable(Of Long), _
                                       ByVal intTimeOnGroundQuarter1BenchCount As System.Nullable(Of Integer), _
                                       ByVal intTimeOnGroundQuarter1Interchange As System.Nullable(Of Integer), _
                                       ByVal lngTimeOnGroundQuarter2TimeOnField As System.Nullable(Of Long), _
                                       ByVal lngTimeOnGroundQuarter2TimeOnBench As System.Nullable(Of Long), _
                                       ByVal intTimeOnGroundQuarter2BenchCount As System.Nullable(Of Integer), _
                                       ByVal intTimeOnGroundQuarter2Interchange As System.Nullable(Of Integer), _
                                       ByVal lngTimeOnGroundQuarter3TimeOnField As System.Nullable(Of Long), _
                                       ByVal lngTimeOnGroundQuarter3TimeOnBench As System.Nullable(Of Long), _
                                       ByVal intTimeOnGroundQuarter3BenchCount As System.Nullable(Of Integer), _
                                       ByVal intTimeOnGroundQuarter3Interchange As System.Nullable(Of Integer), _
                                       ByVal lngTimeOnGroundQuarter4TimeOnField As System.Nullable(Of Long), _
                                       ByVal lngTimeOnGroundQuarter4TimeOnBench As System.Nullable(Of Long), _
                                       ByVal intTimeOnGroundQuarter4BenchCount As System.Nullable(Of Integer), _
                                       ByVal intTimeOnGroundQuarter4Interchange As System.Nullable(Of Integer), _
                                       ByVal lngTimeOnGroundLastTimeOnBench As Long, _
                                       ByVal lngTimeOnGroundCurrentTime As Long, _
                                       ByVal blnTimeOnGroundCurrentlyOnBench As Boolean, _
                                       ByVal intTimeOnGroundBenchCount As Integer, _
                                       ByVal intTimeOnGroundInterchange As Integer, _
                                       ByVal intTimeOnGroundHealthState As Integer, _
                                       ByVal intTimeOnGroundFlashingState As Integer, _
                                       ByVal blnTimeOnGroundCurrentlyOnBenchLast As Boolean)
        ' Put in front of the wrapped error message so the exception names the routine that
        ' failed.
        Const strProcedureName As String = "clsDbtTimeOnGround.Update"

        ' Connection, command setup and execution all sit inside this Try, so an error at any of
        ' those steps reaches the wrapping catch below.
        Try

            ' Define the update query
            Dim _
              strQuery As String = "UPDATE" & " [tTimeOnGround]" & " SET" & " [ClubID] = @ClubID," & " [PlayerID] = @PlayerID," & " [GameDayID] = @GameDayID," & " [TimeOnGroundClockUpdateTimestamp] = @TimeOnGroundClockUpdateTimestamp," & " [TimeOnGroundBenchUpdateTimestamp] = @TimeOnGroundBenchUpdateTimestamp," & " [TimeOnGroundGameTimeOnField] = @TimeOnGroundGameTimeOnField," & " [TimeOnGroundGameTimeOnBench] = @TimeOnGroundGameTimeOnBench," & " [TimeOnGroundQuarterTimeOnField] = @TimeOnGroundQuarterTimeOnField," & " [TimeOnGroundQuarterTimeOnBench] = @TimeOnGroundQuarterTimeOnBench," & " [TimeOnGroundQuarter1TimeOnField] = @TimeOnGroundQuarter1TimeOnField," & " [TimeOnGroundQuarter1TimeOnBench] = @TimeOnGroundQuarter1TimeOnBench," & " [TimeOnGroundQuarter1BenchCount] = @TimeOnGroundQuarter1BenchCount," & " [TimeOnGroundQuarter1Interchange] = @TimeOnGroundQuarter1Interchange," & " [TimeOnGroundQuarter2TimeOnField] = @TimeOnGroundQuarter2TimeOnField," & " [TimeOnGroundQuarter2TimeOnBench] = @TimeOnGroundQuarter2TimeOnBench," & " [TimeOnGroundQuarter2BenchCount] = @TimeOnGroundQuarter2BenchCount," & " [TimeOnGroundQuarter2Interchange] = @TimeOnGroundQuarter2Interchange," & " [TimeOnGroundQuarter3TimeOnField] = @TimeOnGroundQuarter3TimeOnField," & " [TimeOnGroundQuarter3TimeOnBench] = @TimeOnGroundQuarter3TimeOnBench," & " [TimeOnGroundQuarter3BenchCount] = @TimeOnGroundQuarter3BenchCount," & " [TimeOnGroundQuarter3Interchange] = @TimeOnGroundQuarter3Interchange," & " [TimeOnGroundQuarter4TimeOnField] = @TimeOnGroundQuarter4TimeOnField," & " [TimeOnGroundQuarter4TimeOnBench] = @TimeOnGroundQuarter4TimeOnBench," & " [TimeOnGroundQuarter4BenchCount] = @TimeOnGroundQuarter4BenchCount," & " [TimeOnGroundQuarter4Interchange] = @TimeOnGroundQuarter4Interchange," & " [TimeOnGroundLastTimeOnBench] = @TimeOnGroundLastTimeOnBench," & " [TimeOnGroundCurrentTime] = @TimeOnGroundCurrentTime," & " [TimeOnGroundCurrentlyOnBench] = @TimeOnGroundCurrentlyOnBench," & " [TimeOnGroundBenchCount] = @TimeOnGroundBenchCount," & " [TimeOnGroundInterchange] = @TimeOnGroundInterchange," & " [TimeOnGroundHealthState] = @TimeOnGroundHealthState," & " [TimeOnGroundFlashingState] = @TimeOnGroundFlashingState," & " [TimeOnGroundCurrentlyOnBenchLast] = @TimeOnGroundCurrentlyOnBenchLast" & " WHERE [TimeOnGroundID] = @TimeOnGroundID"
            ' The connection is opened per call and disposed by Using even when an exception
            ' leaves the block early.
            Using cnn As New SqlDb.SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlDb.SqlCommand(strQuery, cnn)
                    ' Five seconds instead of the SqlClient default of 30. A blocked or slow
                    ' update raises a timeout SqlException, and the catch turns it into an
                    ' ApplicationException.
                    cmd.CommandTimeout = 5

                    ' Add the parameters
                    cmd.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID
                    ' SqlClient binds these by name to the placeholders in strQuery, so the order
                    ' of the Add calls does not matter, but every name must match its placeholder
                    ' exactly.
                    cmd.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                    cmd.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                    cmd.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
                    ' DateTime2 covers the full range and 100-nanosecond precision of a .NET Date,
                    ' so early values such as the default 0001-01-01 do not overflow when the
                    ' parameter is converted.
                    cmd.Parameters.Add("@TimeOnGroundClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundClockUpdateTimestamp
                    cmd.Parameters.Add("@TimeOnGroundBenchUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundBenchUpdateTimestamp
                    ' BigInt matches the 64-bit Long arguments, so no narrowing happens on the way
                    ' to the server.
                    cmd.Parameters.Add("@TimeOnGroundGameTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnField
                    cmd.Parameters.Add("@TimeOnGroundGameTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnBench
                    cmd.Parameters.Add("@TimeOnGroundQuarterTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnField
                    cmd.Parameters.Add("@TimeOnGroundQuarterTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnBench
                    ' Handle the optional parameter lngTimeOnGroundQuarter1TimeOnField
                    If Not lngTimeOnGroundQuarter1TimeOnField.HasValue Then
                        ' SqlClient treats a parameter whose Value is Nothing as not supplied and
                        ' fails the command. An empty nullable must therefore be sent as
                        ' DBNull.Value to store NULL.
                        cmd.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        ' Boxing a Nullable that has a value yields the plain Long, which the
                        ' BigInt parameter accepts.
                        cmd.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnField
                    End If
                    ' Handle the optional parameter lngTimeOnGroundQuarter1TimeOnBench
                    If Not lngTimeOnGroundQuarter1TimeOnBench.HasValue Then
                        cmd.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnBench
                    End If
                    ' Handle the optional parameter intTimeOnGroundQuarter1BenchCount
                    If Not intTimeOnGroundQuarter1BenchCount.HasValue Then
                        ' Same Nothing-to-DBNull rule as above, with the Int type for the count
                        ' and interchange columns.
                        cmd.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter1BenchCount
                    End If
                    ' Handle the optional parameter intTimeOnGroundQuarter1Interchange
                    If Not intTimeOnGroundQuarter1Interchange.HasValue Then
                        cmd.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter1Interchange
                    End If
                    ' Handle the optional parameter lngTimeOnGroundQuarter2TimeOnField
                    If Not lngTimeOnGroundQuarter2TimeOnField.HasValue Then
                        ' Quarters 2 to 4 repeat the quarter 1 pattern. Each value is checked on
                        ' its own, so a quarter can hold a mix of NULL and set columns.
                        cmd.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnField
                    End If
                    ' Handle the optional parameter lngTimeOnGroundQuarter2TimeOnBench
                    If Not lngTimeOnGroundQuarter2TimeOnBench.HasValue Then
                        cmd.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnBench
                    End If
                    ' Handle the optional parameter intTimeOnGroundQuarter2BenchCount
                    If Not intTimeOnGroundQuarter2BenchCount.HasValue Then
                        cmd.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter2BenchCount
                    End If
                    ' Handle the optional parameter intTimeOnGroundQuarter2Interchange
                    If Not intTimeOnGroundQuarter2Interchange.HasValue Then
                        cmd.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter2Interchange
                    End If
                    ' Handle the optional parameter lngTimeOnGroundQuarter3TimeOnField
                    If Not lngTimeOnGroundQuarter3TimeOnField.HasValue Then
                        ' Quarter 3 values follow the same per-value NULL handling.
                        cmd.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnField
                    End If
                    ' Handle the optional parameter lngTimeOnGroundQuarter3TimeOnBench
                    If Not lngTimeOnGroundQuarter3TimeOnBench.HasValue Then
                        cmd.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnBench
                    End If
                    ' Handle the optional parameter intTimeOnGroundQuarter3BenchCount
                    If Not intTimeOnGroundQuarter3BenchCount.HasValue Then
                        cmd.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter3BenchCount
                    End If
                    ' Handle the optional parameter intTimeOnGroundQuarter3Interchange
                    If Not intTimeOnGroundQuarter3Interchange.HasValue Then
                        cmd.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter3Interchange
                    End If
                    ' Handle the optional parameter lngTimeOnGroundQuarter4TimeOnField
                    If Not lngTimeOnGroundQuarter4TimeOnField.HasValue Then
                        ' Quarter 4 values follow the same per-value NULL handling.
                        cmd.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnField
                    End If
                    ' Handle the optional parameter lngTimeOnGroundQuarter4TimeOnBench
                    If Not lngTimeOnGroundQuarter4TimeOnBench.HasValue Then
                        cmd.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnBench
                    End If
                    ' Handle the optional parameter intTimeOnGroundQuarter4BenchCount
                    If Not intTimeOnGroundQuarter4BenchCount.HasValue Then
                        ' For example, a caller that passes Nothing here and 2 for
                        ' Quarter4Interchange stores NULL in Quarter4BenchCount and 2 in
                        ' Quarter4Interchange.
                        cmd.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter4BenchCount
                    End If
                    ' Handle the optional parameter intTimeOnGroundQuarter4Interchange
                    If Not intTimeOnGroundQuarter4Interchange.HasValue Then
                        cmd.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter4Interchange
                    End If
                    ' From here on the arguments are not nullable, so these columns always receive
                    ' a concrete value and can never be set to NULL through this overload.
                    cmd.Parameters.Add("@TimeOnGroundLastTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundLastTimeOnBench
                    cmd.Parameters.Add("@TimeOnGroundCurrentTime", SqlDbType.BigInt).Value = lngTimeOnGroundCurrentTime
                    ' Bit stores True as 1 and False as 0.
                    cmd.Parameters.Add("@TimeOnGroundCurrentlyOnBench", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBench
                    cmd.Parameters.Add("@TimeOnGroundBenchCount", SqlDbType.Int).Value = intTimeOnGroundBenchCount
                    cmd.Parameters.Add("@TimeOnGroundInterchange", SqlDbType.Int).Value = intTimeOnGroundInterchange
                    cmd.Parameters.Add("@TimeOnGroundHealthState", SqlDbType.Int).Value = intTimeOnGroundHealthState
                    cmd.Parameters.Add("@TimeOnGroundFlashingState", SqlDbType.Int).Value = intTimeOnGroundFlashingState
                    ' Set independently of CurrentlyOnBench above. This method keeps no relation
                    ' between the two flags; the caller decides both.
                    cmd.Parameters.Add("@TimeOnGroundCurrentlyOnBenchLast", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBenchLast

                    ' Execute the query
                    cmd.ExecuteNonQuery()
                End Using
                ' The explicit Close runs only on success. If an exception skips it, End Using
                ' still disposes the connection.
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so callers see the abort itself rather than an
            ' ApplicationException wrapping it.
            Throw
        Catch ex As Exception
            ' The message reads "clsDbtTimeOnGround.Update: Error updating record in table
            ' "tTimeOnGround": " followed by the original message, and the original exception is
            ' kept as InnerException.
            Throw New ApplicationException(strProcedureName & ": Error updating record in table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Sub

    ' Update the table based on parameters in aspParams.
    ' e.g. clsDbtTimeOnGround.Update(SomeGuid, _
    '          New SqlDb.SqlParameter("@TimeOnGroundColumn1", strNewValue), _
    '          New SqlDb.SqlParameter("@TimeOnGroundColumn1", lngNewValue))
    Friend Shared Sub Update(ByVal guidTimeOnGroundID As System.Guid, ByVal ParamArray aspParams As SqlDb.SqlParameter())
        ' Same name as the full overload, so errors from either overload carry the same prefix.
        Const strProcedureName As String = "clsDbtTimeOnGround.Update"

        ' The "@" check below is inside this Try, so its ApplicationException is caught and
        ' wrapped again, and the caller gets an ApplicationException whose InnerException is the
        ' name error.
        Try

            ' Build the list of columns.
            Dim alstrColumns As New List(Of String)
            ' Traced example: parameters named "@TimeOnGroundBenchCount" and
            ' "@TimeOnGroundHealthState" produce "[TimeOnGroundBenchCount] =
            ' @TimeOnGroundBenchCount, [TimeOnGroundHealthState] = @TimeOnGroundHealthState". With
            ' no parameters the SET list is empty, the statement does not parse, and the resulting
            ' SqlException comes back wrapped.
            For Each sp As SqlDb.SqlParameter In aspParams
                ' Checked for each parameter before any connection is opened, so a bad name costs
                ' no database round trip.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' TrimStart removes every leading "@", and the remainder is bracketed as the
                ' column name, so each parameter must be named after a real column. Two parameters
                ' with the same name put the same column in the SET list twice, which SQL Server
                ' rejects.
                alstrColumns.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            ' Define the update query
            Dim strQuery As String = "UPDATE [tTimeOnGround] SET " & String.Join(", ", alstrColumns.ToArray()) & " WHERE [TimeOnGroundID] = @TimeOnGroundID"
            ' Same per-call connection lifetime as the full overload: it is opened here and
            ' disposed by Using on every path.
            Using gdCnn As New SqlDb.SqlConnection(g_strConnectionString)
                gdCnn.Open()
                ' The ID parameter is added first and the caller's parameters after it. The
                ' caller's SqlParameter objects go into this command's collection as they are, and
                ' AddRange throws if any of them already belongs to another command's collection.
                Using cmd As New SqlDb.SqlCommand(strQuery, gdCnn)
                    ' Same five-second limit as the full overload, with the same conversion of a
                    ' timeout into an ApplicationException.
                    cmd.CommandTimeout = 5

                    ' Add the ID parameter
                    cmd.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID

                    ' Add the other requested parameters.
                    cmd.Parameters.AddRange(aspParams)

                    ' Execute the query
                    cmd.ExecuteNonQuery()
                End Using
                ' As in the full overload, this Close runs only on success, and the Using block
                ' handles the error path.
                gdCnn.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' The thread abort passes through unwrapped here too, matching the full overload.
            Throw
        Catch ex As Exception
            ' Wrapped with the same message format as the full overload, so callers cannot tell
            ' from the prefix which overload failed; the inner exception still holds the original
            ' error.
            Throw New ApplicationException(strProcedureName & ": Error updating record in table ""tTimeOnGround"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

End Class
