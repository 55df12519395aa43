' Reads and writes rows of the lTimeClockLog table. Each row is keyed by GameDayClockID and holds
' a GameDayID plus a total and a timeout value for each of four quarters. The Update overloads
' come in three pairs: one pair opens its own connection from g_strConnectionString, one uses a
' caller's connection, and one uses a caller's connection and transaction. In each pair, one form
' overwrites every column and the other sets only the columns named by the SqlParameters passed.
' The GetDataRow overloads fill a clsDtlTimeClockLog and return its first row or Nothing. Every
' method uses a five-second command timeout and rewraps failures, other than thread aborts, in an
' ApplicationException naming the method and the table.
Imports System.Data.SqlClient
Imports GameDay.clsDblTimeClockLog

Partial Friend NotInheritable Class clsDblTimeClockLog

#Region "  Update Methods  "

  ''' <summary>
  ''' Overwrites every non-key column of the row whose GameDayClockID matches, inside a connection
  ''' this method opens and disposes itself. A quarter argument of Nothing stores SQL NULL, so
  ''' callers cannot leave a column unchanged here; the ParamArray overload does that. The row count
  ''' from ExecuteNonQuery is ignored, so an ID that matches no row finishes without error and
  ''' changes nothing.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal guidGameDayClockID As Guid, _
    ByVal guidGameDayID As Guid, _
    ByVal intQuarter1Total As Integer?, _
    ByVal intQuarter1Timeout As Integer?, _
    ByVal intQuarter2Total As Integer?, _
    ByVal intQuarter2Timeout As Integer?, _
    ByVal intQuarter3Total As Integer?, _
    ByVal intQuarter3Timeout As Integer?, _
    ByVal intQuarter4Total As Integer?, _
    ByVal intQuarter4Timeout As Integer?)

    Dim strSql As String
    Dim scConnection As SqlConnection
    Dim scCommand As SqlCommand

    Try

      ' The key is only used in the WHERE clause and is never assigned, so this statement cannot
      ' move a row to a different GameDayClockID.
      strSql = _
        "UPDATE [lTimeClockLog] SET " & _
        "[GameDayID] = @GameDayID, " & _
        "[Quarter1Total] = @Quarter1Total, " & _
        "[Quarter1Timeout] = @Quarter1Timeout, " & _
        "[Quarter2Total] = @Quarter2Total, " & _
        "[Quarter2Timeout] = @Quarter2Timeout, " & _
        "[Quarter3Total] = @Quarter3Total, " & _
        "[Quarter3Timeout] = @Quarter3Timeout, " & _
        "[Quarter4Total] = @Quarter4Total, " & _
        "[Quarter4Timeout] = @Quarter4Timeout " & _
        "WHERE [GameDayClockID] = @GameDayClockID"

      ' Each call opens a fresh connection, so this update is not part of any transaction the
      ' caller holds; use the overload that takes a transaction for that.
      scConnection = New SqlConnection(g_strConnectionString)

      Using (scConnection)

        scConnection.Open()

        scCommand = New SqlCommand(strSql, scConnection)

        Using (scCommand)

          ' The timeout is in seconds. A statement still running after five seconds raises a
          ' SqlException, which the catch below rewraps.
          scCommand.CommandTimeout = 5

          scCommand.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidGameDayClockID
          scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
          ' A Nullable Integer that has no value cannot go to the server as-is. Each Nothing is
          ' replaced with DBNull.Value so the column becomes NULL, and the same test repeats for
          ' all eight quarter values.
          If (intQuarter1Total Is Nothing) Then
            scCommand.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = intQuarter1Total
          End If
          If (intQuarter1Timeout Is Nothing) Then
            scCommand.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = intQuarter1Timeout
          End If
          If (intQuarter2Total Is Nothing) Then
            scCommand.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = intQuarter2Total
          End If
          If (intQuarter2Timeout Is Nothing) Then
            scCommand.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = intQuarter2Timeout
          End If
          If (intQuarter3Total Is Nothing) Then
            scCommand.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = intQuarter3Total
          End If
          If (intQuarter3Timeout Is Nothing) Then
            scCommand.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = intQuarter3Timeout
          End If
          If (intQuarter4Total Is Nothing) Then
            scCommand.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = intQuarter4Total
          End If
          If (intQuarter4Timeout Is Nothing) Then
            scCommand.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = intQuarter4Timeout
          End If

          scCommand.ExecuteNonQuery()

        End Using 'scCommand

        ' The Using block disposes the connection, which closes it even when an exception skips
        ' this line, so this Close only runs on the success path.
        scConnection.Close()

      End Using 'scConnection

    Catch ex1 As System.Threading.ThreadAbortException
      ' A thread abort is rethrown unchanged so callers still see a ThreadAbortException rather
      ' than the ApplicationException wrapper below.
      Throw
    Catch ex2 As Exception
      ' The original exception is kept as InnerException, and its message is appended after the
      ' method and table names.
      Throw New ApplicationException( _
        "clsDblTimeClockLog.Update: Error updating record in table " & Chr(34) & "lTimeClockLog" & Chr(34) & ": " & ex2.Message, ex2)
    End Try

  End Sub

  Friend Shared Sub Update( _
    ByVal guidGameDayClockID As Guid, _
    ByVal ParamArray aspParams As SqlParameter())

    Dim lsSets As New List(Of String)
    Dim strSql As String
    Dim scConnection As SqlConnection
    Dim scCommand As SqlCommand

    Try

      ' Every name is checked before any SQL runs. A name without "@" throws here, the catch below
      ' wraps it again, and the caller sees the "missing leading '@'" text after the Update
      ' prefix.
      For Each spParam As SqlParameter In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' TrimStart removes all leading "@" characters, so "@@Quarter1Total" would also map to the
        ' Quarter1Total column.
        lsSets.Add("[" & spParam.ParameterName.TrimStart(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
      Next 'spParam

      ' With no parameters passed, the SET list is empty and the statement text has nothing
      ' between SET and WHERE. The server rejects that text, and the failure comes back as the
      ' wrapped ApplicationException.
      strSql = _
        "UPDATE [lTimeClockLog] SET " & _
        String.Join(", ", lsSets.ToArray) & " " & _
        "WHERE [GameDayClockID] = @GameDayClockID"

      scConnection = New SqlConnection(g_strConnectionString)

      Using (scConnection)

        scConnection.Open()

        scCommand = New SqlCommand(strSql, scConnection)

        Using (scCommand)

          scCommand.CommandTimeout = 5

          ' The key parameter is added by this method, so callers supply only the columns to
          ' change.
          scCommand.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidGameDayClockID
          ' The caller's SqlParameter objects are attached to this command's collection. ADO.NET
          ' lets a parameter belong to only one collection at a time, so the same instances cannot
          ' be passed to another command while still attached here.
          scCommand.Parameters.AddRange(aspParams)

          scCommand.ExecuteNonQuery()

        End Using 'scCommand

        scConnection.Close()

      End Using 'scConnection

    Catch ex1 As System.Threading.ThreadAbortException
      Throw
    Catch ex2 As Exception
      Throw New ApplicationException( _
        "clsDblTimeClockLog.Update: Error updating record in table " & Chr(34) & "lTimeClockLog" & Chr(34) & ": " & ex2.Message, ex2)
    End Try

  End Sub

  ''' <summary>
  ''' Same full overwrite as the first overload, but run on the caller's connection. The connection
  ''' must already be open, and this method neither opens nor closes it, so the caller keeps
  ''' ownership of its lifetime.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal guidGameDayClockID As Guid, _
    ByVal guidGameDayID As Guid, _
    ByVal intQuarter1Total As Integer?, _
    ByVal intQuarter1Timeout As Integer?, _
    ByVal intQuarter2Total As Integer?, _
    ByVal intQuarter2Timeout As Integer?, _
    ByVal intQuarter3Total As Integer?, _
    ByVal intQuarter3Timeout As Integer?, _
    ByVal intQuarter4Total As Integer?, _
    ByVal intQuarter4Timeout As Integer?)

    Dim strSql As String
    Dim scCommand As SqlCommand

    Try

      strSql = _
        "UPDATE [lTimeClockLog] SET " & _
        "[GameDayID] = @GameDayID, " & _
        "[Quarter1Total] = @Quarter1Total, " & _
        "[Quarter1Timeout] = @Quarter1Timeout, " & _
        "[Quarter2Total] = @Quarter2Total, " & _
        "[Quarter2Timeout] = @Quarter2Timeout, " & _
        "[Quarter3Total] = @Quarter3Total, " & _
        "[Quarter3Timeout] = @Quarter3Timeout, " & _
        "[Quarter4Total] = @Quarter4Total, " & _
        "[Quarter4Timeout] = @Quarter4Timeout " & _
        "WHERE [GameDayClockID] = @GameDayClockID"

      ' No transaction is given to the command. If the caller's connection has a pending local
      ' transaction, SqlClient refuses to run the command, so that case needs the overload that
      ' takes a SqlTransaction.
      scCommand = New SqlCommand(strSql, scConnection)

      Using (scCommand)

        scCommand.CommandTimeout = 5

        scCommand.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidGameDayClockID
        scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
        If (intQuarter1Total Is Nothing) Then
          scCommand.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = intQuarter1Total
        End If
        If (intQuarter1Timeout Is Nothing) Then
          scCommand.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = intQuarter1Timeout
        End If
        If (intQuarter2Total Is Nothing) Then
          scCommand.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = intQuarter2Total
        End If
        If (intQuarter2Timeout Is Nothing) Then
          scCommand.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = intQuarter2Timeout
        End If
        If (intQuarter3Total Is Nothing) Then
          scCommand.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = intQuarter3Total
        End If
        If (intQuarter3Timeout Is Nothing) Then
          scCommand.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = intQuarter3Timeout
        End If
        If (intQuarter4Total Is Nothing) Then
          scCommand.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = intQuarter4Total
        End If
        If (intQuarter4Timeout Is Nothing) Then
          scCommand.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = intQuarter4Timeout
        End If

        ' Only the command is disposed after this; the caller's connection stays open for further
        ' work.
        scCommand.ExecuteNonQuery()

      End Using 'scCommand

    Catch ex1 As System.Threading.ThreadAbortException
      Throw
    Catch ex2 As Exception
      Throw New ApplicationException( _
        "clsDblTimeClockLog.Update: Error updating record in table " & Chr(34) & "lTimeClockLog" & Chr(34) & ": " & ex2.Message, ex2)
    End Try

  End Sub

  ''' <summary>
  ''' Partial-column update on the caller's already-open connection. It builds the SET list from the
  ''' parameter names exactly as the self-connecting ParamArray overload does, and it has the same
  ''' empty-array and naming rules.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal guidGameDayClockID As Guid, _
    ByVal ParamArray aspParams As SqlParameter())

    Dim lsSets As New List(Of String)
    Dim strSql As String
    Dim scCommand As SqlCommand

    Try

      For Each spParam As SqlParameter In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Example: a parameter named @GameDayID becomes "[GameDayID] = @GameDayID" in the SET
        ' list.
        lsSets.Add("[" & spParam.ParameterName.TrimStart(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
      Next 'spParam

      strSql = _
        "UPDATE [lTimeClockLog] SET " & _
        String.Join(", ", lsSets.ToArray) & " " & _
        "WHERE [GameDayClockID] = @GameDayClockID"

      scCommand = New SqlCommand(strSql, scConnection)

      Using (scCommand)

        scCommand.CommandTimeout = 5

        scCommand.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidGameDayClockID
        ' The key parameter is added before the caller's parameters, but SQL Server binds by name,
        ' so their order in the collection does not matter.
        scCommand.Parameters.AddRange(aspParams)

        scCommand.ExecuteNonQuery()

      End Using 'scCommand

    Catch ex1 As System.Threading.ThreadAbortException
      Throw
    Catch ex2 As Exception
      Throw New ApplicationException( _
        "clsDblTimeClockLog.Update: Error updating record in table " & Chr(34) & "lTimeClockLog" & Chr(34) & ": " & ex2.Message, ex2)
    End Try

  End Sub

  ''' <summary>
  ''' Full overwrite on the caller's connection, enlisted in the caller's transaction. The change
  ''' only becomes permanent when the caller commits; if the caller rolls back, it is undone.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidGameDayClockID As Guid, _
    ByVal guidGameDayID As Guid, _
    ByVal intQuarter1Total As Integer?, _
    ByVal intQuarter1Timeout As Integer?, _
    ByVal intQuarter2Total As Integer?, _
    ByVal intQuarter2Timeout As Integer?, _
    ByVal intQuarter3Total As Integer?, _
    ByVal intQuarter3Timeout As Integer?, _
    ByVal intQuarter4Total As Integer?, _
    ByVal intQuarter4Timeout As Integer?)

    Dim strSql As String
    Dim scCommand As SqlCommand

    Try

      strSql = _
        "UPDATE [lTimeClockLog] SET " & _
        "[GameDayID] = @GameDayID, " & _
        "[Quarter1Total] = @Quarter1Total, " & _
        "[Quarter1Timeout] = @Quarter1Timeout, " & _
        "[Quarter2Total] = @Quarter2Total, " & _
        "[Quarter2Timeout] = @Quarter2Timeout, " & _
        "[Quarter3Total] = @Quarter3Total, " & _
        "[Quarter3Timeout] = @Quarter3Timeout, " & _
        "[Quarter4Total] = @Quarter4Total, " & _
        "[Quarter4Timeout] = @Quarter4Timeout " & _
        "WHERE [GameDayClockID] = @GameDayClockID"

      ' Passing the transaction to the command is what enlists the statement; the connection given
      ' must be the one the transaction was started on.
      scCommand = New SqlCommand(strSql, scConnection, stTransaction)

      Using (scCommand)

        scCommand.CommandTimeout = 5

        scCommand.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidGameDayClockID
        scCommand.Parameters.Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
        If (intQuarter1Total Is Nothing) Then
          scCommand.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter1Total", SqlDbType.Int).Value = intQuarter1Total
        End If
        If (intQuarter1Timeout Is Nothing) Then
          scCommand.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter1Timeout", SqlDbType.Int).Value = intQuarter1Timeout
        End If
        If (intQuarter2Total Is Nothing) Then
          scCommand.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter2Total", SqlDbType.Int).Value = intQuarter2Total
        End If
        If (intQuarter2Timeout Is Nothing) Then
          scCommand.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter2Timeout", SqlDbType.Int).Value = intQuarter2Timeout
        End If
        If (intQuarter3Total Is Nothing) Then
          scCommand.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter3Total", SqlDbType.Int).Value = intQuarter3Total
        End If
        If (intQuarter3Timeout Is Nothing) Then
          scCommand.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter3Timeout", SqlDbType.Int).Value = intQuarter3Timeout
        End If
        If (intQuarter4Total Is Nothing) Then
          scCommand.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter4Total", SqlDbType.Int).Value = intQuarter4Total
        End If
        If (intQuarter4Timeout Is Nothing) Then
          scCommand.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@Quarter4Timeout", SqlDbType.Int).Value = intQuarter4Timeout
        End If

        scCommand.ExecuteNonQuery()

      End Using 'scCommand

    Catch ex1 As System.Threading.ThreadAbortException
      Throw
    Catch ex2 As Exception
      Throw New ApplicationException( _
        "clsDblTimeClockLog.Update: Error updating record in table " & Chr(34) & "lTimeClockLog" & Chr(34) & ": " & ex2.Message, ex2)
    End Try

  End Sub

  ''' <summary>
  ''' Partial-column update inside the caller's transaction. It uses the same SET-list construction
  ''' and naming checks as the other ParamArray overloads, and commit or rollback is left to the
  ''' caller.
  ''' </summary>
  Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal guidGameDayClockID As Guid, _
    ByVal ParamArray aspParams As SqlParameter())

    Dim lsSets As New List(Of String)
    Dim strSql As String
    Dim scCommand As SqlCommand

    Try

      For Each spParam As SqlParameter In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        lsSets.Add("[" & spParam.ParameterName.TrimStart(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
      Next 'spParam

      strSql = _
        "UPDATE [lTimeClockLog] SET " & _
        String.Join(", ", lsSets.ToArray) & " " & _
        "WHERE [GameDayClockID] = @GameDayClockID"

      ' The command joins the caller's transaction, so this update is visible to the caller's
      ' later commands on the same transaction before any commit.
      scCommand = New SqlCommand(strSql, scConnection, stTransaction)

      Using (scCommand)

        scCommand.CommandTimeout = 5

        scCommand.Parameters.Add("@GameDayClockID", SqlDbType.UniqueIdentifier).Value = guidGameDayClockID
        scCommand.Parameters.AddRange(aspParams)

        scCommand.ExecuteNonQuery()

      End Using 'scCommand

    Catch ex1 As System.Threading.ThreadAbortException
      Throw
    Catch ex2 As Exception
      Throw New ApplicationException( _
        "clsDblTimeClockLog.Update: Error updating record in table " & Chr(34) & "lTimeClockLog" & Chr(34) & ": " & ex2.Message, ex2)
    End Try

  End Sub

#End Region

#Region "  Get Methods  "

  ''' <summary>
  ''' Returns the first row the server sends back from the whole table, or Nothing when the table is
  ''' empty. The query has no ORDER BY, so when the table holds several rows, which one is returned
  ''' is not fixed by this code.
  ''' </summary>
  Friend Shared Function GetDataRow() As clsDrlTimeClockLog

    Dim drlTimeClockLog As clsDrlTimeClockLog = Nothing
    Dim strSql As String
    Dim scConnection As SqlConnection
    Dim scCommand As SqlCommand
    Dim sdaDataAdapter As SqlDataAdapter
    Dim dtlTimeClockLog As clsDtlTimeClockLog

    Try

      ' The columns are listed explicitly so the filled table gets exactly these ten columns in
      ' this order, regardless of any other columns the database table may have.
      strSql = _
        "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] " & _
        "FROM [lTimeClockLog]"

      scConnection = New SqlConnection(g_strConnectionString)

      Using (scConnection)

        scConnection.Open()

        scCommand = New SqlCommand(strSql, scConnection)

        Using (scCommand)

          scCommand.CommandTimeout = 5

          sdaDataAdapter = New SqlDataAdapter(scCommand)

          Using (sdaDataAdapter)

            dtlTimeClockLog = New clsDtlTimeClockLog

            Using (dtlTimeClockLog)
              ' Fill reads every row of the result, even though only the first is kept.
              sdaDataAdapter.Fill(dtlTimeClockLog)
              If (dtlTimeClockLog.Rows.Count > 0) Then
                ' The cast only succeeds if clsDtlTimeClockLog creates rows of type
                ' clsDrlTimeClockLog; otherwise the InvalidCastException is rewrapped below. The
                ' returned row is still in use after the Using block disposes its table.
                drlTimeClockLog = CType(dtlTimeClockLog.Rows(0), clsDrlTimeClockLog)
              End If
            End Using 'dtlTimeClockLog

          End Using 'sdaDataAdapter

        End Using 'scCommand

        scConnection.Close()

      End Using 'scConnection

    Catch ex1 As System.Threading.ThreadAbortException
      Throw
    Catch ex2 As Exception
      Throw New ApplicationException( _
        "clsDblTimeClockLog.GetDataRow: Error retrieving data from table " & Chr(34) & "lTimeClockLog" & Chr(34) & ": " & ex2.Message, ex2)
    End Try

    ' The return happens after the Try, so any failure inside has already been thrown, and a
    ' normal exit yields either a row or Nothing.
    Return drlTimeClockLog

  End Function

  ''' <summary>
  ''' Returns the first row whose columns equal every given parameter, or Nothing if none match.
  ''' Each parameter name minus its "@" is the column compared. With no parameters it reads the
  ''' whole table, like the overload above.
  ''' </summary>
  Friend Shared Function GetDataRow( _
    ByVal ParamArray aspParams As SqlParameter()) As clsDrlTimeClockLog

    Dim drlTimeClockLog As clsDrlTimeClockLog = Nothing
    Dim lsWheres As List(Of String)
    Dim strSql As String
    Dim scConnection As SqlConnection
    Dim scCommand As SqlCommand
    Dim sdaDataAdapter As SqlDataAdapter
    Dim dtlTimeClockLog As clsDtlTimeClockLog

    Try

      lsWheres = New List(Of String)

      strSql = _
        "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] " & _
        "FROM [lTimeClockLog]"

      For Each spParam As SqlParameter In aspParams
        If (Not spParam.ParameterName.StartsWith("@")) Then
          Throw New ApplicationException( _
            "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Trim, unlike the TrimStart used in the Update methods, strips "@" from both ends of the
        ' name, so a trailing "@" would also be dropped from the column name.
        lsWheres.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] = " & spParam.ParameterName)
      Next 'spParam

      ' Conditions are joined with AND. For example, @GameDayID and @Quarter1Total give "WHERE
      ' [GameDayID] = @GameDayID AND [Quarter1Total] = @Quarter1Total". Every condition is an
      ' equality test, so under the default ANSI_NULLS setting a parameter whose value is DBNull
      ' matches no rows.
      If (lsWheres.Count > 0) Then
        strSql &= " WHERE " & Join(lsWheres.ToArray, " AND ")
      End If

      scConnection = New SqlConnection(g_strConnectionString)

      Using (scConnection)

        scConnection.Open()

        scCommand = New SqlCommand(strSql, scConnection)

        Using (scCommand)

          scCommand.CommandTimeout = 5

          ' Unlike the Update overloads, no key parameter is added here, so the filter consists
          ' only of what the caller passes.
          scCommand.Parameters.AddRange(aspParams)

          sdaDataAdapter = New SqlDataAdapter(scCommand)

          Using (sdaDataAdapter)

            dtlTimeClockLog = New clsDtlTimeClockLog

            Using (dtlTimeClockLog)
              sdaDataAdapter.Fill(dtlTimeClockLog)
              If (dtlTimeClockLog.Rows.Count > 0) Then
                ' Only the first matching row is returned; any further matches are discarded, and
                ' no ORDER BY decides which one comes first.
                drlTimeClockLog = CType(dtlTimeClockLog.Rows(0), clsDrlTimeClockLog)
              End If
            End Using 'dtlTimeClockLog

          End Using 'sdaDataAdapter

        End Using 'scCommand

        scConnection.Close()

      End Using 'scConnection

    Catch ex1 As System.Threading.ThreadAbortException
      Throw
    Catch ex2 As Exception
      Throw New ApplicationException( _
        "clsDblTimeClockLog.GetDataRow: Error retrieving data from table " & Chr(34) & "lTimeClockLog" & Chr(34) & ": " & ex2.Message, ex2)
    End Try

    Return drlTimeClockLog

  End Function

#End Region

End Class
