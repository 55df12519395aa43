' Reads and writes the gTimeClock table, whose seven columns hold an update timestamp, three
' BigInt counters, a state string, a connected flag and a source string. Insert and Update each
' come in variants that open their own connection from g_strConnectionString, use an open
' connection the caller owns, or also join the caller's transaction. The ParamArray variants build
' the SET or WHERE list from the parameter names, so only the named columns are written or
' matched. The GetDataRow functions fill a clsDtgTimeClock and return its first row, or Nothing
' when no row matches. Failures are rewrapped in an ApplicationException that names the table,
' except thread aborts, which pass through unchanged.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbgTimeClock


  ' *********************************************************************************************************************************
  ' *                                                                                                                               *
  ' *                                         I N S E R T     M E T H O D S                                                         *
  ' *                                                                                                                               *
  ' *********************************************************************************************************************************

  Friend Shared Sub Insert(ByVal dtTimeClockUpdateTimestamp As Date, ByVal lngTimeClockTotal As Long, ByVal lngTimeClockTimeout As Long, ByVal lngTimeClockQuarter As Long, ByVal strTimeClockState As String, ByVal blnTimeClockConnected As Boolean, ByVal strTimeClockSource As String)

    ' Inserts one row using a private connection that is disposed before returning, so the caller
    ' needs no connection of its own. Each argument maps to one column of the new row.
    Dim strSQL As String
    Dim cnnSQL As SqlConnection
    Dim cmdSQL As SqlCommand

    Try

      ' Every value travels as a parameter, so the state and source text are sent as data and are
      ' never spliced into the SQL text.
      strSQL = "INSERT INTO [gTimeClock] ([TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource]) VALUES (@TimeClockUpdateTimestamp, @TimeClockTotal, @TimeClockTimeout, @TimeClockQuarter, @TimeClockState, @TimeClockConnected, @TimeClockSource)"

      ' The connection string is read on each call. The Using block releases the connection even
      ' when the insert throws.
      cnnSQL = New SqlConnection(g_strConnectionString)
      Using cnnSQL

        cnnSQL.Open()

        cmdSQL = New SqlCommand(strSQL, cnnSQL)
        Using cmdSQL
          ' Five seconds. A slower statement raises a SqlException, which reaches the caller as
          ' the wrapped ApplicationException below.
          cmdSQL.CommandTimeout = 5

          ' DateTime2 keeps the full range and precision of a .NET Date. The VarChar parameters
          ' have no explicit size, so SqlClient infers it from each string value.
          cmdSQL.Parameters.Add("@TimeClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeClockUpdateTimestamp
          cmdSQL.Parameters.Add("@TimeClockTotal", SqlDbType.BigInt).Value = lngTimeClockTotal
          cmdSQL.Parameters.Add("@TimeClockTimeout", SqlDbType.BigInt).Value = lngTimeClockTimeout
          cmdSQL.Parameters.Add("@TimeClockQuarter", SqlDbType.BigInt).Value = lngTimeClockQuarter
          cmdSQL.Parameters.Add("@TimeClockState", SqlDbType.VarChar).Value = strTimeClockState
          ' The Boolean is sent as a SQL bit: 1 for True, 0 for False.
          cmdSQL.Parameters.Add("@TimeClockConnected", SqlDbType.Bit).Value = blnTimeClockConnected
          cmdSQL.Parameters.Add("@TimeClockSource", SqlDbType.VarChar).Value = strTimeClockSource

          cmdSQL.ExecuteNonQuery()
        End Using

        ' Closes explicitly ahead of the Using's dispose, which would also close the connection.
        cnnSQL.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' Rethrown unchanged so a thread abort is not reported as a data error. This catch must stay
      ' above the general Exception catch, which would otherwise take it first.
      Throw
    Catch ex As Exception
      ' The original exception is kept as InnerException, so the SqlException details and stack
      ' survive the rewrap.
      Throw New ApplicationException("clsDbgTimeClock.Insert: Error inserting record to table ""gTimeClock"": " & ex.Message, ex)
    End Try

  End Sub ' Insert(blah, blah)

  ''' <summary>
  ''' Runs the same insert on the caller's connection, which must already be open. Only the command
  ''' is disposed here, so the connection stays open afterwards. If that connection has a pending
  ''' local transaction, SqlClient rejects this command because it is not enlisted; use the overload
  ''' that takes the transaction.
  ''' </summary>
  Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal dtTimeClockUpdateTimestamp As Date, ByVal lngTimeClockTotal As Long, ByVal lngTimeClockTimeout As Long, ByVal lngTimeClockQuarter As Long, ByVal strTimeClockState As String, ByVal blnTimeClockConnected As Boolean, ByVal strTimeClockSource As String)

    Dim strSQL As String

    Try

      strSQL = "INSERT INTO [gTimeClock] ([TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource]) VALUES (@TimeClockUpdateTimestamp, @TimeClockTotal, @TimeClockTimeout, @TimeClockQuarter, @TimeClockState, @TimeClockConnected, @TimeClockSource)"

      Using cmdSQL As New SqlCommand(strSQL, scConnection)
        cmdSQL.CommandTimeout = 5

        cmdSQL.Parameters.Add("@TimeClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeClockUpdateTimestamp
        cmdSQL.Parameters.Add("@TimeClockTotal", SqlDbType.BigInt).Value = lngTimeClockTotal
        cmdSQL.Parameters.Add("@TimeClockTimeout", SqlDbType.BigInt).Value = lngTimeClockTimeout
        cmdSQL.Parameters.Add("@TimeClockQuarter", SqlDbType.BigInt).Value = lngTimeClockQuarter
        cmdSQL.Parameters.Add("@TimeClockState", SqlDbType.VarChar).Value = strTimeClockState
        cmdSQL.Parameters.Add("@TimeClockConnected", SqlDbType.Bit).Value = blnTimeClockConnected
        cmdSQL.Parameters.Add("@TimeClockSource", SqlDbType.VarChar).Value = strTimeClockSource

        cmdSQL.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.Insert: Error inserting record to table ""gTimeClock"": " & ex.Message, ex)
    End Try

  End Sub ' Insert(cnn, blah, blah)

  ''' <summary>
  ''' Runs the same insert inside the caller's transaction, so it commits or rolls back with the
  ''' caller's other work. stTransaction must belong to scConnection, and nothing is committed here.
  ''' </summary>
  Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal dtTimeClockUpdateTimestamp As Date, ByVal lngTimeClockTotal As Long, ByVal lngTimeClockTimeout As Long, ByVal lngTimeClockQuarter As Long, ByVal strTimeClockState As String, ByVal blnTimeClockConnected As Boolean, ByVal strTimeClockSource As String)

    Dim strSQL As String

    Try

      strSQL = "INSERT INTO [gTimeClock] ([TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource]) VALUES (@TimeClockUpdateTimestamp, @TimeClockTotal, @TimeClockTimeout, @TimeClockQuarter, @TimeClockState, @TimeClockConnected, @TimeClockSource)"

      ' Passing the transaction to the constructor sets the command's Transaction property, which
      ' SqlClient requires while the connection has a pending local transaction.
      Using cmdSQL As New SqlCommand(strSQL, scConnection, stTransaction)
        cmdSQL.CommandTimeout = 5

        cmdSQL.Parameters.Add("@TimeClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeClockUpdateTimestamp
        cmdSQL.Parameters.Add("@TimeClockTotal", SqlDbType.BigInt).Value = lngTimeClockTotal
        cmdSQL.Parameters.Add("@TimeClockTimeout", SqlDbType.BigInt).Value = lngTimeClockTimeout
        cmdSQL.Parameters.Add("@TimeClockQuarter", SqlDbType.BigInt).Value = lngTimeClockQuarter
        cmdSQL.Parameters.Add("@TimeClockState", SqlDbType.VarChar).Value = strTimeClockState
        cmdSQL.Parameters.Add("@TimeClockConnected", SqlDbType.Bit).Value = blnTimeClockConnected
        cmdSQL.Parameters.Add("@TimeClockSource", SqlDbType.VarChar).Value = strTimeClockSource

        cmdSQL.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.Insert: Error inserting record to table ""gTimeClock"": " & ex.Message, ex)
    End Try

  End Sub ' Insert(cnn, trx, blah, blah)


  ' *********************************************************************************************************************************
  ' *                                                                                                                               *
  ' *                                         U P D A T E     M E T H O D S                                                         *
  ' *                                                                                                                               *
  ' *********************************************************************************************************************************

  Friend Shared Sub Update(ByVal dtTimeClockUpdateTimestamp As Date, ByVal lngTimeClockTotal As Long, ByVal lngTimeClockTimeout As Long, ByVal lngTimeClockQuarter As Long, ByVal strTimeClockState As String, ByVal blnTimeClockConnected As Boolean, ByVal strTimeClockSource As String)

    ' Overwrites all seven columns with the given values. The statement has no WHERE clause, so
    ' every row in gTimeClock receives them. On an empty table nothing changes and no error is
    ' raised.
    Dim strSQL As String
    Dim cnnSQL As SqlConnection
    Dim cmdSQL As SqlCommand

    Try

      strSQL = "UPDATE [gTimeClock] SET [TimeClockUpdateTimestamp] = @TimeClockUpdateTimestamp, [TimeClockTotal] = @TimeClockTotal, [TimeClockTimeout] = @TimeClockTimeout, [TimeClockQuarter] = @TimeClockQuarter, [TimeClockState] = @TimeClockState, [TimeClockConnected] = @TimeClockConnected, [TimeClockSource] = @TimeClockSource"

      cnnSQL = New SqlConnection(g_strConnectionString)
      Using cnnSQL

        cnnSQL.Open()

        cmdSQL = New SqlCommand(strSQL, cnnSQL)
        Using cmdSQL
          cmdSQL.CommandTimeout = 5

          cmdSQL.Parameters.Add("@TimeClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeClockUpdateTimestamp
          cmdSQL.Parameters.Add("@TimeClockTotal", SqlDbType.BigInt).Value = lngTimeClockTotal
          cmdSQL.Parameters.Add("@TimeClockTimeout", SqlDbType.BigInt).Value = lngTimeClockTimeout
          cmdSQL.Parameters.Add("@TimeClockQuarter", SqlDbType.BigInt).Value = lngTimeClockQuarter
          cmdSQL.Parameters.Add("@TimeClockState", SqlDbType.VarChar).Value = strTimeClockState
          cmdSQL.Parameters.Add("@TimeClockConnected", SqlDbType.Bit).Value = blnTimeClockConnected
          cmdSQL.Parameters.Add("@TimeClockSource", SqlDbType.VarChar).Value = strTimeClockSource

          ' The affected-row count is discarded, so callers cannot tell whether any row was
          ' updated.
          cmdSQL.ExecuteNonQuery()
        End Using

        cnnSQL.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.Update: Error updating record in table ""gTimeClock"": " & ex.Message, ex)
    End Try

  End Sub ' Update(blah, blah)

  ''' <summary>
  ''' Partial update on a private connection. Each SqlParameter names the column it sets, so only
  ''' those columns change, again in every row because no WHERE clause is added. Values and SQL
  ''' types come from the parameters exactly as the caller built them.
  ''' </summary>
  Friend Shared Sub Update(ByVal ParamArray aspParams() As SqlParameter)

    Dim colList As New List(Of String)
    Dim strSQL As String
    Dim param As SqlParameter
    Dim cnnSQL As SqlConnection
    Dim cmdSQL As SqlCommand

    Try

      For Each param In aspParams
        ' The name must start with '@' because the same name serves as the placeholder in the SQL
        ' text.
        If Not param.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        ' Derives the column from the parameter name: @TimeClockState becomes [TimeClockState] =
        ' @TimeClockState. The column name is spliced into the SQL, so an unknown name fails on
        ' the server.
        colList.Add("[" & param.ParameterName.TrimStart("@"c) & "] = " & param.ParameterName)
      Next

      ' Two parameters give "SET [TimeClockTotal] = @TimeClockTotal, [TimeClockQuarter] =
      ' @TimeClockQuarter". With no parameters the SET list is empty, the server rejects the
      ' statement, and the error comes back as the wrapped ApplicationException.
      strSQL = "UPDATE [gTimeClock] SET " & String.Join(", ", colList.ToArray) & ""
      cnnSQL = New SqlConnection(g_strConnectionString)
      Using cnnSQL

        cnnSQL.Open()

        cmdSQL = New SqlCommand(strSQL, cnnSQL)
        Using cmdSQL
          cmdSQL.CommandTimeout = 5

          ' The caller's own parameter objects are added, so their names match the placeholders
          ' built above by construction.
          cmdSQL.Parameters.AddRange(aspParams)
          cmdSQL.ExecuteNonQuery()
        End Using

        cnnSQL.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.Update: Error updating record in table ""gTimeClock"": " & ex.Message, ex)
    End Try

  End Sub ' Update(...)

  ''' <summary>
  ''' Updates all seven columns in every row, using the caller's open connection. The connection is
  ''' left open on return.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal dtTimeClockUpdateTimestamp As Date, ByVal lngTimeClockTotal As Long, ByVal lngTimeClockTimeout As Long, ByVal lngTimeClockQuarter As Long, ByVal strTimeClockState As String, ByVal blnTimeClockConnected As Boolean, ByVal strTimeClockSource As String)

    Dim strSQL As String

    Try

      strSQL = "UPDATE [gTimeClock] SET [TimeClockUpdateTimestamp] = @TimeClockUpdateTimestamp, [TimeClockTotal] = @TimeClockTotal, [TimeClockTimeout] = @TimeClockTimeout, [TimeClockQuarter] = @TimeClockQuarter, [TimeClockState] = @TimeClockState, [TimeClockConnected] = @TimeClockConnected, [TimeClockSource] = @TimeClockSource"

      Using cmdSQL As New SqlCommand(strSQL, scConnection)
        cmdSQL.CommandTimeout = 5

        cmdSQL.Parameters.Add("@TimeClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeClockUpdateTimestamp
        cmdSQL.Parameters.Add("@TimeClockTotal", SqlDbType.BigInt).Value = lngTimeClockTotal
        cmdSQL.Parameters.Add("@TimeClockTimeout", SqlDbType.BigInt).Value = lngTimeClockTimeout
        cmdSQL.Parameters.Add("@TimeClockQuarter", SqlDbType.BigInt).Value = lngTimeClockQuarter
        cmdSQL.Parameters.Add("@TimeClockState", SqlDbType.VarChar).Value = strTimeClockState
        cmdSQL.Parameters.Add("@TimeClockConnected", SqlDbType.Bit).Value = blnTimeClockConnected
        cmdSQL.Parameters.Add("@TimeClockSource", SqlDbType.VarChar).Value = strTimeClockSource

        cmdSQL.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.Update: Error updating record in table ""gTimeClock"": " & ex.Message, ex)
    End Try

  End Sub ' Update(cnn, blah, blah)

  ''' <summary>
  ''' Partial update on the caller's open connection. The SET list is built from the parameter names
  ''' exactly as in the private-connection version.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter)

    Dim colList As New List(Of String)
    Dim strSQL As String
    Dim param As SqlParameter
    Dim cmdSQL As SqlCommand

    Try

      For Each param In aspParams
        If Not param.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        ' TrimStart removes only leading '@' characters; "@@TimeClockTotal" and "@TimeClockTotal"
        ' both yield [TimeClockTotal].
        colList.Add("[" & param.ParameterName.TrimStart("@"c) & "] = " & param.ParameterName)
      Next

      strSQL = "UPDATE [gTimeClock] SET " & String.Join(", ", colList.ToArray) & ""
      cmdSQL = New SqlCommand(strSQL, scConnection)
      Using cmdSQL
        cmdSQL.CommandTimeout = 5

        cmdSQL.Parameters.AddRange(aspParams)
        cmdSQL.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.Update: Error updating record in table ""gTimeClock"": " & ex.Message, ex)
    End Try

  End Sub ' Update(cnn, ...)

  ''' <summary>
  ''' Updates all columns inside the caller's transaction. Nothing is committed here, so a later
  ''' rollback by the caller undoes the change.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal dtTimeClockUpdateTimestamp As Date, ByVal lngTimeClockTotal As Long, ByVal lngTimeClockTimeout As Long, ByVal lngTimeClockQuarter As Long, ByVal strTimeClockState As String, ByVal blnTimeClockConnected As Boolean, ByVal strTimeClockSource As String)

    Dim strSQL As String

    Try

      strSQL = "UPDATE [gTimeClock] SET [TimeClockUpdateTimestamp] = @TimeClockUpdateTimestamp, [TimeClockTotal] = @TimeClockTotal, [TimeClockTimeout] = @TimeClockTimeout, [TimeClockQuarter] = @TimeClockQuarter, [TimeClockState] = @TimeClockState, [TimeClockConnected] = @TimeClockConnected, [TimeClockSource] = @TimeClockSource"

      Using cmdSQL As New SqlCommand(strSQL, scConnection, stTransaction)
        cmdSQL.CommandTimeout = 5

        cmdSQL.Parameters.Add("@TimeClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeClockUpdateTimestamp
        cmdSQL.Parameters.Add("@TimeClockTotal", SqlDbType.BigInt).Value = lngTimeClockTotal
        cmdSQL.Parameters.Add("@TimeClockTimeout", SqlDbType.BigInt).Value = lngTimeClockTimeout
        cmdSQL.Parameters.Add("@TimeClockQuarter", SqlDbType.BigInt).Value = lngTimeClockQuarter
        cmdSQL.Parameters.Add("@TimeClockState", SqlDbType.VarChar).Value = strTimeClockState
        cmdSQL.Parameters.Add("@TimeClockConnected", SqlDbType.Bit).Value = blnTimeClockConnected
        cmdSQL.Parameters.Add("@TimeClockSource", SqlDbType.VarChar).Value = strTimeClockSource

        cmdSQL.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.Update: Error updating record in table ""gTimeClock"": " & ex.Message, ex)
    End Try

  End Sub ' Update(cnn, txn, blah, blah)

  ''' <summary>
  ''' Partial update that combines the ParamArray SET list with enlistment in the caller's
  ''' transaction.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter)

    Dim colList As New List(Of String)
    Dim strSQL As String
    Dim param As SqlParameter
    Dim cmdSQL As SqlCommand

    Try

      For Each param In aspParams
        If Not param.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        colList.Add("[" & param.ParameterName.TrimStart("@"c) & "] = " & param.ParameterName)
      Next

      strSQL = "UPDATE [gTimeClock] SET " & String.Join(", ", colList.ToArray) & ""
      ' Creating the command with the transaction enlists it, as in the other transactional
      ' overloads.
      cmdSQL = New SqlCommand(strSQL, scConnection, stTransaction)
      Using cmdSQL
        cmdSQL.CommandTimeout = 5

        cmdSQL.Parameters.AddRange(aspParams)
        cmdSQL.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.Update: Error updating record in table ""gTimeClock"": " & ex.Message, ex)
    End Try

  End Sub ' Update(cnn, txn, ...)


  ' *********************************************************************************************************************************
  ' *                                                                                                                               *
  ' *                                         S E L E C T     M E T H O D S                                                         *
  ' *                                                                                                                               *
  ' *********************************************************************************************************************************

  Friend Shared Function GetDataRow() As clsDrgTimeClock

    ' Reads gTimeClock with no filter and keeps only the first row. There is no ORDER BY, so with
    ' several rows the server decides which one comes first. Returns Nothing when the table is
    ' empty.
    Dim drgTimeClock As clsDrgTimeClock = Nothing
    Dim strSQL As String
    Dim cnnSQL As SqlConnection
    Dim cmdSQL As SqlCommand
    Dim SDA As SqlDataAdapter
    Dim dtgTimeClock As clsDtgTimeClock

    Try

      strSQL = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"

      cnnSQL = New SqlConnection(g_strConnectionString)
      Using cnnSQL

        cnnSQL.Open()

        cmdSQL = New SqlCommand(strSQL, cnnSQL)
        Using cmdSQL
          cmdSQL.CommandTimeout = 5

          SDA = New SqlDataAdapter(cmdSQL)
          Using SDA
            dtgTimeClock = New clsDtgTimeClock
            Using (dtgTimeClock)
              ' Fill runs the command and matches result columns to the typed table's columns by
              ' name.
              SDA.Fill(dtgTimeClock)

              If dtgTimeClock.Rows.Count > 0 Then
                ' Only the first row is kept; any further rows are dropped together with the
                ' table.
                drgTimeClock = dtgTimeClock.Rows(0)
              End If
            End Using
          End Using
        End Using

        cnnSQL.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.GetDataRow: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
    End Try

    ' Nothing means no row was found, not an error; failures always throw instead.
    Return drgTimeClock

  End Function ' GetDataRow()

  ''' <summary>
  ''' Returns the first row whose columns equal every given parameter value. With no parameters
  ''' there is no WHERE clause, so it behaves like the parameterless version.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrgTimeClock

    Dim drgTimeClock As clsDrgTimeClock = Nothing
    Dim colList As List(Of String)
    Dim param As SqlParameter
    Dim strSQL As String
    Dim cnnSQL As SqlConnection
    Dim cmdSQL As SqlCommand
    Dim SDA As SqlDataAdapter
    Dim dtgTimeClock As clsDtgTimeClock

    Try

      colList = New List(Of String)
      strSQL = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"

      For Each param In aspParams
        If Not param.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        ' Trim strips '@' from both ends of the name, unlike TrimStart in Update. @TimeClockSource
        ' becomes [TimeClockSource] = @TimeClockSource.
        colList.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
      Next

      ' Conditions are joined with AND: @TimeClockState and @TimeClockConnected give "WHERE
      ' [TimeClockState] = @TimeClockState AND [TimeClockConnected] = @TimeClockConnected". A
      ' DBNull value compared with '=' matches no row under default SQL null handling.
      If colList.Count > 0 Then strSQL += " WHERE " & Join(colList.ToArray, " AND ")

      cnnSQL = New SqlConnection(g_strConnectionString)
      Using cnnSQL

        cnnSQL.Open()

        cmdSQL = New SqlCommand(strSQL, cnnSQL)
        Using cmdSQL
          cmdSQL.CommandTimeout = 5
          ' The parameters must be on the command before Fill executes it.
          cmdSQL.Parameters.AddRange(aspParams)

          SDA = New SqlDataAdapter(cmdSQL)
          Using SDA
            dtgTimeClock = New clsDtgTimeClock
            Using (dtgTimeClock)
              SDA.Fill(dtgTimeClock)

              If dtgTimeClock.Rows.Count > 0 Then
                drgTimeClock = dtgTimeClock.Rows(0)
              End If
            End Using
          End Using
        End Using

        cnnSQL.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.GetDataRow: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
    End Try

    Return drgTimeClock

  End Function ' GetDataRow(...)

  ''' <summary>
  ''' Same lookup, except that string values are matched with LIKE, so callers can pass patterns
  ''' such as 'Run%'. All other values still use equality.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrgTimeClock

    Dim drgTimeClock As clsDrgTimeClock = Nothing
    Dim colList As List(Of String)
    Dim param As SqlParameter
    Dim strSQL As String
    Dim cnnSQL As SqlConnection
    Dim cmdSQL As SqlCommand
    Dim SDA As SqlDataAdapter
    Dim dtgTimeClock As clsDtgTimeClock

    Try

      colList = New List(Of String)
      strSQL = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"

      For Each param In aspParams
        If Not param.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
        End If
        ' The choice depends on the runtime type of Value, not on the declared SqlDbType, so a
        ' DBNull value takes the '=' branch. In a LIKE match, '%' and '_' inside a plain string
        ' act as wildcards and can match other rows.
        If TypeOf (param.Value) Is String Then
          colList.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & param.ParameterName)
        Else
          colList.Add("[" & param.ParameterName.Trim("@"c) & "] = " & param.ParameterName)
        End If
      Next

      ' Conditions are ANDed, so a row must satisfy every pattern and every equality at once.
      If colList.Count > 0 Then strSQL += " WHERE " & Join(colList.ToArray, " AND ")

      cnnSQL = New SqlConnection(g_strConnectionString)
      Using cnnSQL

        cnnSQL.Open()

        cmdSQL = New SqlCommand(strSQL, cnnSQL)
        Using cmdSQL
          cmdSQL.CommandTimeout = 5
          cmdSQL.Parameters.AddRange(aspParams)

          SDA = New SqlDataAdapter(cmdSQL)
          Using SDA
            dtgTimeClock = New clsDtgTimeClock
            Using (dtgTimeClock)
              SDA.Fill(dtgTimeClock)

              If dtgTimeClock.Rows.Count > 0 Then
                drgTimeClock = dtgTimeClock.Rows(0)
              End If
            End Using
          End Using
        End Using

        cnnSQL.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbgTimeClock.GetDataRow: Error retrieving data from table ""gTimeClock"": " & ex.Message, ex)
    End Try

    ' Returns Nothing when no row matches.
    Return drgTimeClock

  End Function ' GetDataRowLike(...)


End Class ' Friend NotInheritable Class clsDbgTimeClock
