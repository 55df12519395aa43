' Writes changes to one row of the tTimeOnGround table, the row whose TimeOnGroundID matches the
' given Guid, using a SqlConnection supplied by the caller. The first Update overload overwrites
' every column from typed arguments and sends a missing per-quarter value as DBNull. The second
' overload builds its SET list from whatever SqlParameter objects the caller passes, taking each
' column name from the parameter name. Both run one parameterised UPDATE with a five-second
' timeout and let a ThreadAbortException pass through unchanged. Any other failure is wrapped in
' an ApplicationException that names the method and the table. Neither overload opens or closes
' the connection, so ExecuteNonQuery needs the caller to pass one that is already open.
Option Explicit On
Option Strict On

Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region "Methods"

#Region "UPDATE"

  ''' <summary>
  ''' Updates a record in the tTimeOnGround table.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection,
                           ByVal guidTimeOnGroundID As Guid,
                           ByVal guidClubID As Guid,
                           ByVal guidPlayerID As Guid,
                           ByVal guidGameDayID As Guid,
                           ByVal dtTimeOnGroundClockUpdateTimestamp As DateTime,
                           ByVal dtTimeOnGroundBenchUpdateTimestamp As DateTime,
                           ByVal lngTimeOnGroundGameTimeOnField As Long,
                           ByVal lngTimeOnGroundGameTimeOnBench As Long,
                           ByVal lngTimeOnGroundQuarterTimeOnField As Long,
                           ByVal lngTimeOnGroundQuarterTimeOnBench As Long,
                           ByVal lngTimeOnGroundQuarter1TimeOnField As Nullable(Of Long),
                           ByVal lngTimeOnGroundQuarter1TimeOnBench As Nullable(Of Long),
                           ByVal intTimeOnGroundQuarter1BenchCount As Nullable(Of Integer),
                           ByVal intTimeOnGroundQuarter1Interchange As Nullable(Of Integer),
                           ByVal lngTimeOnGroundQuarter2TimeOnField As Nullable(Of Long),
                           ByVal lngTimeOnGroundQuarter2TimeOnBench As Nullable(Of Long),
                           ByVal intTimeOnGroundQuarter2BenchCount As Nullable(Of Integer),
                           ByVal intTimeOnGroundQuarter2Interchange As Nullable(Of Integer),
                           ByVal lngTimeOnGroundQuarter3TimeOnField As Nullable(Of Long),
                           ByVal lngTimeOnGroundQuarter3TimeOnBench As Nullable(Of Long),
                           ByVal intTimeOnGroundQuarter3BenchCount As Nullable(Of Integer),
                           ByVal intTimeOnGroundQuarter3Interchange As Nullable(Of Integer),
                           ByVal lngTimeOnGroundQuarter4TimeOnField As Nullable(Of Long),
                           ByVal lngTimeOnGroundQuarter4TimeOnBench As Nullable(Of Long),
                           ByVal intTimeOnGroundQuarter4BenchCount As Nullable(Of Integer),
                           ByVal intTimeOnGroundQuarter4Interchange As Nullable(Of Integer),
                           ByVal lngTimeOnGroundLastTimeOnBench As Long,
                           ByVal lngTimeOnGroundCurrentTime As Long,
                           ByVal blnTimeOnGroundCurrentlyOnBench As Boolean,
                           ByVal intTimeOnGroundBenchCount As Integer,
                           ByVal intTimeOnGroundInterchange As Integer,
                           ByVal intTimeOnGroundHealthState As Integer,
                           ByVal intTimeOnGroundFlashingState As Integer,
                           ByVal blnTimeOnGroundCurrentlyOnBenchLast As Boolean)

    Dim strSQL As String

    Try

      ' Every column except the key is overwritten, so a caller changing one value must still pass
      ' the current values of all the others. If no row has the given TimeOnGroundID, the
      ' statement affects zero rows and no error is raised.
      strSQL =
          "UPDATE [tTimeOnGround] SET " &
          "[ClubID] = @ClubID, " &
          "[PlayerID] = @PlayerID, " &
          "[GameDayID] = @GameDayID, " &
          "[TimeOnGroundClockUpdateTimestamp] = @TimeOnGroundClockUpdateTimestamp, " &
          "[TimeOnGroundBenchUpdateTimestamp] = @TimeOnGroundBenchUpdateTimestamp, " &
          "[TimeOnGroundGameTimeOnField] = @TimeOnGroundGameTimeOnField, " &
          "[TimeOnGroundGameTimeOnBench] = @TimeOnGroundGameTimeOnBench, " &
          "[TimeOnGroundQuarterTimeOnField] = @TimeOnGroundQuarterTimeOnField, " &
          "[TimeOnGroundQuarterTimeOnBench] = @TimeOnGroundQuarterTimeOnBench, " &
          "[TimeOnGroundQuarter1TimeOnField] = @TimeOnGroundQuarter1TimeOnField, " &
          "[TimeOnGroundQuarter1TimeOnBench] = @TimeOnGroundQuarter1TimeOnBench, " &
          "[TimeOnGroundQuarter1BenchCount] = @TimeOnGroundQuarter1BenchCount, " &
          "[TimeOnGroundQuarter1Interchange] = @TimeOnGroundQuarter1Interchange, " &
          "[TimeOnGroundQuarter2TimeOnField] = @TimeOnGroundQuarter2TimeOnField, " &
          "[TimeOnGroundQuarter2TimeOnBench] = @TimeOnGroundQuarter2TimeOnBench, " &
          "[TimeOnGroundQuarter2BenchCount] = @TimeOnGroundQuarter2BenchCount, " &
          "[TimeOnGroundQuarter2Interchange] = @TimeOnGroundQuarter2Interchange, " &
          "[TimeOnGroundQuarter3TimeOnField] = @TimeOnGroundQuarter3TimeOnField, " &
          "[TimeOnGroundQuarter3TimeOnBench] = @TimeOnGroundQuarter3TimeOnBench, " &
          "[TimeOnGroundQuarter3BenchCount] = @TimeOnGroundQuarter3BenchCount, " &
          "[TimeOnGroundQuarter3Interchange] = @TimeOnGroundQuarter3Interchange, " &
          "[TimeOnGroundQuarter4TimeOnField] = @TimeOnGroundQuarter4TimeOnField, " &
          "[TimeOnGroundQuarter4TimeOnBench] = @TimeOnGroundQuarter4TimeOnBench, " &
          "[TimeOnGroundQuarter4BenchCount] = @TimeOnGroundQuarter4BenchCount, " &
          "[TimeOnGroundQuarter4Interchange] = @TimeOnGroundQuarter4Interchange, " &
          "[TimeOnGroundLastTimeOnBench] = @TimeOnGroundLastTimeOnBench, " &
          "[TimeOnGroundCurrentTime] = @TimeOnGroundCurrentTime, " &
          "[TimeOnGroundCurrentlyOnBench] = @TimeOnGroundCurrentlyOnBench, " &
          "[TimeOnGroundBenchCount] = @TimeOnGroundBenchCount, " &
          "[TimeOnGroundInterchange] = @TimeOnGroundInterchange, " &
          "[TimeOnGroundHealthState] = @TimeOnGroundHealthState, " &
          "[TimeOnGroundFlashingState] = @TimeOnGroundFlashingState, " &
          "[TimeOnGroundCurrentlyOnBenchLast] = @TimeOnGroundCurrentlyOnBenchLast " &
          "WHERE [TimeOnGroundID] = @TimeOnGroundID"

      ' The Using block disposes only the command; the connection stays with the caller and
      ' remains open afterwards.
      Using cmdDB As New SqlClient.SqlCommand(strSQL, scConnection)

        ' The timeout is in seconds. An update that runs longer raises a SqlException, which the
        ' general Catch below wraps.
        cmdDB.CommandTimeout = 5

        ' SqlClient matches named parameters by name, so the order of these Add calls does not
        ' have to follow the order of the columns in the SQL text.
        cmdDB.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID
        cmdDB.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
        cmdDB.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
        cmdDB.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
        ' DateTime2 keeps the full 100-nanosecond precision of a .NET DateTime, whereas the older
        ' datetime type would round the value.
        cmdDB.Parameters.Add("@TimeOnGroundClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundClockUpdateTimestamp
        cmdDB.Parameters.Add("@TimeOnGroundBenchUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundBenchUpdateTimestamp
        ' The time values are stored as BigInt exactly as given; this method applies no unit
        ' conversion or range check.
        cmdDB.Parameters.Add("@TimeOnGroundGameTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnField
        cmdDB.Parameters.Add("@TimeOnGroundGameTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnBench
        cmdDB.Parameters.Add("@TimeOnGroundQuarterTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnField
        cmdDB.Parameters.Add("@TimeOnGroundQuarterTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnBench
        ' Each nullable quarter argument is checked separately because a Nullable with no value
        ' becomes Nothing when boxed. SqlClient treats a parameter whose Value is Nothing as not
        ' supplied, so DBNull.Value is needed to write NULL. For example, if only quarters 1 and 2
        ' carry values, every Quarter3 and Quarter4 column is set to NULL, which clears anything
        ' stored there before.
        If lngTimeOnGroundQuarter1TimeOnField Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          ' With a value present, the Nullable is boxed as its underlying Long, which matches the
          ' BigInt type.
          cmdDB.Parameters.Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnField
        End If
        If lngTimeOnGroundQuarter1TimeOnBench Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnBench
        End If
        If intTimeOnGroundQuarter1BenchCount Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter1BenchCount
        End If
        If intTimeOnGroundQuarter1Interchange Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter1Interchange
        End If
        If lngTimeOnGroundQuarter2TimeOnField Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnField
        End If
        If lngTimeOnGroundQuarter2TimeOnBench Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnBench
        End If
        If intTimeOnGroundQuarter2BenchCount Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter2BenchCount
        End If
        If intTimeOnGroundQuarter2Interchange Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter2Interchange
        End If
        If lngTimeOnGroundQuarter3TimeOnField Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnField
        End If
        If lngTimeOnGroundQuarter3TimeOnBench Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnBench
        End If
        If intTimeOnGroundQuarter3BenchCount Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter3BenchCount
        End If
        If intTimeOnGroundQuarter3Interchange Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter3Interchange
        End If
        If lngTimeOnGroundQuarter4TimeOnField Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnField
        End If
        If lngTimeOnGroundQuarter4TimeOnBench Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnBench
        End If
        If intTimeOnGroundQuarter4BenchCount Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter4BenchCount
        End If
        If intTimeOnGroundQuarter4Interchange Is Nothing Then
          cmdDB.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = System.DBNull.Value
        Else
          cmdDB.Parameters.Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter4Interchange
        End If
        ' From here the running totals and state fields are non-nullable, so they are always
        ' written and can never become NULL through this overload.
        cmdDB.Parameters.Add("@TimeOnGroundLastTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundLastTimeOnBench
        cmdDB.Parameters.Add("@TimeOnGroundCurrentTime", SqlDbType.BigInt).Value = lngTimeOnGroundCurrentTime
        ' Bit parameters take the Boolean directly: True is stored as 1 and False as 0.
        cmdDB.Parameters.Add("@TimeOnGroundCurrentlyOnBench", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBench
        cmdDB.Parameters.Add("@TimeOnGroundBenchCount", SqlDbType.Int).Value = intTimeOnGroundBenchCount
        cmdDB.Parameters.Add("@TimeOnGroundInterchange", SqlDbType.Int).Value = intTimeOnGroundInterchange
        cmdDB.Parameters.Add("@TimeOnGroundHealthState", SqlDbType.Int).Value = intTimeOnGroundHealthState
        cmdDB.Parameters.Add("@TimeOnGroundFlashingState", SqlDbType.Int).Value = intTimeOnGroundFlashingState
        cmdDB.Parameters.Add("@TimeOnGroundCurrentlyOnBenchLast", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBenchLast

        ' The affected-row count returned here is discarded, so a missing row and a successful
        ' update look the same to the caller.
        cmdDB.ExecuteNonQuery()

      End Using

    Catch excpThreadAbort As System.Threading.ThreadAbortException

      ' A bare Throw rethrows the abort with its original stack trace. This keeps it out of the
      ' general Catch below, which would otherwise wrap it in an ApplicationException.
      Throw

    Catch excpAny As Exception

      ' Timeouts, constraint violations, a closed connection and all other failures end up here.
      ' The original exception is kept as InnerException, and its message is added to the text.
      Throw New System.ApplicationException("clsDbtTimeOnGround.Update: Error updating record in table ""tTimeOnGround"": " & excpAny.Message, excpAny)

    End Try

  End Sub

  ''' <summary>
  ''' Updates a record in the tTimeOnGround table.
  ''' </summary>
  ''' <param name="scConnection">The connection to the database</param>
  ''' <param name="guidTimeOnGroundID">The ID for the record being updated</param>
  ''' <param name="aspParams">An array of parameters to update</param>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidTimeOnGroundID As Guid, ByVal ParamArray aspParams() As SqlParameter)

    ' Collects one "[Column] = @Column" fragment per parameter, in the order the caller passed
    ' them.
    Dim aList As New List(Of String)()
    Dim strSQL As String

    Try

      ' Each parameter name without its leading @ is used unchanged as the column name. For
      ' example, @TimeOnGroundHealthState produces "[TimeOnGroundHealthState] =
      ' @TimeOnGroundHealthState", so the name must match a real column exactly.
      For Each p As SqlParameter In aspParams
        ' This check runs inside the Try, so a badly named parameter is reported as the wrapped
        ' ApplicationException from the Catch below. Its message text appears inside the outer
        ' message.
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
        End If
        ' TrimStart removes every leading @, so a name like "@@X" would map to column [X] while
        ' still being referenced as @@X in the SET list.
        aList.Add("[" & p.ParameterName.TrimStart("@"c) & "] = " & p.ParameterName)
      Next

      ' An empty aspParams leaves the SET list blank. The statement then fails at the server and
      ' reaches the caller as the wrapped ApplicationException. The aspParams must not include
      ' @TimeOnGroundID, because that name is added separately below and the command would then
      ' carry it twice.
      strSQL = "UPDATE [tTimeOnGround] SET " & String.Join(", ", aList.ToArray()) & " WHERE [TimeOnGroundID] = @TimeOnGroundID"

      Using cmdDB As New SqlClient.SqlCommand(strSQL, scConnection)

        ' This uses the same five-second limit as the full-row overload, so both overloads fail in
        ' the same way when the server is slow.
        cmdDB.CommandTimeout = 5

        cmdDB.Parameters.Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID
        ' A SqlParameter can belong to only one parameter collection at a time. Callers should
        ' therefore pass fresh parameter objects for each call rather than ones already attached
        ' to another command. The caller must also set each parameter's type and value, including
        ' DBNull.Value for NULL, because they are used here as given.
        cmdDB.Parameters.AddRange(aspParams)

        ' As in the full-row overload, the row count is not checked, so an unknown TimeOnGroundID
        ' completes without error.
        cmdDB.ExecuteNonQuery()

      End Using

    Catch excpThreadAbort As System.Threading.ThreadAbortException

      ' Rethrown unchanged for the same reason as in the full-row overload, so that thread aborts
      ' are not reported as database errors.
      Throw

    Catch excpAny As Exception

      ' The message uses the same prefix as the full-row overload, so the text alone does not show
      ' which overload failed. The InnerException and stack trace do show it.
      Throw New System.ApplicationException("clsDbtTimeOnGround.Update: Error updating record in table ""tTimeOnGround"": " & excpAny.Message, excpAny)

    End Try

  End Sub

#End Region

#End Region

End Class
