' Reads rows of the tTimeOnGround table, either into the typed table clsDttTimeOnGround or into a
' plain DataSet whose single table is named "tTimeOnGround". Every method builds a SELECT with the
' same column list and runs it on the caller's connection and transaction with a five-second
' timeout. Optional SqlParameters are turned into a WHERE clause by using each parameter's name,
' minus the '@', as the column name. The sort variants append ORDER BY text only after
' CheckOrderBy has accepted it. All failures come back as an ApplicationException wrapping the
' original, except ThreadAbortException, which passes through unchanged.
Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region "Typed DataTable"

  Friend Shared Function GetDataTableLike( _
   ByVal scConnection As System.Data.SqlClient.SqlConnection, _
   ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
   ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
  ) As clsDttTimeOnGround
    Try
      ' Collects one condition per parameter, in the order the parameters were passed, and is
      ' joined with AND below.
      Dim lsWhere As New List(Of String)
      Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " & _
       "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], " & _
       "[TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], " & _
       "[TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], " & _
       "[TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], " & _
       "[TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], " & _
       "[TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " & _
       "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], " & _
       "[TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

      ' The parameter name doubles as the column name, so "@ClubID" must name a real column of
      ' tTimeOnGround; otherwise SQL Server rejects the query when Fill runs.
      For Each sp As System.Data.SqlClient.SqlParameter In aspParams
        ' Runs before any SQL is sent, but inside the Try, so the caller receives this message
        ' wrapped by the general catch below, with the table error prefix in front of it.
        If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' Nothing and DBNull.Value are not Strings, so they take the '=' branch. Under SQL
        ' Server's default ANSI_NULLS setting, '= NULL' matches no rows.
        If TypeOf sp.Value Is String Then
          ' Trim("@"c) strips '@' from both ends of the name, so "@ClubID" becomes the column text
          ' "[ClubID]" while the placeholder keeps its '@'.
          lsWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
        Else
          lsWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next
      ' An empty parameter array leaves strSQL without a WHERE clause, so the query returns every
      ' row of the table.
      If lsWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lsWhere.ToArray, " AND ")
      Using scmdData As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        ' Five seconds is short for a full-table read. A slower query raises a timeout
        ' SqlException, which surfaces as the wrapped ApplicationException.
        scmdData.CommandTimeout = 5
        ' Attaches the caller's own parameter objects, so each placeholder written into the WHERE
        ' text gets its value. A SqlParameter that already belongs to another command's collection
        ' makes AddRange throw.
        scmdData.Parameters.AddRange(aspParams)
        Using sdaData As New System.Data.SqlClient.SqlDataAdapter(scmdData)
          ' The typed table supplies the schema, and the adapter fills it by matching result
          ' column names to its columns.
          Dim dtData As New clsDttTimeOnGround
          ' If the connection is closed, Fill opens it and closes it again afterwards; an already
          ' open connection is left open.
          sdaData.Fill(dtData)
          Return dtData
        End Using
      End Using
    Catch exp As System.Threading.ThreadAbortException
      ' Rethrown as is, so a thread abort reaches the caller as itself rather than being wrapped
      ' like an ordinary data error.
      Throw
    Catch exp As System.Exception
      ' All four typed-table methods use the same "GetDataTable" prefix. The original exception,
      ' kept as InnerException, and its stack trace show which query failed.
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & exp.Message, exp)
    End Try
  End Function

  ''' <summary>
  ''' Same filtering as GetDataTableLike (LIKE for strings, '=' otherwise), with rows ordered by
  ''' strOrderBy. Passing Nothing or an invalid sort string raises an exception instead of returning
  ''' unsorted rows.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort( _
   ByVal strOrderBy As String, _
   ByVal scConnection As System.Data.SqlClient.SqlConnection, _
   ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
   ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
  ) As clsDttTimeOnGround
    Try
      Dim lsWhere As New List(Of String)
      Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " & _
       "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], " & _
       "[TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], " & _
       "[TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], " & _
       "[TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], " & _
       "[TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], " & _
       "[TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " & _
       "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], " & _
       "[TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

      ' Each parameter gives one condition, with the column name taken from the parameter name as
      ' in GetDataTableLike.
      For Each sp As System.Data.SqlClient.SqlParameter In aspParams
        ' This check happens before the SQL is built, so a bad name fails before anything reaches
        ' the server.
        If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        If TypeOf sp.Value Is String Then
          lsWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
        Else
          lsWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next
      ' The WHERE clause must come before ORDER BY, which is why the sort text is appended only
      ' after this line.
      If lsWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lsWhere.ToArray, " AND ")
      ' CheckOrderBy throws on a rejected sort string, before any command is created. The
      ' exception is wrapped by the catch below like any other error.
      strSQL = strSQL & " ORDER BY " & CheckOrderBy(strOrderBy)
      Using scmdData As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scmdData.CommandTimeout = 5
        ' The parameters are attached unchanged; their names must match the placeholders written
        ' into the WHERE text above.
        scmdData.Parameters.AddRange(aspParams)
        Using sdaData As New System.Data.SqlClient.SqlDataAdapter(scmdData)
          Dim dtData As New clsDttTimeOnGround
          ' Rows arrive in the order given by the validated ORDER BY text.
          sdaData.Fill(dtData)
          Return dtData
        End Using
      End Using
    Catch exp As System.Threading.ThreadAbortException
      Throw
    Catch exp As System.Exception
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & exp.Message, exp)
    End Try
  End Function

  ''' <summary>
  ''' Fetches the rows whose TimeOnGroundID equals the given Guid. If none match, the returned typed
  ''' table is empty rather than Nothing.
  ''' </summary>
  Friend Shared Function GetDataTable( _
   ByVal scConnection As System.Data.SqlClient.SqlConnection, _
   ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
   ByVal guidTimeOnGroundID As System.Guid _
  ) As clsDttTimeOnGround
    Try
      Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " & _
       "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], " & _
       "[TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], " & _
       "[TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], " & _
       "[TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], " & _
       "[TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], " & _
       "[TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " & _
       "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], " & _
       "[TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] WHERE [TimeOnGroundID] = @TimeOnGroundID"

      ' The placeholder @TimeOnGroundID in the SQL text must match the name added on the next
      ' lines.
      Using scmdData As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scmdData.CommandTimeout = 5
        ' AddWithValue infers the parameter type from the Guid. Guid.Empty is sent as an ordinary
        ' value and simply matches whatever row has that ID.
        scmdData.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)
        Using sdaData As New System.Data.SqlClient.SqlDataAdapter(scmdData)
          Dim dtData As New clsDttTimeOnGround
          sdaData.Fill(dtData)
          Return dtData
        End Using
      End Using
    Catch exp As System.Threading.ThreadAbortException
      Throw
    Catch exp As System.Exception
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & exp.Message, exp)
    End Try
  End Function

  ''' <summary>
  ''' Same lookup by TimeOnGroundID as GetDataTable, with the result ordered by strOrderBy after it
  ''' passes CheckOrderBy.
  ''' </summary>
  Friend Shared Function GetDataTableSort( _
   ByVal strOrderBy As String, _
   ByVal scConnection As System.Data.SqlClient.SqlConnection, _
   ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
   ByVal guidTimeOnGroundID As System.Guid _
  ) As clsDttTimeOnGround
    Try
      ' CheckOrderBy runs while this string is being built, inside the Try, so a rejected sort
      ' string is reported through the wrapped ApplicationException.
      Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " & _
       "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], " & _
       "[TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], " & _
       "[TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], " & _
       "[TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], " & _
       "[TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], " & _
       "[TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " & _
       "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], " & _
       "[TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] WHERE [TimeOnGroundID] = @TimeOnGroundID ORDER BY " & CheckOrderBy(strOrderBy)

      Using scmdData As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scmdData.CommandTimeout = 5
        ' The single Guid parameter is the only input that reaches the WHERE clause; the sort text
        ' goes straight into the SQL after validation.
        scmdData.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)
        Using sdaData As New System.Data.SqlClient.SqlDataAdapter(scmdData)
          Dim dtData As New clsDttTimeOnGround
          sdaData.Fill(dtData)
          Return dtData
        End Using
      End Using
    Catch exp As System.Threading.ThreadAbortException
      Throw
    Catch exp As System.Exception
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & exp.Message, exp)
    End Try
  End Function

