Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblLogMatchUps

  ''' <summary>
  ''' Updates a record in the "lLogMatchUps" table.
  ''' </summary>
  ''' <param name="scConnection">A valid, open connection.</param>
  ''' <param name="stTransaction">An optional transaction.</param>
  ''' <param name="guidLogID">The "LogID" value for identifying the record.</param>
  ''' <param name="dtLogTimestamp">The "LogTimestamp" value associated with the record.</param>
  ''' <param name="guidGameDayID">The "GameDayID" value associated with the record.</param>
  ''' <param name="intLogClockTotal">The "LogClockTotal" value associated with the record.</param>
  ''' <param name="intLogClockQuarter">The "LogClockQuarter" value associated with the record.</param>
  ''' <param name="intLogClockTimeout">The "LogClockTimeout" value associated with the record.</param>
  ''' <param name="intLogCurrentQuarter">The "LogCurrentQuarter" value associated with the record.</param>
  ''' <param name="guidPlayerID">The "PlayerID" value associated with the record.</param>
  ''' <param name="intLogRow">The "LogRow" value associated with the record.</param>
  ''' <param name="intLogCol">The "LogCol" value associated with the record.</param>
  ''' <param name="strLogAction">The "LogAction" value associated with the record.</param>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidLogID As Guid, _
    ByVal dtLogTimestamp As Date, _
    ByVal guidGameDayID As Guid, _
    ByVal intLogClockTotal As Integer, _
    ByVal intLogClockQuarter As Integer, _
    ByVal intLogClockTimeout As Integer, _
    ByVal intLogCurrentQuarter As Integer, _
    ByVal guidPlayerID As Guid, _
    ByVal intLogRow As Integer, _
    ByVal intLogCol As Integer, _
    ByVal strLogAction As String _
  )
    ' An unknown LogID updates nothing and raises no error, because the affected-row count from
    ' ExecuteNonQuery is not checked. Any failure, including a command running past the 5-second
    ' timeout, is wrapped in an ApplicationException.
    Try

      ' Create the SQL Statement.
      Dim strSQL As String = "UPDATE [lLogMatchUps] " & _
                             "SET [LogTimestamp] = @LogTimestamp, [GameDayID] = @GameDayID, [LogClockTotal] = @LogClockTotal, [LogClockQuarter] = @LogClockQuarter, [LogClockTimeout] = @LogClockTimeout, [LogCurrentQuarter] = @LogCurrentQuarter, [PlayerID] = @PlayerID, [LogRow] = @LogRow, [LogCol] = @LogCol, [LogAction] = @LogAction " & _
                             "WHERE [LogID] = @LogID"

      ' Create the command.
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

        ' Set the default timeout (seconds).
        scCommand.CommandTimeout = 5

        ' Add the SQL Parameters
        With scCommand.Parameters
          .Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
          ' DateTime2 keeps the full precision and range of a .NET Date. DateTime would round to
          ' about 1/300 second and reject dates before 1753.
          .Add("@LogTimestamp", SqlDbType.DateTime2).Value = dtLogTimestamp
          .Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
          .Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
          .Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
          .Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
          .Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
          .Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
          .Add("@LogRow", SqlDbType.Int).Value = intLogRow
          .Add("@LogCol", SqlDbType.Int).Value = intLogCol
          ' No size is given, so ADO.NET infers it from the string length. A Nothing value leaves
          ' the parameter unsupplied, and the server raises an error.
          .Add("@LogAction", SqlDbType.VarChar).Value = strLogAction
        End With

        ' Execute the command.
        scCommand.ExecuteNonQuery()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.Update: " & _
        "Error updating record in table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try
  End Sub

  ''' <summary>
  ''' Updates a record in the "lLogMatchUps" table.
  ''' </summary>
  ''' <param name="scConnection">A valid, open connection.</param>
  ''' <param name="stTransaction">An optional transaction.</param>
  ''' <param name="guidLogID">The "LogID" value for identifying the record.</param>
  ''' <param name="aspParams">An array of parameters that contain the values to be updated.</param>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidLogID As Guid, _
    ParamArray ByVal aspParams() As SqlParameter _
  )
    ' Each parameter name, without its "@", becomes a column in the SET list. For example
    ' "@LogRow" and "@LogAction" give "SET [LogRow] = @LogRow, [LogAction] = @LogAction WHERE
    ' [LogID] = @LogID". With no parameters the SET list is empty, and the server rejects the
    ' statement.
    Dim lstFields As New List(Of String)

    Try

      ' Gather the fields for the update.
      For Each parameter As SqlParameter In aspParams

        ' Make sure the name starts with "@".
        If Not parameter.ParameterName.StartsWith("@") Then
          ' This check runs inside the Try, so a missing "@" reaches the caller wrapped in a
          ' second ApplicationException.
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & parameter.ParameterName _
          )
        End If

        ' Add this to our list of fields to be updated.
        lstFields.Add( _
          "[" & parameter.ParameterName.TrimStart("@"c) & "]" & _
          " = " & parameter.ParameterName _
        )

      Next

      ' Create the SQL Statement.
      Dim strSQL As String = _
        "UPDATE [lLogMatchUps] " & _
        "SET " & String.Join(", ", lstFields.ToArray) & " " & _
        "WHERE [LogID] = @LogID"

      ' Create the command.
      Using scCommand As New SqlCommand( _
          strSQL, _
          scConnection, _
          stTransaction _
      )

        ' Set the default timeout (seconds).
        scCommand.CommandTimeout = 5

        ' Add the primary key parameters
        With scCommand.Parameters
          ' @LogID is bound here from the key argument. The caller's parameters are added after it
          ' and supply only the SET values.
          .Add("@LogID", SqlDbType.UniqueIdentifier).Value = _
            guidLogID
        End With

        ' Add the friendly parameters.
        scCommand.Parameters.AddRange(aspParams)

        ' Execute the command.
        scCommand.ExecuteNonQuery()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.Update: " & _
        "Error updating record in table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try
  End Sub


  ''' <summary>
  ''' Gets the first record in the "lLogMatchUps" table.
  ''' </summary>
  ''' <returns>A clsDrlLogMatchUps.</returns>
  Friend Shared Function GetDataRow() As clsDrlLogMatchUps

    ' With no WHERE or ORDER BY, which row comes "first" is whatever order the server returns. The
    ' whole table is read to take one row, and Nothing is returned for an empty table.
    Dim drlRecord As clsDrlLogMatchUps = Nothing

    Try

      ' Create the SQL Statement.
      Dim strSQL As String = "SELECT " & _
                             "[LogID], [LogTimestamp], [GameDayID], " & _
                             "[LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                             "[LogCurrentQuarter], [PlayerID], [LogRow], " & _
                             "[LogCol], [LogAction] " & _
                             "FROM [lLogMatchUps]"

      ' Create a connection.
      Using scConnection As New SqlConnection(g_strConnectionString)

        ' Open the connection.
        scConnection.Open()

        ' Create a command.
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' Set the default timeout (seconds).
          scCommand.CommandTimeout = 5

          ' Create a data adapter.
          Using sdaAdapter As New SqlDataAdapter(scCommand)

            ' Create a datatable.
            Using dtTable As New clsDtlLogMatchUps

              ' Fill the datatable.
              sdaAdapter.Fill(dtTable)

              ' Get the first row.
              If dtTable.Rows.Count > 0 Then
                ' The cast relies on clsDtlLogMatchUps producing clsDrlLogMatchUps rows. If it did
                ' not, the InvalidCastException would be wrapped like any other failure.
                drlRecord = _
                  DirectCast(dtTable.Rows(0), clsDrlLogMatchUps)
              End If

            End Using

          End Using

        End Using

        ' Close the connection.
        scConnection.Close()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.GetDataRow: " & _
        "Error retrieving data from table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try

    ' Return what we found.
    Return drlRecord

  End Function

  ''' <summary>
  ''' Gets the first record in the "lLogMatchUps" table.
  ''' </summary>
  ''' <returns>A clsDrlLogMatchUps.</returns>
  Friend Shared Function GetDataRow( _
      ParamArray aspParams() As SqlParameter _
  ) As clsDrlLogMatchUps
    ' This reads every matching row, but only the first is returned, in no fixed order. Nothing is
    ' returned when no row matches.
    Dim drlRecord As clsDrlLogMatchUps = Nothing
    Dim lstWhere As New List(Of String)

    Try

      ' Create the SQL Statement.
      Dim strSQL As String = "SELECT " & _
                             "[LogID], [LogTimestamp], [GameDayID], " & _
                             "[LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                             "[LogCurrentQuarter], [PlayerID], [LogRow], " & _
                             "[LogCol], [LogAction] " & _
                             "FROM [lLogMatchUps]"

      ' Create a list of WHERE Clauses.
      For Each parameter As SqlParameter In aspParams

        ' Make sure the name starts with "@".
        If Not parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & parameter.ParameterName _
          )
        End If

        ' Add this to our list of WHERE clauses.
        lstWhere.Add( _
          "[" & parameter.ParameterName.Trim("@"c) & "]" & _
          " = " & parameter.ParameterName _
        )

      Next

      ' Add the WHERE CLAUSE.
      If lstWhere.Count > 0 Then
        ' Clauses are joined with AND, so every parameter must match. For example @GameDayID and
        ' @PlayerID give " WHERE [GameDayID] = @GameDayID AND [PlayerID] = @PlayerID". An empty
        ' parameter list adds no WHERE and searches the whole table. A DBNull value gives "=
        ' NULL", which matches no rows under SQL Server's default null handling.
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      ' Create a connection.
      Using scConnection As New SqlConnection(g_strConnectionString)

        ' Open the connection.
        scConnection.Open()

        ' Create a command.
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' Set the default timeout (seconds).
          scCommand.CommandTimeout = 5

          ' Add the parameters.
          scCommand.Parameters.AddRange(aspParams)

          ' Create a data adapter.
          Using sdaAdapter As New SqlDataAdapter(scCommand)

            ' Create a datatable.
            Using dtTable As New clsDtlLogMatchUps

              ' Fill the datatable.
              sdaAdapter.Fill(dtTable)

              ' Get the first row.
              If dtTable.Rows.Count > 0 Then
                drlRecord = _
                  DirectCast(dtTable.Rows(0), clsDrlLogMatchUps)
              End If

            End Using

          End Using

        End Using

        ' Close the connection.
        scConnection.Close()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.GetDataRow: " & _
        "Error retrieving data from table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try

    ' Return what we found.
    Return drlRecord

  End Function

  ''' <summary>
  ''' Gets the first record in the "lLogMatchUps" table.
  ''' </summary>
  ''' <returns>A clsDrlLogMatchUps.</returns>
  Friend Shared Function GetDataRowLike( _
      ParamArray aspParams() As SqlParameter _
  ) As clsDrlLogMatchUps
    ' This works like GetDataRow with parameters, except that String values are matched with LIKE
    ' instead of "=".
    Dim drlRecord As clsDrlLogMatchUps = Nothing
    Dim lstWhere As New List(Of String)

    Try

      ' Create the SQL Statement.
      Dim strSQL As String = "SELECT " & _
                             "[LogID], [LogTimestamp], [GameDayID], " & _
                             "[LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                             "[LogCurrentQuarter], [PlayerID], [LogRow], " & _
                             "[LogCol], [LogAction] " & _
                             "FROM [lLogMatchUps]"

      ' Create a list of WHERE Clauses.
      For Each parameter As SqlParameter In aspParams

        ' Make sure the name starts with "@".
        If Not parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & parameter.ParameterName _
          )
        End If

        ' Add this to our list of WHERE clauses.
        If TypeOf (parameter.Value) Is String Then
          ' Only a String value gets LIKE, so % and _ inside it act as wildcards. For example
          ' "Sub%" matches every action starting with "Sub". Guid, Integer and DBNull values fall
          ' through to "=".
          lstWhere.Add( _
            "[" & parameter.ParameterName.Trim("@"c) & "]" & _
            " LIKE " & parameter.ParameterName _
          )
        Else
          lstWhere.Add( _
            "[" & parameter.ParameterName.Trim("@"c) & "]" & _
            " = " & parameter.ParameterName _
          )
        End If

      Next

      ' Add the WHERE CLAUSE.
      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      ' Create a connection.
      Using scConnection As New SqlConnection(g_strConnectionString)

        ' Open the connection.
        scConnection.Open()

        ' Create a command.
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' Set the default timeout (seconds).
          scCommand.CommandTimeout = 5

          ' Add the parameters.
          scCommand.Parameters.AddRange(aspParams)

          ' Create a data adapter.
          Using sdaAdapter As New SqlDataAdapter(scCommand)

            ' Create a datatable.
            Using dtTable As New clsDtlLogMatchUps

              ' Fill the datatable.
              sdaAdapter.Fill(dtTable)

              ' Get the first row.
              If dtTable.Rows.Count > 0 Then
                drlRecord = _
                  DirectCast(dtTable.Rows(0), clsDrlLogMatchUps)
              End If

            End Using

          End Using

        End Using

        ' Close the connection.
        scConnection.Close()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.GetDataRow: " & _
        "Error retrieving data from table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try

    ' Return what we found.
    Return drlRecord

  End Function

  ''' <summary>
  ''' Gets a record in the "lLogMatchUps" table.
  ''' </summary>
  ''' <param name="guidLogID">The "LogID" value for identifying the record.</param>
  ''' <returns>A clsDrlLogMatchUps object.</returns>
  Friend Shared Function GetDataRow(ByVal guidLogID As Guid) As clsDrlLogMatchUps

    ' Nothing is returned when no row has this LogID.
    Dim drlRecord As clsDrlLogMatchUps = Nothing

    Try

      ' Create the SQL Statement.
      Dim strSQL As String = "SELECT " & _
                             "[LogID], [LogTimestamp], [GameDayID], " & _
                             "[LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                             "[LogCurrentQuarter], [PlayerID], [LogRow], " & _
                             "[LogCol], [LogAction] " & _
                             "FROM [lLogMatchUps] " & _
                             "WHERE [LogID] = @LogID"

      ' Create a connection.
      Using scConnection As New SqlConnection(g_strConnectionString)

        ' Open the connection.
        scConnection.Open()

        ' Create a command.
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' Set the default timeout (seconds).
          scCommand.CommandTimeout = 5

          ' Add the search parameters.
          scCommand.Parameters.AddWithValue("@LogID", guidLogID)

          ' Create a data adapter.
          Using sdaAdapter As New SqlDataAdapter(scCommand)

            ' Create a datatable.
            Using dtTable As New clsDtlLogMatchUps

              ' Fill the datatable.
              sdaAdapter.Fill(dtTable)

              ' Get the first row.
              If dtTable.Rows.Count > 0 Then
                drlRecord = _
                  DirectCast(dtTable.Rows(0), clsDrlLogMatchUps)
              End If

            End Using

          End Using

        End Using

        ' Close the connection.
        scConnection.Close()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.GetDataRow: " & _
        "Error retrieving data from table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try

    ' Return what we found.
    Return drlRecord

  End Function

  ''' <summary>
  ''' Gets all records from the "lLogMatchUps" table.
  ''' </summary>
  ''' <returns>A clsDtlLogMatchUps object.</returns>
  Friend Shared Function GetDataTable() As clsDtlLogMatchUps

    ' Every path that reaches Return has assigned dtTable, because each failure leaves through a
    ' Throw. The result is an empty table, not Nothing, when no rows exist.
    Dim dtTable As clsDtlLogMatchUps

    Try

      ' Create the SQL Statement.
      Dim strSQL As String = "SELECT " & _
                             "[LogID], [LogTimestamp], [GameDayID], " & _
                             "[LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                             "[LogCurrentQuarter], [PlayerID], [LogRow], " & _
                             "[LogCol], [LogAction] " & _
                             "FROM [lLogMatchUps]"

      ' Create a connection.
      Using scConnection As New SqlConnection(g_strConnectionString)

        ' Open the connection.
        scConnection.Open()

        ' Create a command.
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' Set the default timeout (seconds).
          scCommand.CommandTimeout = 5

          ' Create a data adapter.
          Using sdaAdapter As New SqlDataAdapter(scCommand)

            ' Create a datatable.
            dtTable = New clsDtlLogMatchUps

            ' Fill the datatable.
            sdaAdapter.Fill(dtTable)

          End Using

        End Using

        ' Close the connection.
        scConnection.Close()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.GetDataTable: " & _
        "Error retrieving data from table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try

    ' Return what we found.
    Return dtTable

  End Function

  ''' <summary>
  ''' Gets all records from the "lLogMatchUps" table.
  ''' </summary>
  ''' <returns>A clsDtlLogMatchUps object.</returns>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtlLogMatchUps

    ' ValidateOrderBy is called inside the Try, so a rejected or empty sort list reaches the
    ' caller as an ApplicationException wrapping the ArgumentException. No connection is opened in
    ' that case.
    Dim dtTable As clsDtlLogMatchUps

    Try

      ' Create the SQL Statement.
      Dim strSQL As String = "SELECT " & _
                             "[LogID], [LogTimestamp], [GameDayID], " & _
                             "[LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                             "[LogCurrentQuarter], [PlayerID], [LogRow], " & _
                             "[LogCol], [LogAction] " & _
                             "FROM [lLogMatchUps] " & _
                             "ORDER BY " & ValidateOrderBy(strOrderBy)

      ' Create a connection.
      Using scConnection As New SqlConnection(g_strConnectionString)

        ' Open the connection.
        scConnection.Open()

        ' Create a command.
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' Set the default timeout (seconds).
          scCommand.CommandTimeout = 5

          ' Create a data adapter.
          Using sdaAdapter As New SqlDataAdapter(scCommand)

            ' Create a datatable.
            dtTable = New clsDtlLogMatchUps

            ' Fill the datatable.
            sdaAdapter.Fill(dtTable)

          End Using

        End Using

        ' Close the connection.
        scConnection.Close()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.GetDataTable: " & _
        "Error retrieving data from table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try

    ' Return what we found.
    Return dtTable

  End Function

  ''' <summary>
  ''' Gets all records from the "lLogMatchUps" table.
  ''' </summary>
  ''' <returns>A clsDtlLogMatchUps object.</returns>
  Friend Shared Function GetDataTable( _
      ParamArray aspParams() As SqlParameter _
  ) As clsDtlLogMatchUps

    ' An empty parameter list returns the whole table, the same as the parameterless overload.
    Dim dtTable As clsDtlLogMatchUps
    Dim lstWhere As New List(Of String)

    Try

      ' Create the SQL Statement.
      Dim strSQL As String = "SELECT " & _
                             "[LogID], [LogTimestamp], [GameDayID], " & _
                             "[LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                             "[LogCurrentQuarter], [PlayerID], [LogRow], " & _
                             "[LogCol], [LogAction] " & _
                             "FROM [lLogMatchUps]"

      ' Create a list of WHERE Clauses.
      For Each parameter As SqlParameter In aspParams

        ' Make sure the name starts with "@".
        If Not parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & parameter.ParameterName _
          )
        End If

        ' Add this to our list of WHERE clauses.
        lstWhere.Add( _
          "[" & parameter.ParameterName.Trim("@"c) & "]" & _
          " = " & parameter.ParameterName _
        )

      Next

      ' Add the WHERE CLAUSE.
      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      ' Create a connection.
      Using scConnection As New SqlConnection(g_strConnectionString)

        ' Open the connection.
        scConnection.Open()

        ' Create a command.
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' Set the default timeout (seconds).
          scCommand.CommandTimeout = 5

          ' Add the parameters.
          scCommand.Parameters.AddRange(aspParams)

          ' Create a data adapter.
          Using sdaAdapter As New SqlDataAdapter(scCommand)

            ' Create a datatable.
            dtTable = New clsDtlLogMatchUps

            ' Fill the datatable.
            sdaAdapter.Fill(dtTable)

          End Using

        End Using

        ' Close the connection.
        scConnection.Close()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.GetDataTable: " & _
        "Error retrieving data from table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try

    ' Return what we found.
    Return dtTable

  End Function

  ''' <summary>
  ''' Gets all records from the "lLogMatchUps" table.
  ''' </summary>
  ''' <returns>A clsDtlLogMatchUps object.</returns>
  Friend Shared Function GetDataTableSort( _
    ByVal strOrderBy As String, _
    ParamArray aspParams() As SqlParameter _
  ) As clsDtlLogMatchUps

    ' The filters work as in GetDataTable, and the sort list is checked by ValidateOrderBy before
    ' any connection is opened.
    Dim dtTable As clsDtlLogMatchUps
    Dim lstWhere As New List(Of String)

    Try

      ' Create the SQL Statement.
      Dim strSQL As String = "SELECT " & _
                             "[LogID], [LogTimestamp], [GameDayID], " & _
                             "[LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                             "[LogCurrentQuarter], [PlayerID], [LogRow], " & _
                             "[LogCol], [LogAction] " & _
                             "FROM [lLogMatchUps]"

      ' Create a list of WHERE Clauses.
      For Each parameter As SqlParameter In aspParams

        ' Make sure the name starts with "@".
        If Not parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & parameter.ParameterName _
          )
        End If

        ' Add this to our list of WHERE clauses.
        lstWhere.Add( _
          "[" & parameter.ParameterName.Trim("@"c) & "]" & _
          " = " & parameter.ParameterName _
        )

      Next

      ' Add the WHERE CLAUSE.
      If lstWhere.Count > 0 Then
        ' The WHERE clause must be appended before ORDER BY, which is always added next. A sort
        ' list is therefore required even when no filter parameters are given.
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      ' Add the ORDER BY Clause.
      strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)

      ' Create a connection.
      Using scConnection As New SqlConnection(g_strConnectionString)

        ' Open the connection.
        scConnection.Open()

        ' Create a command.
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' Set the default timeout (seconds).
          scCommand.CommandTimeout = 5

          ' Add the parameters.
          scCommand.Parameters.AddRange(aspParams)

          ' Create a data adapter.
          Using sdaAdapter As New SqlDataAdapter(scCommand)

            ' Create a datatable.
            dtTable = New clsDtlLogMatchUps

            ' Fill the datatable.
            sdaAdapter.Fill(dtTable)

          End Using

        End Using

        ' Close the connection.
        scConnection.Close()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.GetDataTable: " & _
        "Error retrieving data from table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try

    ' Return what we found.
    Return dtTable

  End Function

  ''' <summary>
  ''' Gets all records from the "lLogMatchUps" table.
  ''' </summary>
  ''' <returns>A clsDtlLogMatchUps object.</returns>
  Friend Shared Function GetDataTableLike( _
      ParamArray aspParams() As SqlParameter _
  ) As clsDtlLogMatchUps

    ' This returns all rows that pass the filters. String values use LIKE, so their wildcards
    ' widen the match, and all other values use "=".
    Dim dtTable As clsDtlLogMatchUps
    Dim lstWhere As New List(Of String)

    Try

      ' Create the SQL Statement.
      Dim strSQL As String = "SELECT " & _
                             "[LogID], [LogTimestamp], [GameDayID], " & _
                             "[LogClockTotal], [LogClockQuarter], [LogClockTimeout], " & _
                             "[LogCurrentQuarter], [PlayerID], [LogRow], " & _
                             "[LogCol], [LogAction] " & _
                             "FROM [lLogMatchUps]"

      ' Create a list of WHERE Clauses.
      For Each parameter As SqlParameter In aspParams

        ' Make sure the name starts with "@".
        If Not parameter.ParameterName.StartsWith("@") Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. " & _
            "Parameter: " & parameter.ParameterName _
          )
        End If

        ' Add this to our list of WHERE clauses.
        If TypeOf (parameter.Value) Is String Then
          lstWhere.Add( _
            "[" & parameter.ParameterName.Trim("@"c) & "]" & _
            " LIKE " & parameter.ParameterName _
          )
        Else
          lstWhere.Add( _
            "[" & parameter.ParameterName.Trim("@"c) & "]" & _
            " = " & parameter.ParameterName _
          )
        End If

      Next

      ' Add the WHERE CLAUSE.
      If lstWhere.Count > 0 Then
        strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      End If

      ' Create a connection.
      Using scConnection As New SqlConnection(g_strConnectionString)

        ' Open the connection.
        scConnection.Open()

        ' Create a command.
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' Set the default timeout (seconds).
          scCommand.CommandTimeout = 5

          ' Add the parameters.
          scCommand.Parameters.AddRange(aspParams)

          ' Create a data adapter.
          Using sdaAdapter As New SqlDataAdapter(scCommand)

            ' Create a datatable.
            dtTable = New clsDtlLogMatchUps

            ' Fill the datatable.
            sdaAdapter.Fill(dtTable)

          End Using

        End Using

        ' Close the connection.
        scConnection.Close()

      End Using

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.GetDataTable: " & _
        "Error retrieving data from table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try

    ' Return what we found.
    Return dtTable

  End Function

  ''' <summary>
  ''' Makes sure an ORDER BY list only names columns of the "lLogMatchUps" table.
  ''' </summary>
  ''' <param name="strOrderBy">The ORDER BY list to check.</param>
  ''' <returns>The unchanged ORDER BY list.</returns>
  Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

    ' This list must match the SELECT columns. A column missing here cannot be sorted on, even
    ' though it is read.
    Dim astrColumns() As String = {"LogID", "LogTimestamp", "GameDayID", _
                                   "LogClockTotal", "LogClockQuarter", "LogClockTimeout", _
                                   "LogCurrentQuarter", "PlayerID", "LogRow", _
                                   "LogCol", "LogAction"}
    ' Directions are matched without regard to case, so "desc" is accepted. The word is passed to
    ' the server as written.
    Dim astrDirections() As String = {"ASC", "DESC"}

    ' Each item must be a known column, optionally followed by ASC or DESC.
    For Each strItem As String In Split(strOrderBy, ",")
      ' Words are split only on spaces, so "LogRow" followed by a tab and "DESC" stays one word
      ' and fails the column check.
      Dim astrWords() As String = Trim(strItem).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
      ' Each comma-separated item must be one or two words: a known column, optionally followed by
      ' ASC or DESC, matched without regard to case. For example "LogRow DESC, [LogCol]" passes,
      ' while "LogRow DESC NULLS" (three words) and "LogRow," (an empty item) throw.
      If astrWords.Length < 1 OrElse astrWords.Length > 2 OrElse _
         Not astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) OrElse _
         (astrWords.Length = 2 AndAlso Not astrDirections.Contains(astrWords(1), StringComparer.OrdinalIgnoreCase)) Then
        Throw New ArgumentException("Invalid ORDER BY list: " & strOrderBy)
      End If
    Next

    ' The list is returned exactly as given, with its original brackets, case and spacing. The
    ' checks above only decide whether to throw.
    Return strOrderBy

  End Function

End Class
