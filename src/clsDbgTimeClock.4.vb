' Shared routines read, delete and write the rows of the gTimeClock table, and a nested typed
' DataTable holds those rows. The query functions all build the same seven-column SELECT. Each
' adds a WHERE clause made from the names of the SqlParameter objects passed in, then fills a
' DataSet table named gTimeClock on the caller's connection and transaction. SetTimeclockData and
' GetTimeclockData open their own connection from g_strConnectionString: the first updates the
' table's rows when any are counted and otherwise inserts one, and the second reads the first row
' back with the server's current time. Every routine rethrows a thread abort as it is and wraps
' any other failure in an ApplicationException that keeps the original as its inner exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbgTimeClock
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
    ' ********************************************************************************
    ' GetDataSetSort: Return a DataSet filled with the contents of table 
    ' ********************************************************************************
    Try
      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String
      ' One condition per parameter, kept in the order the parameters were passed.
      Dim lstWhere As New List(Of String)
      Dim scCommand As SqlCommand
      Dim sdaAdapter As SqlDataAdapter
      Dim dsData As DataSet

      ' ******************************************************************************
      ' Create SQL WHERE clause
      ' ******************************************************************************
      strSQL = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
      For Each pParam As SqlParameter In aspParams
        ' This check runs before any SQL is sent. Its ApplicationException is caught by the
        ' generic handler below and wrapped again, so the caller sees it as the inner exception of
        ' the table error.
        If Not pParam.ParameterName.StartsWith("@"c) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        ' Trim strips '@' from both ends of the name, so '@TimeClockTotal' gives the column
        ' [TimeClockTotal], while the full name stays as the placeholder the bound parameter
        ' fills.
        lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
      Next
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      ' strOrderBy is appended as SQL text, not as a parameter, so it must be a valid ORDER BY
      ' list such as "[TimeClockUpdateTimestamp] DESC". An empty string leaves a bare ORDER BY and
      ' the query fails.
      strSQL &= " ORDER BY " & strOrderBy

      ' ******************************************************************************
      ' Execute query
      ' ******************************************************************************
      scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
      Using (scCommand)
        ' CommandTimeout is in seconds; a query that runs past 5 seconds throws and is wrapped
        ' below.
        scCommand.CommandTimeout = 5
        ' The parameter objects whose names went into the WHERE text are bound here, so each
        ' placeholder gets its own value.
        scCommand.Parameters.AddRange(aspParams)
        sdaAdapter = New SqlDataAdapter(scCommand)
        Using (sdaAdapter)
          dsData = New DataSet
          ' Fill opens a closed connection for the call and closes it again, and it leaves an
          ' already open one open. The result table is named gTimeClock; with no matching rows it
          ' still has the columns but zero rows.
          sdaAdapter.Fill(dsData, "gTimeClock")
        End Using
      End Using

      ' ******************************************************************************
      ' Return results
      ' ******************************************************************************
      Return dsData

    Catch eThread As System.Threading.ThreadAbortException
      ' A thread abort is rethrown unchanged so that the generic handler below does not wrap it.
      Throw
    Catch eSQL As Exception
      ' Any other failure is wrapped with the table name in the message, and the original is kept
      ' as InnerException.
      Throw New ApplicationException("clsDbgTimeClock.GetDataSet: Error retrieving data from table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Function

  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
    ' ********************************************************************************
    ' GetDataSetLike: Return a DataSet filled with the contents of table containing like
    ' clauses
    ' ********************************************************************************
    Try
      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String
      Dim lstWhere As New List(Of String)
      Dim scCommand As SqlCommand
      Dim sdaAdapter As SqlDataAdapter
      Dim dsData As DataSet

      ' ******************************************************************************
      ' Create SQL WHERE clause
      ' ******************************************************************************
      strSQL = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@"c) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        ' The branch depends on the runtime type of Value. A DBNull value is not a String, so it
        ' takes the = branch, and = NULL matches no row under the default ANSI null setting. A
        ' string with no % or _ works as a plain equality test.
        If TypeOf pParam.Value Is String Then
          lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
        Else
          lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
        End If
      Next
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' ******************************************************************************
      ' Execute query
      ' ******************************************************************************
      scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
      Using (scCommand)
        scCommand.CommandTimeout = 5
        ' Binding happens after the SQL text is complete, so the placeholders and the parameter
        ' collection share the same names.
        scCommand.Parameters.AddRange(aspParams)
        sdaAdapter = New SqlDataAdapter(scCommand)
        Using (sdaAdapter)
          dsData = New DataSet
          sdaAdapter.Fill(dsData, "gTimeClock")
        End Using
      End Using

      ' ******************************************************************************
      ' Return results
      ' ******************************************************************************
      Return dsData

    Catch eThread As System.Threading.ThreadAbortException
      Throw
    Catch eSQL As Exception
      Throw New ApplicationException("clsDbgTimeClock.GetDataSet: Error retrieving data from table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Function

  ''' <summary>
  ''' Combines the LIKE matching of GetDataSetLike with the ORDER BY of GetDataSetSort; strOrderBy
  ''' is again raw SQL text and must not be empty.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
    ' ********************************************************************************
    ' GetDataSetLikeSort: Return a DataSet filled with the contents of table containing
    ' like clauses
    ' ********************************************************************************
    Try
      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String
      Dim lstWhere As New List(Of String)
      Dim scCommand As SqlCommand
      Dim sdaAdapter As SqlDataAdapter
      Dim dsData As DataSet

      ' ******************************************************************************
      ' Create SQL WHERE clause
      ' ******************************************************************************
      strSQL = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@"c) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        ' A String value takes LIKE and any other type takes =, the same rule as GetDataSetLike.
        If TypeOf pParam.Value Is String Then
          lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
        Else
          lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
        End If
      Next
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
      ' The sort is added after the WHERE clause, as SQL requires.
      strSQL &= " ORDER BY " & strOrderBy

      ' ******************************************************************************
      ' Execute query
      ' ******************************************************************************
      scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
      Using (scCommand)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddRange(aspParams)
        sdaAdapter = New SqlDataAdapter(scCommand)
        Using (sdaAdapter)
          dsData = New DataSet
          sdaAdapter.Fill(dsData, "gTimeClock")
        End Using
      End Using

      ' ******************************************************************************
      ' Return results
      ' ******************************************************************************
      Return dsData

    Catch eThread As System.Threading.ThreadAbortException
      Throw
    Catch eSQL As Exception
      Throw New ApplicationException("clsDbgTimeClock.GetDataSet: Error retrieving data from table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Function

  ''' <summary>
  ''' There is no WHERE and no TOP, so the DataSet table holds every row of gTimeClock.
  ''' SetTimeclockData inserts only when it counts no row and otherwise rewrites all rows, so calls
  ''' to it made one after another leave a single row after the first write. No parameters are bound
  ''' here.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As DataSet
    ' ********************************************************************************
    ' GetRecord: Return a DataSet filled with the only record from table ""
    ' ********************************************************************************
    Try
      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String
      Dim scCommand As SqlCommand
      Dim sdaAdapter As SqlDataAdapter
      Dim dsData As DataSet

      ' ******************************************************************************
      ' Create SQL statement
      ' ******************************************************************************
      strSQL = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"

      ' ******************************************************************************
      ' Execute query
      ' ******************************************************************************
      scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
      Using (scCommand)
        scCommand.CommandTimeout = 5
        ' With no parameters the command text is fixed, so only the connection and the transaction
        ' vary from call to call.
        sdaAdapter = New SqlDataAdapter(scCommand)
        Using (sdaAdapter)
          dsData = New DataSet
          sdaAdapter.Fill(dsData, "gTimeClock")
        End Using
      End Using

      ' ******************************************************************************
      ' Return results
      ' ******************************************************************************
      Return dsData

    Catch eThread As System.Threading.ThreadAbortException
      Throw
    Catch eSQL As Exception
      Throw New ApplicationException("clsDbgTimeClock.GetRecord: Error retrieving data from table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Function

  ''' <summary>
  ''' Builds the same equality WHERE as GetDataSetSort but adds no ORDER BY and no TOP, so every
  ''' matching row is returned, not just the first. A caller that wants one record reads Rows(0) and
  ''' must handle a table with zero rows.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
    ' ********************************************************************************
    ' GetRecord: Return a DataSet filled with the contents of the first record from table 
    ' ********************************************************************************
    Try
      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String
      Dim lstWhere As New List(Of String)
      Dim scCommand As SqlCommand
      Dim sdaAdapter As SqlDataAdapter
      Dim dsData As DataSet

      ' ******************************************************************************
      ' Create SQL WHERE clause
      ' ******************************************************************************
      strSQL = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@"c) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
      Next
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' ******************************************************************************
      ' Execute query
      ' ******************************************************************************
      scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
      Using (scCommand)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddRange(aspParams)
        sdaAdapter = New SqlDataAdapter(scCommand)
        Using (sdaAdapter)
          dsData = New DataSet
          sdaAdapter.Fill(dsData, "gTimeClock")
        End Using
      End Using

      ' ******************************************************************************
      ' Return results
      ' ******************************************************************************
      Return dsData

    Catch eThread As System.Threading.ThreadAbortException
      Throw
    Catch eSQL As Exception
      Throw New ApplicationException("clsDbgTimeClock.GetRecord: Error retrieving data from table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Function

  ''' <summary>
  ''' Produces the same SQL as GetDataSetLike: string values use LIKE, other values use =, and all
  ''' matching rows come back unsorted.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
    ' ********************************************************************************
    ' GetRecordLike: Return a DataSet filled with the contents of table containing like
    ' clauses
    ' ********************************************************************************
    Try
      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String
      Dim lstWhere As New List(Of String)
      Dim scCommand As SqlCommand
      Dim sdaAdapter As SqlDataAdapter
      Dim dsData As DataSet

      ' ******************************************************************************
      ' Create SQL WHERE clause
      ' ******************************************************************************
      strSQL = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource] FROM [gTimeClock]"
      For Each pParam As SqlParameter In aspParams
        If Not pParam.ParameterName.StartsWith("@"c) Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
        End If
        If TypeOf pParam.Value Is String Then
          lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
        Else
          lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
        End If
      Next
      If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' ******************************************************************************
      ' Execute query
      ' ******************************************************************************
      scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
      Using (scCommand)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddRange(aspParams)
        sdaAdapter = New SqlDataAdapter(scCommand)
        Using (sdaAdapter)
          dsData = New DataSet
          sdaAdapter.Fill(dsData, "gTimeClock")
        End Using
      End Using

      ' ******************************************************************************
      ' Return results
      ' ******************************************************************************
      Return dsData

    Catch eThread As System.Threading.ThreadAbortException
      Throw
    Catch eSQL As Exception
      Throw New ApplicationException("clsDbgTimeClock.GetRecord: Error retrieving data from table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Function

  ''' <summary>
  ''' Removes every row of gTimeClock on a connection it opens from g_strConnectionString, so the
  ''' delete takes effect at once, outside any caller transaction. Afterwards GetTimeclockData finds
  ''' no row until SetTimeclockData inserts one again.
  ''' </summary>
  Friend Shared Sub Delete()
    ' ********************************************************************************
    ' Delete: All records in table ""
    ' ********************************************************************************
    Try
      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String
      Dim scConnection As SqlConnection
      Dim scCommand As SqlCommand

      ' ******************************************************************************
      ' Create SQL statement
      ' ******************************************************************************
      strSQL = "DELETE FROM [gTimeClock]"

      ' ******************************************************************************
      ' Execute statement
      ' ******************************************************************************
      scConnection = New SqlConnection(g_strConnectionString)
      Using (scConnection)
        ' The connection is opened here because ExecuteNonQuery, unlike Fill, does not open a
        ' closed connection.
        scConnection.Open()
        scCommand = New SqlCommand(strSQL, scConnection)
        Using (scCommand)
          scCommand.CommandTimeout = 5
          ' The count of deleted rows that ExecuteNonQuery returns is ignored, so an empty table
          ' is not an error.
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using

    Catch eThread As System.Threading.ThreadAbortException
      Throw
    Catch eSQL As Exception
      Throw New ApplicationException("clsDbgTimeClock.Delete: Error deleting data from table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Sub

  ''' <summary>
  ''' Runs on the caller's connection, which must already be open and is left open. No transaction
  ''' is attached, so the call fails if the connection has a pending local transaction; use the
  ''' overload that takes the transaction in that case.
  ''' </summary>
  Friend Shared Sub Delete(ByVal scConnection As SqlConnection)
    ' ********************************************************************************
    ' Delete: All records in table 
    ' ********************************************************************************
    Try
      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String

      ' ******************************************************************************
      ' Create SQL statement
      ' ******************************************************************************
      strSQL = "DELETE FROM [gTimeClock]"

      ' ******************************************************************************
      ' Execute statement
      ' ******************************************************************************
      Using scCommand As New SqlCommand(strSQL, scConnection)
        scCommand.CommandTimeout = 5
        scCommand.ExecuteNonQuery()
      End Using

    Catch eThread As System.Threading.ThreadAbortException
      Throw
    Catch eSQL As Exception
      Throw New ApplicationException("clsDbgTimeClock.Delete: Error deleting data from table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Sub

  ''' <summary>
  ''' Deletes inside the caller's transaction, so the rows are gone only when the caller commits and
  ''' come back on rollback. stTransaction must belong to scConnection.
  ''' </summary>
  Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction)
    ' ********************************************************************************
    ' Delete: All records in table 
    ' ********************************************************************************
    Try
      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String

      ' ******************************************************************************
      ' Create SQL statement
      ' ******************************************************************************
      strSQL = "DELETE FROM [gTimeClock]"

      ' ******************************************************************************
      ' Execute statement
      ' ******************************************************************************
      Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.ExecuteNonQuery()
      End Using

    Catch eThread As System.Threading.ThreadAbortException
      Throw
    Catch eSQL As Exception
      Throw New ApplicationException("clsDbgTimeClock.Delete: Error deleting data from table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Sub

  ''' <summary>
  ''' Stores the clock on its own connection in two steps: it counts the rows, then updates all of
  ''' them if any were counted and inserts one otherwise. The stored timestamp is the server's
  ''' CURRENT_TIMESTAMP, which GetTimeclockData later compares with the server's time at the moment
  ''' of reading.
  ''' </summary>
  Friend Shared Sub SetTimeclockData(ByVal tsTotal As TimeSpan, _
                                     ByVal tsTimeout As TimeSpan, _
                                     ByVal tsQuarter As TimeSpan, _
                                     ByVal gsState As GameState, _
                                     ByVal blnConnected As Boolean, _
                                     ByVal strSource As String)
    Try

      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String

      ' ******************************************************************************
      ' Create SQL statement
      ' ******************************************************************************
      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()
        Dim blnUpdate As Boolean
        ' COUNT over a column skips NULLs, so only rows with a non-null TimeClockTotal turn this
        ' call into an update. A row with NULL there leads to a second row being inserted beside
        ' it.
        strSQL = "SELECT COUNT([TimeClockTotal]) FROM [gTimeClock]"
        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' A 1-second timeout here and on the write bounds how long the caller waits; a slow
          ' server makes the call throw, and the error is wrapped below.
          scCommand.CommandTimeout = 1
          ' COUNT returns an Integer, and CLng widens it for the comparison with zero.
          blnUpdate = CLng(scCommand.ExecuteScalar) > 0
        End Using
        If blnUpdate Then
          ' The UPDATE has no WHERE, so it rewrites every row in the table with the same values.
          strSQL = "UPDATE [gTimeClock] SET [TimeClockUpdateTimestamp] = CURRENT_TIMESTAMP, [TimeClockTotal] = @TimeClockTotal, [TimeClockTimeout] = @TimeClockTimeout, [TimeClockQuarter] = @TimeClockQuarter, [TimeClockState] = @TimeClockState, [TimeClockConnected] = @TimeClockConnected, [TimeClockSource] = @TimeClockSource"
        Else
          ' The INSERT lists the same seven columns in the order the SELECT statements read them.
          strSQL = "INSERT INTO [gTimeClock] ([TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource]) VALUES (CURRENT_TIMESTAMP, @TimeClockTotal, @TimeClockTimeout, @TimeClockQuarter, @TimeClockState, @TimeClockConnected, @TimeClockSource)"
        End If
        Using scCommand As New SqlCommand(strSQL, scConnection)
          scCommand.CommandTimeout = 1
          ' Each TimeSpan is stored as TotalMilliseconds, a Double, so AddWithValue sends a float:
          ' 12 minutes 34.5 seconds is sent as 754500.
          scCommand.Parameters.AddWithValue("@TimeClockTotal", tsTotal.TotalMilliseconds)
          scCommand.Parameters.AddWithValue("@TimeClockTimeout", tsTimeout.TotalMilliseconds)
          scCommand.Parameters.AddWithValue("@TimeClockQuarter", tsQuarter.TotalMilliseconds)
          ' The state is stored as whatever clsTimeclockInterface.EncodeState returns.
          ' GetTimeclockData reads it back through DecodeState, so the two must stay matched.
          scCommand.Parameters.AddWithValue("@TimeClockState", clsTimeclockInterface.EncodeState(gsState))
          scCommand.Parameters.AddWithValue("@TimeClockConnected", blnConnected)
          ' A Nothing strSource gives a parameter with no value, which SqlClient treats as not
          ' supplied, and the statement fails.
          scCommand.Parameters.AddWithValue("@TimeClockSource", strSource)
          ' The INSERT and the UPDATE both set all seven columns, so no column keeps a value from
          ' an earlier write.
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using

    Catch eThread As System.Threading.ThreadAbortException
      Throw
    Catch eSQL As Exception
      Throw New ApplicationException("clsDbgTimeClock.SetTimeclockData: Error inserting/updating record in table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Sub

  ''' <summary>
  ''' Reads the clock record that SetTimeclockData writes, together with the database's current
  ''' time, on its own connection taken from g_strConnectionString. A client runs a running clock
  ''' forward by the gap between dtCurrentTimestamp and dtUpdateTimestamp; both come from the
  ''' server clock, so the client's own clock need not agree with it.
  ''' </summary>
  Friend Shared Sub GetTimeclockData(ByRef dtUpdateTimestamp As Date, _
                                     ByRef dtCurrentTimestamp As Date, _
                                     ByRef tsTotal As TimeSpan, _
                                     ByRef tsTimeout As TimeSpan, _
                                     ByRef tsQuarter As TimeSpan, _
                                     ByRef gsState As GameState, _
                                     ByRef blnConnected As Boolean, _
                                     ByRef strSource As String)
    Try

      ' ******************************************************************************
      ' Local variables
      ' ******************************************************************************
      Dim strSQL As String
      ' The name only labels the local DataTable; Fill adds the columns from the query result.
      Dim dtData As New DataTable("gTimeClock")
      Dim drData As DataRow

      ' ******************************************************************************
      ' Execute query
      ' ******************************************************************************
      strSQL = "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], [TimeClockTimeout], [TimeClockQuarter], [TimeClockState], [TimeClockConnected], [TimeClockSource], CURRENT_TIMESTAMP AS [TimeClockCurrentTimestamp] FROM [gTimeClock]"
      ' CURRENT_TIMESTAMP is read in the same statement as the stored row, so both times come from
      ' a single server read with no delay between them.
      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)
          ' The timeout matches the one in SetTimeclockData.
          scCommand.CommandTimeout = 1
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            ' Fill runs on the connection already opened above and leaves it open; the Using
            ' blocks close and dispose it.
            sdaAdapter.Fill(dtData)
          End Using
        End Using
        scConnection.Close()
      End Using

      ' ******************************************************************************
      ' Return results
      ' ******************************************************************************
      ' Before the server first writes the clock the table is empty; Rows(0) then throws, which
      ' reaches the caller as an ApplicationException with no output set.
      drData = dtData.Rows(0)
      ' The outputs are set one at a time through ByRef. If a later column fails, for instance a
      ' DBNull in TimeClockSource that CStr cannot convert, the outputs set before it already hold
      ' the new values when the exception reaches the caller. Only the first row is read, and any
      ' further rows are ignored.
      dtUpdateTimestamp = CDate(drData("TimeClockUpdateTimestamp"))
      dtCurrentTimestamp = CDate(drData("TimeClockCurrentTimestamp"))
      ' The times are stored as whole milliseconds, as SetTimeclockData writes them.
      tsTotal = TimeSpan.FromMilliseconds(CLng(drData("TimeClockTotal")))
      tsTimeout = TimeSpan.FromMilliseconds(CLng(drData("TimeClockTimeout")))
      tsQuarter = TimeSpan.FromMilliseconds(CLng(drData("TimeClockQuarter")))
      ' CStr needs a non-null state, and DecodeState is the counterpart of EncodeState in
      ' SetTimeclockData.
      gsState = clsTimeclockInterface.DecodeState(CStr(drData("TimeClockState")))
      ' CBool converts the bit column, and a DBNull here throws just as it would in the other
      ' columns.
      blnConnected = CBool(drData("TimeClockConnected"))
      strSource = CStr(drData("TimeClockSource"))

    Catch eThread As System.Threading.ThreadAbortException
      Throw
    Catch eSQL As Exception
      Throw New ApplicationException("clsDbgTimeClock.GetTimeclockData: Error retrieving data from table ""gTimeClock"": " & eSQL.Message, eSQL)
    End Try

  End Sub

  Partial Friend Class clsDtgTimeClock
    Inherits TypedTableBase(Of clsDrgTimeClock)

    ''' <summary>
    ''' Builds an empty typed table named gTimeClock. InitClass runs between BeginInit and EndInit,
    ''' so the DataTable treats its setup as one initialization and runs its checks at EndInit.
    ''' </summary>
    Public Sub New()
      MyBase.New()
      TableName = "gTimeClock"
      Me.BeginInit()
      InitClass()
      Me.EndInit()
    End Sub

    ''' <summary>
    ''' Copies the settings of an existing table, but no columns or rows. CaseSensitive, Locale and
    ''' Namespace are copied only when the source table overrides its DataSet's value, so a table
    ''' that inherited them keeps inheriting. The table must belong to a DataSet: with DataSet
    ''' Nothing, the comparisons throw NullReferenceException.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable)
      MyBase.New()
      TableName = table.TableName
      If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then CaseSensitive = table.CaseSensitive
      ' Locales are compared by culture name, for example "en-US" against "de-DE".
      If (table.Locale.ToString() <> table.DataSet.Locale.ToString()) Then Locale = table.Locale
      If (table.Namespace <> table.DataSet.Namespace) Then Me.Namespace = table.Namespace
      Prefix = table.Prefix
      MinimumCapacity = table.MinimumCapacity
    End Sub

    ''' <summary>
    ''' Used by serialization: the base class rebuilds the table from info, and then InitVars runs.
    ''' </summary>
    Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
      MyBase.New(info, context)
      InitVars()
    End Sub

    ''' <summary>
    ''' There is one field for each column in the SELECT lists above, and each Column property below
    ''' returns its field as it stands.
    ''' </summary>
    Private m_dcTimeClockUpdateTimestamp As DataColumn
    Private m_dcTimeClockTotal As DataColumn
    Private m_dcTimeClockTimeout As DataColumn
    Private m_dcTimeClockQuarter As DataColumn
    Private m_dcTimeClockState As DataColumn
    Private m_dcTimeClockConnected As DataColumn
    Private m_dcTimeClockSource As DataColumn

    Public ReadOnly Property TimeClockUpdateTimestampColumn() As DataColumn
      Get
        Return m_dcTimeClockUpdateTimestamp
      End Get
    End Property

    Public ReadOnly Property TimeClockTotalColumn() As DataColumn
      Get
        Return m_dcTimeClockTotal
      End Get
    End Property

    Public ReadOnly Property TimeClockTimeoutColumn() As DataColumn
      Get
        Return m_dcTimeClockTimeout
      End Get
    End Property

    Public ReadOnly Property TimeClockQuarterColumn() As DataColumn
      Get
        Return m_dcTimeClockQuarter
      End Get
    End Property

    Public ReadOnly Property TimeClockStateColumn() As DataColumn
      Get
        Return m_dcTimeClockState
      End Get
    End Property

    Public ReadOnly Property TimeClockConnectedColumn() As DataColumn
      Get
        Return m_dcTimeClockConnected
      End Get
    End Property

    Public ReadOnly Property TimeClockSourceColumn() As DataColumn
      Get
        Return m_dcTimeClockSource
      End Get
    End Property

    ''' <summary>
    ''' Counts every row in Rows, including rows marked deleted whose changes have not yet been
    ''' accepted.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
      Get
        Return Rows.Count
      End Get
    End Property

    ''' <summary>
    ''' Casts the row at index to the typed row. An index outside 0 to Count-1 throws, and a row of
    ''' another type throws InvalidCastException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrgTimeClock
      Get
        Return CType(Rows(index), clsDrgTimeClock)
      End Get
    End Property

    ''' <summary>
    ''' These events form before-and-after pairs for a row change and a row deletion, and all four
    ''' share one handler type.
    ''' </summary>
    Public Event gTimeClockRowChanging As gTimeClockRowChangeEventHandler

    Public Event gTimeClockRowChanged As gTimeClockRowChangeEventHandler

    Public Event gTimeClockRowDeleting As gTimeClockRowChangeEventHandler

    Public Event gTimeClockRowDeleted As gTimeClockRowChangeEventHandler

    ''' <summary>
    ''' Rows.Add accepts only a row created by this table that is not already in it; any other row
    ''' throws ArgumentException.
    ''' </summary>
    Public Sub AddgTimeClockRow(ByVal row As clsDrgTimeClock)
      Rows.Add(row)
    End Sub

  End Class

End Class
