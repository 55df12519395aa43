' Reads rows from the tTimeOnGround table into ADO.NET containers through shared, stateless
' methods that each take a SqlConnection from the caller. Every method sends the same 34-column
' SELECT, narrowed either by the TimeOnGroundID key or by a WHERE clause built from the names of
' the SqlParameters passed in, and some methods also append a checked ORDER BY text. Results land
' in a DataSet table named "tTimeOnGround", except in GetDataRow, which fills a typed table and
' returns only its first row. Each command has a five-second timeout. Thread aborts pass through
' untouched, and every other failure is rethrown as an ApplicationException that wraps the
' original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region "Standard 'GetDataSet...' Functions"

  ''' <summary>
  ''' Returns the rows that match every parameter, where each parameter names a column. A String
  ''' Value becomes a LIKE test, and any other value becomes an equality test. Passing no parameters
  ''' leaves out the WHERE and returns the whole table.
  ''' </summary>
  Friend Shared Function GetDataSetLike( _
                          ByVal scConnection As SqlConnection, _
                          ByVal ParamArray aspParams() As SqlParameter) As DataSet
    Try
      ' Collects one condition per parameter, in the order the parameters were passed, so the
      ' generated WHERE lists them in that same order.
      Dim lstrFilters As New List(Of String)
      Dim strSQL As String

      strSQL = _
          "SELECT [TimeOnGroundID], " & _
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
            "[TimeOnGroundCurrentlyOnBenchLast] " & _
        "FROM [tTimeOnGround]"

      ' For example, "@ClubID" holding a Guid and "@TimeOnGroundHealthState" holding "A%" give "
      ' WHERE [ClubID] = @ClubID AND [TimeOnGroundHealthState] LIKE @TimeOnGroundHealthState". The
      ' column is the parameter name with its '@' stripped, so the name must match a column of
      ' tTimeOnGround or the server rejects the query.
      For Each prmThis As SqlParameter In aspParams
        ' The check runs before anything is sent to the server. A name such as "ClubID" throws
        ' here, and the catch at the end wraps this ApplicationException inside another one.
        If prmThis.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmThis.ParameterName)

        ' Because the test uses LIKE, any % and _ in the string act as wildcards. A DBNull.Value
        ' is not a String, so it falls to "=", which matches no rows under SQL Server's default
        ' handling of NULL comparisons.
        If (TypeOf (prmThis.Value) Is String) Then
          lstrFilters.Add("[" & prmThis.ParameterName.Trim("@"c) & "] LIKE " & prmThis.ParameterName)
        Else
          lstrFilters.Add("[" & prmThis.ParameterName.Trim("@"c) & "] = " & prmThis.ParameterName)
        End If
      Next

      ' The conditions are joined with AND, so a row must satisfy every parameter. With an empty
      ' list the statement stays unfiltered.
      If lstrFilters.Count > 0 Then strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")

      Using scmCommand As New SqlCommand(strSQL, scConnection)
        ' The timeout is in seconds. A slower query raises a SqlException, which the catch below
        ' wraps.
        scmCommand.CommandTimeout = 5
        ' AddRange attaches the caller's own parameter objects rather than copies. A SqlParameter
        ' can sit in only one parameter collection at a time, so callers should create fresh
        ' parameters for each call instead of reusing ones already passed in.
        scmCommand.Parameters.AddRange(aspParams)

        'Create the DataAdapter & DataSet:
        Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
          ' Fill opens the connection if it is closed and closes it again afterwards, but it
          ' leaves an already open connection open. The rows go into a table named
          ' "tTimeOnGround", which is the name callers use to look them up.
          Dim dsDataSet As New DataSet

          'Fill the DataSet.
          sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")

          ' Returning from inside the Using blocks disposes the adapter and the command first. The
          ' DataSet holds its own copy of the rows and stays usable after that.
          Return dsDataSet
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      ' Rethrowing the abort unchanged keeps its original type, so callers do not see it wrapped
      ' as an ApplicationException.
      Throw
    Catch ex As Exception
      ' The original exception is kept as InnerException, so the SqlException details such as
      ' number and line are still reachable.
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Builds the same filter as GetDataSetLike and then appends the caller's ORDER BY text after the
  ''' WHERE. SQL Server requires ORDER BY to come last, which is why the two steps run in this
  ''' order.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort( _
                          ByVal strOrderBy As String, _
                          ByVal scConnection As SqlConnection, _
                          ByVal ParamArray aspParams() As SqlParameter) As DataSet
    Try
      Dim lstrFilters As New List(Of String)
      Dim strSQL As String

      strSQL = _
          "SELECT [TimeOnGroundID], " & _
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
            "[TimeOnGroundCurrentlyOnBenchLast] " & _
        "FROM [tTimeOnGround]"

      For Each prmThis As SqlParameter In aspParams
        If prmThis.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmThis.ParameterName)

        If (TypeOf (prmThis.Value) Is String) Then
          lstrFilters.Add("[" & prmThis.ParameterName.Trim("@"c) & "] LIKE " & prmThis.ParameterName)
        Else
          lstrFilters.Add("[" & prmThis.ParameterName.Trim("@"c) & "] = " & prmThis.ParameterName)
        End If
      Next

      ' The WHERE has to be added before the ORDER BY, because the sort clause is appended to the
      ' end of strSQL.
      If lstrFilters.Count > 0 Then strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")
      ' Only column names, each optionally followed by ASC or DESC, pass. "[PlayerID]
      ' DESC, [GameDayID]" is accepted, while anything with a quote, semicolon, dash,
      ' parenthesis or other word is rejected. An empty string also passes and leaves the ORDER BY
      ' out. Nothing makes IsMatch throw.
      If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
      ' Trim turns text that is only whitespace into "", which the pattern also accepts, so such
      ' input adds no ORDER BY at all. For example, "[GameDayID] DESC" produces "... ORDER BY
      ' [GameDayID] DESC".
      If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy

      Using scmCommand As New SqlCommand(strSQL, scConnection)
        scmCommand.CommandTimeout = 5
        scmCommand.Parameters.AddRange(aspParams)

        'Create the DataAdapter & DataSet:
        Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
          Dim dsDataSet As New DataSet

          'Fill the DataSet.
          sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")

          Return dsDataSet
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' The message text names GetDataSet, just as in the three other GetDataSet methods, so the
      ' log prefix alone does not show which of them failed.
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Looks up rows by TimeOnGroundID. The returned DataSet always contains the "tTimeOnGround"
  ''' table, which is empty when no row has that ID. Guid.Empty is sent like any other value.
  ''' </summary>
  Friend Shared Function GetDataSet( _
              ByVal scConnection As SqlConnection, _
              ByVal guidTimeOnGroundID As Guid) As DataSet
    'Create a DataSet based on the data passed in.
    Try
      ' The only variable input is the bound parameter, so this statement text is the same on
      ' every call.
      Dim strSQL As String

      strSQL = _
          "SELECT [TimeOnGroundID], " & _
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
            "[TimeOnGroundCurrentlyOnBenchLast] " & _
        "FROM [tTimeOnGround] " & _
        "WHERE [TimeOnGroundID] = @TimeOnGroundID"

      Using scmCommand As New SqlCommand(strSQL, scConnection)
        scmCommand.CommandTimeout = 5
        ' AddWithValue infers the UniqueIdentifier SQL type from the Guid argument, so no explicit
        ' type is needed.
        scmCommand.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)

        'Create the DataAdapter & DataSet:
        Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
          Dim dsDataSet As New DataSet

          'Fill the DataSet.
          sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")

          Return dsDataSet
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Does the same keyed lookup as GetDataSet but sorts the result by the caller's ORDER BY text,
  ''' or leaves it unsorted when that text is blank.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
          ByVal strOrderBy As String, _
              ByVal scConnection As SqlConnection, _
              ByVal guidTimeOnGroundID As Guid) As DataSet
    'Create a DataSet based on the data passed in.
    Try
      Dim strSQL As String

      ' The text is checked before the SQL is built, using the same pattern as GetDataSetLikeSort.
      ' If strOrderBy is Nothing, Regex.IsMatch throws ArgumentNullException, and the catch below
      ' wraps that exception.
      If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)

      ' The If operator appends " ORDER BY " plus the text only when the trimmed text is not
      ' empty. For example, "[ClubID]" yields "... WHERE [TimeOnGroundID] = @TimeOnGroundID ORDER
      ' BY [ClubID]".
      strSQL = _
          "SELECT [TimeOnGroundID], " & _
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
            "[TimeOnGroundCurrentlyOnBenchLast] " & _
        "FROM [tTimeOnGround] " & _
        "WHERE [TimeOnGroundID] = @TimeOnGroundID" & _
        If(Trim(strOrderBy) = "", "", " ORDER BY " & strOrderBy)

      Using scmCommand As New SqlCommand(strSQL, scConnection)
        scmCommand.CommandTimeout = 5
        scmCommand.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)

        'Create the DataAdapter & DataSet:
        Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
          Dim dsDataSet As New DataSet

          'Fill the DataSet.
          sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")

          Return dsDataSet
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' This failure also reports itself as GetDataSet, in the same way as the unsorted keyed
      ' lookup.
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region " Standard 'GetRecord...' functions"

  ''' <summary>
  ''' Runs the same keyed query as GetDataSet and returns the same shape of DataSet. Only the method
  ''' name in the error message differs.
  ''' </summary>
  Friend Shared Function GetRecord( _
            ByVal scConnection As SqlConnection, _
            ByVal guidTimeOnGroundID As Guid) As DataSet
    Try
      Dim strSQL As String

      strSQL = _
          "SELECT [TimeOnGroundID], " & _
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
            "[TimeOnGroundCurrentlyOnBenchLast] " & _
        "FROM [tTimeOnGround] " & _
        "WHERE [TimeOnGroundID] = @TimeOnGroundID"

      ' Disposing the command at the end of the Using block does not close the connection, which
      ' stays under the caller's control.
      Using scmCommand As New SqlCommand(strSQL, scConnection)
        scmCommand.CommandTimeout = 5
        scmCommand.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)

        'Create the DataAdapter & DataSet:
        Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
          Dim dsDataSet As New DataSet

          'Fill the DataSet.
          sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")

          Return dsDataSet
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbtTimeOnGround.GetRecord: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Filters on every parameter with "=", even when the value is a String. A value of "A%"
  ''' therefore matches only the literal text "A%", not values that start with A. GetRecordLike is
  ''' the wildcard counterpart.
  ''' </summary>
  Friend Shared Function GetRecord( _
          ByVal scConnection As SqlConnection, _
          ByVal ParamArray aspParams() As SqlParameter) As DataSet
    Try
      Dim lstrFilters As New List(Of String)
      Dim strSQL As String

      strSQL = _
          "SELECT [TimeOnGroundID], " & _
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
            "[TimeOnGroundCurrentlyOnBenchLast] " & _
        "FROM [tTimeOnGround]"

      For Each prmThis As SqlParameter In aspParams
        ' A name without its leading '@' is rejected before any SQL is sent, exactly as in the
        ' LIKE variants.
        If prmThis.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmThis.ParameterName)
        ' For example, "@PlayerID" gives "[PlayerID] = @PlayerID". Trim removes '@' from both ends
        ' of the name, so only the bare column name ends up inside the brackets.
        lstrFilters.Add("[" & prmThis.ParameterName.Trim("@"c) & "] = " & prmThis.ParameterName)
      Next

      ' With no parameters the whole table is returned, in the same way as GetDataSetLike.
      If lstrFilters.Count > 0 Then strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")

      Using scmCommand As New SqlCommand(strSQL, scConnection)
        scmCommand.CommandTimeout = 5
        scmCommand.Parameters.AddRange(aspParams)

        'Create the DataAdapter & DataSet:
        Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
          Dim dsDataSet As New DataSet

          'Fill the DataSet.
          sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")

          Return dsDataSet
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbtTimeOnGround.GetRecord: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Builds the same LIKE-or-equals filter as GetDataSetLike and returns the same DataSet shape,
  ''' but its error message carries the GetRecord prefix.
  ''' </summary>
  Friend Shared Function GetRecordLike( _
          ByVal scConnection As SqlConnection, _
          ByVal ParamArray aspParams() As SqlParameter) As DataSet
    Try
      Dim lstrFilters As New List(Of String)
      Dim strSQL As String

      strSQL = _
          "SELECT [TimeOnGroundID], " & _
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
            "[TimeOnGroundCurrentlyOnBenchLast] " & _
        "FROM [tTimeOnGround]"

      For Each prmThis As SqlParameter In aspParams
        If prmThis.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmThis.ParameterName)

        ' The choice between LIKE and "=" depends only on the runtime type of Value, not on the
        ' SqlDbType set on the parameter.
        If (TypeOf (prmThis.Value) Is String) Then
          lstrFilters.Add("[" & prmThis.ParameterName.Trim("@"c) & "] LIKE " & prmThis.ParameterName)
        Else
          lstrFilters.Add("[" & prmThis.ParameterName.Trim("@"c) & "] = " & prmThis.ParameterName)
        End If
      Next

      If lstrFilters.Count > 0 Then strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")

      Using scmCommand As New SqlCommand(strSQL, scConnection)
        scmCommand.CommandTimeout = 5
        scmCommand.Parameters.AddRange(aspParams)

        'Create the DataAdapter & DataSet:
        Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
          Dim dsDataSet As New DataSet

          'Fill the DataSet.
          sdaDataAdapter.Fill(dsDataSet, "tTimeOnGround")

          Return dsDataSet
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' Failures here are reported under the GetRecord name, so in logs they cannot be told apart
      ' from the two GetRecord overloads.
      Throw New ApplicationException("clsDbtTimeOnGround.GetRecord: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region " 'GetDataRow' function"

  ''' <summary>
  ''' Reads tTimeOnGround with no WHERE clause inside the caller's transaction and returns the first
  ''' row as a typed clsDrtTimeOnGround. It returns Nothing when the table has no rows.
  ''' </summary>
  Friend Shared Function GetDataRow( _
          ByVal scConnection As SqlConnection, _
          ByVal stTransaction As SqlTransaction) As clsDrtTimeOnGround
    ' Starts as Nothing and stays that way unless the filled table has at least one row, which is
    ' what lets an empty table come back as Nothing instead of an error.
    Dim drData As clsDrtTimeOnGround = Nothing
    Dim strSQL As String
    Try
      strSQL = _
          "SELECT [TimeOnGroundID], " & _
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
            "[TimeOnGroundCurrentlyOnBenchLast] " & _
        "FROM [tTimeOnGround]"
      'Create the Command and DataAdapter.
      Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        ' The transaction is passed to the command's constructor. While the connection has a
        ' pending transaction, SqlCommand refuses to run unless it is given that transaction, and
        ' the transaction must belong to scConnection.
        scmCommand.CommandTimeout = 5

        'Create the DataAdapter & DataTable.
        Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
          ' The typed table is filled directly, so no table name is passed to Fill. The selected
          ' columns are matched to the table's columns by name.
          Using dtData As New clsDttTimeOnGround

            'Fill the DataTable.
            sdaDataAdapter.Fill(dtData)

            ' Only the first row is kept and the rest are discarded. The query has no ORDER BY, so
            ' which row comes first is left to the server.
            If dtData.Rows.Count > 0 Then
              drData = CType(dtData.Rows(0), clsDrtTimeOnGround)
            End If
          End Using
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' The transaction is left as it was, so committing or rolling back after this exception
      ' remains the caller's job.
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataRow: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)
    End Try
    ' The return sits after the Try block, so both the found-row path and the empty-table path,
    ' which leaves drData as Nothing, leave the method here.
    Return drData
  End Function

#End Region

End Class