#End Region

#Region "DataSet"

  ''' <summary>
  ''' Returns every row of tTimeOnGround in a new untyped DataSet. Its column types come from the
  ''' result set, not from clsDttTimeOnGround.
  ''' </summary>
  Friend Shared Function GetDataSet( _
   ByVal scConnection As System.Data.SqlClient.SqlConnection, _
   ByVal stTransaction As System.Data.SqlClient.SqlTransaction _
  ) As System.Data.DataSet
    Try
      Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " & _
       "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], " & _
       "[TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], " & _
       "[TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], " & _
       "[TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], " & _
       "[TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], " & _
       "[TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " & _
       "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], " & _
       "[TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

      Using scmdData As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        ' Same five-second limit as the typed-table methods.
        scmdData.CommandTimeout = 5
        Using sdaData As New System.Data.SqlClient.SqlDataAdapter(scmdData)
          Dim dsData As New System.Data.DataSet
          ' Naming the table lets callers read it as Tables("tTimeOnGround"); without a name, the
          ' adapter would call it "Table".
          sdaData.Fill(dsData, "tTimeOnGround")
          Return dsData
        End Using
      End Using
    Catch exp As System.Threading.ThreadAbortException
      Throw
    Catch exp As System.Exception
      ' The prefix here is "GetDataSet" for all four DataSet methods; the inner exception carries
      ' the original error.
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & exp.Message, exp)
    End Try
  End Function

  ''' <summary>
  ''' Returns every row in an untyped DataSet, ordered by strOrderBy once CheckOrderBy has accepted
  ''' it.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
   ByVal strOrderBy As String, _
   ByVal scConnection As System.Data.SqlClient.SqlConnection, _
   ByVal stTransaction As System.Data.SqlClient.SqlTransaction _
  ) As System.Data.DataSet
    Try
      ' The ORDER BY is added directly after FROM because this variant has no filter.
      Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " & _
       "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], " & _
       "[TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], " & _
       "[TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], " & _
       "[TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], " & _
       "[TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], " & _
       "[TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " & _
       "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], " & _
       "[TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround] ORDER BY " & CheckOrderBy(strOrderBy)
      Using scmdData As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scmdData.CommandTimeout = 5
        Using sdaData As New System.Data.SqlClient.SqlDataAdapter(scmdData)
          Dim dsData As New System.Data.DataSet
          ' The table name "tTimeOnGround" is the same as in the unsorted GetDataSet, so callers
          ' can read either result the same way.
          sdaData.Fill(dsData, "tTimeOnGround")
          Return dsData
        End Using
      End Using
    Catch exp As System.Threading.ThreadAbortException
      Throw
    Catch exp As System.Exception
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & exp.Message, exp)
    End Try
  End Function

  ''' <summary>
  ''' Filters with equality only, unlike the LIKE variants, so a string value must match exactly. A
  ''' call with no parameters resolves to the two-argument GetDataSet overload; both return every
  ''' row.
  ''' </summary>
  Friend Shared Function GetDataSet( _
   ByVal scConnection As System.Data.SqlClient.SqlConnection, _
   ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
   ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
  ) As System.Data.DataSet
    Try
      Dim lsWhere As New List(Of String)
      Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " & _
       "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], " & _
       "[TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], " & _
       "[TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], " & _
       "[TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], " & _
       "[TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], " & _
       "[TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " & _
       "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], " & _
       "[TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

      ' Each parameter gives one condition, and its name without the '@' must be a column of
      ' tTimeOnGround.
      For Each sp As System.Data.SqlClient.SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' Strings are compared with '=' here, so a value holding '%' is matched literally rather
        ' than as a wildcard.
        lsWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
      Next
      ' With no parameters, no WHERE clause is added and the whole table is read.
      If lsWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lsWhere.ToArray, " AND ")
      Using scmdData As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scmdData.CommandTimeout = 5
        ' The caller's parameter objects supply the values for the placeholders generated above.
        scmdData.Parameters.AddRange(aspParams)
        Using sdaData As New System.Data.SqlClient.SqlDataAdapter(scmdData)
          Dim dsData As New System.Data.DataSet
          ' The untyped table takes its column types from the reader, with no typed schema
          ' applied.
          sdaData.Fill(dsData, "tTimeOnGround")
          Return dsData
        End Using
      End Using
    Catch exp As System.Threading.ThreadAbortException
      Throw
    Catch exp As System.Exception
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & exp.Message, exp)
    End Try
  End Function

  ''' <summary>
  ''' Equality filtering as in the parameterised GetDataSet, with the rows ordered by strOrderBy
  ''' once it is validated.
  ''' </summary>
  Friend Shared Function GetDataSetSort( _
   ByVal strOrderBy As String, _
   ByVal scConnection As System.Data.SqlClient.SqlConnection, _
   ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
   ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
  ) As System.Data.DataSet
    Try
      Dim lsWhere As New List(Of String)
      Dim strSQL As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], " & _
       "[TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], " & _
       "[TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], " & _
       "[TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], " & _
       "[TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], " & _
       "[TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], " & _
       "[TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], " & _
       "[TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], " & _
       "[TimeOnGroundCurrentlyOnBenchLast] FROM [tTimeOnGround]"

      ' Each parameter gives one equality condition, with the column name taken from the parameter
      ' name.
      For Each sp As System.Data.SqlClient.SqlParameter In aspParams
        ' A name without '@' is reported only through the wrapped exception thrown by the catch
        ' below.
        If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        lsWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
      Next
      If lsWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lsWhere.ToArray, " AND ")
      ' ORDER BY has to follow the WHERE clause, so it is appended after it; CheckOrderBy throws
      ' before the command exists.
      strSQL = strSQL & " ORDER BY " & CheckOrderBy(strOrderBy)
      Using scmdData As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
        scmdData.CommandTimeout = 5
        ' Attaches the caller's parameters so the values reach the placeholders written into the
        ' WHERE text.
        scmdData.Parameters.AddRange(aspParams)
        Using sdaData As New System.Data.SqlClient.SqlDataAdapter(scmdData)
          Dim dsData As New System.Data.DataSet
          ' The result lands in a table named "tTimeOnGround", as in every DataSet method here.
          sdaData.Fill(dsData, "tTimeOnGround")
          Return dsData
        End Using
      End Using
    Catch exp As System.Threading.ThreadAbortException
      Throw
    Catch exp As System.Exception
      Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & exp.Message, exp)
    End Try
  End Function

#End Region

  ' Accepts only a comma-separated list of column names, each optionally followed by ASC or DESC.
  Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
    ' One sort item is a bracketed name (any characters but ']') or a plain identifier starting
    ' with a letter or underscore. It may have further dot-separated parts and an optional ASC or
    ' DESC, with surrounding whitespace allowed. "[PlayerID] DESC, GameDayID" passes as two items,
    ' while "1", "PlayerID DESC ASC" and an empty string fail.
    Dim strItem As String = "\s*(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\.(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*))*(\s+(ASC|DESC))?\s*"
    ' The Nothing test comes first because Regex.IsMatch throws on a null input. The ^ and $
    ' anchors force the whole string to be a comma list of items, and IgnoreCase also accepts
    ' "asc" and "desc".
    If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^" & strItem & "(," & strItem & ")*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
      Throw New ApplicationException("Invalid sort order: " & strOrderBy)
    End If
    ' Returns the input unchanged, including any surrounding spaces, so the caller's exact text is
    ' what appears after ORDER BY.
    Return strOrderBy
  End Function

End Class
