' Reads and writes rows of the pConfigurations table, where each row holds a key, a value and a
' description. Writes come in three forms: overloads that open their own connection from
' g_strConnectionString, overloads that run on a connection the caller has already opened, and
' overloads that also enlist the command in the caller's SqlTransaction. Some updates and lookups
' use fixed column lists, and others build their SET or WHERE clause from SqlParameter names, so a
' parameter named "@pConfigurationValue" targets the column pConfigurationValue. Reads fill a
' clsDtpConfigurations table and return either that table or its first row. Any failure other than
' a thread abort is rethrown as an ApplicationException whose message starts with the class name
' and keeps the original exception as inner.
Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpConfigurations
  
  ''' <summary>
  ''' Opens its own connection for this one statement, so the insert commits on its own and cannot
  ''' be rolled back together with other work. The three values are sent as NVarChar parameters, and
  ''' SqlClient infers each size from the string. A Nothing value leaves the parameter unsent, which
  ''' the server reports as a missing parameter.
  ''' </summary>
  Friend Shared Sub Insert(ByVal strpConfigurationKey As String, ByVal strpConfigurationValue As String, ByVal strpConfigurationDescription As String)
    Try
      Dim strSQL As String = "INSERT INTO [pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (@pConfigurationKey, @pConfigurationValue, @pConfigurationDescription)"
      Using cn As New SqlConnection(g_strConnectionString)
        cn.Open()
        Using cm As New SqlCommand(strSQL, cn)
          ' Each command in this class gets five seconds. A statement still running at that point
          ' is cancelled, and the error reaches the general handler below.
          cm.CommandTimeout = 5
          cm.Parameters.Add("@pConfigurationKey", SqlDbType.NVarChar).Value = strpConfigurationKey
          cm.Parameters.Add("@pConfigurationValue", SqlDbType.NVarChar).Value = strpConfigurationValue
          cm.Parameters.Add("@pConfigurationDescription", SqlDbType.NVarChar).Value = strpConfigurationDescription
          cm.ExecuteNonQuery()
        End Using
        cn.Close()
      End Using
    Catch ex As Threading.ThreadAbortException
      ' Rethrown as-is so a thread abort keeps its own type instead of being wrapped by the
      ' general handler below.
      Throw
    Catch ex As Exception
      ' The original message is copied into the text and ex is kept as InnerException, so callers
      ' see both the table context and the underlying SqlException details.
      Throw New ApplicationException("clsDbpConfigurations.Insert: Error inserting record to table ""pConfigurations"": " & ex.Message, ex)
    End Try
  End Sub  'Insert

  ''' <summary>
  ''' The caller owns scConnection: it must already be open, and this method neither opens nor
  ''' closes it. If that connection has a pending local transaction, SqlClient refuses a command
  ''' whose Transaction is not set, so use the overload that takes stTransaction instead.
  ''' </summary>
  Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal strpConfigurationKey As String, ByVal strpConfigurationValue As String, ByVal strpConfigurationDescription As String)
    Try
      Dim strSQL As String = "INSERT INTO [pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (@pConfigurationKey, @pConfigurationValue, @pConfigurationDescription)"
      Using cm As New SqlCommand(strSQL, scConnection)
        cm.CommandTimeout = 5
        cm.Parameters.Add("@pConfigurationKey", SqlDbType.NVarChar).Value = strpConfigurationKey
        cm.Parameters.Add("@pConfigurationValue", SqlDbType.NVarChar).Value = strpConfigurationValue
        cm.Parameters.Add("@pConfigurationDescription", SqlDbType.NVarChar).Value = strpConfigurationDescription
        cm.ExecuteNonQuery()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.Insert: Error inserting record to table ""pConfigurations"": " & ex.Message, ex)
    End Try
  End Sub  'Insert

  ''' <summary>
  ''' The command joins stTransaction, so the row takes effect only when the caller commits, and a
  ''' rollback discards it. stTransaction must belong to scConnection.
  ''' </summary>
  Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strpConfigurationKey As String, ByVal strpConfigurationValue As String, ByVal strpConfigurationDescription As String)
    Try
      Dim strSQL As String = "INSERT INTO [pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (@pConfigurationKey, @pConfigurationValue, @pConfigurationDescription)"
      Using cm As New SqlCommand(strSQL, scConnection, stTransaction)
        cm.CommandTimeout = 5
        cm.Parameters.Add("@pConfigurationKey", SqlDbType.NVarChar).Value = strpConfigurationKey
        cm.Parameters.Add("@pConfigurationValue", SqlDbType.NVarChar).Value = strpConfigurationValue
        cm.Parameters.Add("@pConfigurationDescription", SqlDbType.NVarChar).Value = strpConfigurationDescription
        cm.ExecuteNonQuery()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.Insert: Error inserting record to table ""pConfigurations"": " & ex.Message, ex)
    End Try
  End Sub  'Insert


  ''' <summary>
  ''' Matches on pConfigurationKey and overwrites both the value and the description. A key with no
  ''' row affects zero rows and raises no error, because the count from ExecuteNonQuery is
  ''' discarded.
  ''' </summary>
  Friend Shared Sub Update(ByVal strpConfigurationKey As String, ByVal strpConfigurationValue As String, ByVal strpConfigurationDescription As String)
    Try
      Dim strSQL As String = "UPDATE [pConfigurations] SET [pConfigurationValue] = @pConfigurationValue, [pConfigurationDescription] = @pConfigurationDescription WHERE [pConfigurationKey] = @pConfigurationKey"
      Using cn As New SqlConnection(g_strConnectionString)
        cn.Open()
        Using cm As New SqlCommand(strSQL, cn)
          cm.CommandTimeout = 5
          cm.Parameters.Add("@pConfigurationKey", SqlDbType.NVarChar).Value = strpConfigurationKey
          cm.Parameters.Add("@pConfigurationValue", SqlDbType.NVarChar).Value = strpConfigurationValue
          cm.Parameters.Add("@pConfigurationDescription", SqlDbType.NVarChar).Value = strpConfigurationDescription
          cm.ExecuteNonQuery()
        End Using
        cn.Close()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.Update: Error updating record in table ""pConfigurations"": " & ex.Message, ex)
    End Try
  End Sub  'Update

  Friend Shared Sub Update(ByVal strpConfigurationKey As String, ByVal ParamArray aspParams() As SqlParameter)
    Dim lngParams As New List(Of String)
    Try
      For Each spParam As SqlParameter In aspParams
        ' The name serves as the SQL placeholder and, without the '@', as the column name, so it
        ' must match a column of pConfigurations.
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        lngParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
      Next

      ' With no parameters the SET list is empty and the server rejects the statement, so at least
      ' one parameter is required.
      Dim strSQL As String = "UPDATE [pConfigurations] SET " & _
                             String.Join(", ", lngParams.ToArray) & _
                             " WHERE [pConfigurationKey] = @pConfigurationKey"
      Using cn As New SqlConnection(g_strConnectionString)
        cn.Open()
        Using cm As New SqlCommand(strSQL, cn)
          cm.CommandTimeout = 5
          cm.Parameters.Add("@pConfigurationKey", SqlDbType.NVarChar).Value = strpConfigurationKey
          ' The caller's SqlParameter objects themselves go into this command's collection, after
          ' the key parameter that the WHERE clause needs.
          cm.Parameters.AddRange(aspParams)
          cm.ExecuteNonQuery()
        End Using
        cn.Close()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.Update: Error updating record in table ""pConfigurations"": " & ex.Message, ex)
    End Try
  End Sub  'Update

  ''' <summary>
  ''' Same fixed-column update as the first Update, but it runs on the caller's already open
  ''' connection and leaves that connection open.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal strpConfigurationKey As String, ByVal strpConfigurationValue As String, ByVal strpConfigurationDescription As String)
    Try
      Dim strSQL As String = "UPDATE [pConfigurations] SET [pConfigurationValue] = @pConfigurationValue, [pConfigurationDescription] = @pConfigurationDescription WHERE [pConfigurationKey] = @pConfigurationKey"
      Using cm As New SqlCommand(strSQL, scConnection)
        cm.CommandTimeout = 5
        cm.Parameters.Add("@pConfigurationKey", SqlDbType.NVarChar).Value = strpConfigurationKey
        cm.Parameters.Add("@pConfigurationValue", SqlDbType.NVarChar).Value = strpConfigurationValue
        cm.Parameters.Add("@pConfigurationDescription", SqlDbType.NVarChar).Value = strpConfigurationDescription
        cm.ExecuteNonQuery()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.Update: Error updating record in table ""pConfigurations"": " & ex.Message, ex)
    End Try
  End Sub  'Update

  ''' <summary>
  ''' Builds its SET clause from the parameter names exactly like the Update that opens its own
  ''' connection, then runs on scConnection without opening or closing it.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal strpConfigurationKey As String, ByVal ParamArray aspParams() As SqlParameter)
    Dim lngParams As New List(Of String)
    Try
      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        lngParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
      Next

      Dim strSQL As String = "UPDATE [pConfigurations] SET " & _
                             String.Join(", ", lngParams.ToArray) & _
                             " WHERE [pConfigurationKey] = @pConfigurationKey"
      Using cm As New SqlCommand(strSQL, scConnection)
        cm.CommandTimeout = 5
        cm.Parameters.Add("@pConfigurationKey", SqlDbType.NVarChar).Value = strpConfigurationKey
        cm.Parameters.AddRange(aspParams)
        cm.ExecuteNonQuery()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.Update: Error updating record in table ""pConfigurations"": " & ex.Message, ex)
    End Try
  End Sub  'Update

  ''' <summary>
  ''' The update takes part in stTransaction, so it commits or rolls back together with the caller's
  ''' other statements on that transaction.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strpConfigurationKey As String, ByVal strpConfigurationValue As String, ByVal strpConfigurationDescription As String)
    Try
      Dim strSQL As String = "UPDATE [pConfigurations] SET [pConfigurationValue] = @pConfigurationValue, [pConfigurationDescription] = @pConfigurationDescription WHERE [pConfigurationKey] = @pConfigurationKey"
      Using cm As New SqlCommand(strSQL, scConnection, stTransaction)
        cm.CommandTimeout = 5
        cm.Parameters.Add("@pConfigurationKey", SqlDbType.NVarChar).Value = strpConfigurationKey
        cm.Parameters.Add("@pConfigurationValue", SqlDbType.NVarChar).Value = strpConfigurationValue
        cm.Parameters.Add("@pConfigurationDescription", SqlDbType.NVarChar).Value = strpConfigurationDescription
        cm.ExecuteNonQuery()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.Update: Error updating record in table ""pConfigurations"": " & ex.Message, ex)
    End Try
  End Sub  'Update

  ''' <summary>
  ''' Dynamic SET update enlisted in the caller's transaction. The same naming rule and the same
  ''' need for at least one parameter apply.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strpConfigurationKey As String, ByVal ParamArray aspParams() As SqlParameter)
    Dim lngParams As New List(Of String)
    Try
      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        lngParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
      Next

      Dim strSQL As String = "UPDATE [pConfigurations] SET " & _
                             String.Join(", ", lngParams.ToArray) & _
                             " WHERE [pConfigurationKey] = @pConfigurationKey"
      Using cm As New SqlCommand(strSQL, scConnection, stTransaction)
        cm.CommandTimeout = 5
        cm.Parameters.Add("@pConfigurationKey", SqlDbType.NVarChar).Value = strpConfigurationKey
        cm.Parameters.AddRange(aspParams)
        cm.ExecuteNonQuery()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.Update: Error updating record in table ""pConfigurations"": " & ex.Message, ex)
    End Try
  End Sub  'Update


  ''' <summary>
  ''' With no filter the query reads the whole table and keeps only the first row in the order the
  ''' server returns rows. It returns Nothing when the table is empty.
  ''' </summary>
  Friend Shared Function GetDataRow() As clsDrpConfigurations
    Dim drCurrent As clsDrpConfigurations = Nothing
    Try
      Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
      Using cn As New SqlConnection(g_strConnectionString)
        cn.Open()
        Using cm As New SqlCommand(strSQL, cn)
          cm.CommandTimeout = 5
          Using da As New SqlDataAdapter(cm)
            Using dt As New clsDtpConfigurations
              da.Fill(dt)
              ' The cast works because the rows of a clsDtpConfigurations table are
              ' clsDrpConfigurations. The returned row still refers to its table after the Using
              ' block disposes that table.
              If dt.Rows.Count > 0 Then drCurrent = DirectCast(dt.Rows(0), clsDrpConfigurations)
            End Using
          End Using
        End Using
        cn.Close()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.GetDataRow: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
    End Try
    Return drCurrent
  End Function  'GetDataRow

  Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrpConfigurations
    Dim drCurrent As clsDrpConfigurations = Nothing
    Try
      Dim strWHERE As New List(Of String)
      Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Trim removes '@' from both ends of the name, whereas the Update overloads use TrimStart
        ' and remove it only from the start.
        strWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      If strWHERE.Count > 0 Then strSQL &= " WHERE " & Join(strWHERE.ToArray, " AND ")
      Using cn As New SqlConnection(g_strConnectionString)
        cn.Open()
        Using cm As New SqlCommand(strSQL, cn)
          cm.CommandTimeout = 5
          cm.Parameters.AddRange(aspParams)
          Using da As New SqlDataAdapter(cm)
            Using dt As New clsDtpConfigurations
              da.Fill(dt)
              If dt.Rows.Count > 0 Then drCurrent = DirectCast(dt.Rows(0), clsDrpConfigurations)
            End Using
          End Using
        End Using
        cn.Close()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.GetDataRow: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
    End Try
    Return drCurrent
  End Function  'GetDataRow

  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDrpConfigurations
    Dim drCurrent As clsDrpConfigurations = Nothing
    Try
      Dim strWHERE As New List(Of String)
      Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' A value that is not a String, including Nothing or DBNull.Value, falls through to the
        ' equality form.
        If TypeOf spParam.Value Is String Then
          strWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          strWHERE.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next
      If strWHERE.Count > 0 Then strSQL &= " WHERE " & Join(strWHERE.ToArray, " AND ")
      Using cn As New SqlConnection(g_strConnectionString)
        cn.Open()
        Using cm As New SqlCommand(strSQL, cn)
          cm.CommandTimeout = 5
          cm.Parameters.AddRange(aspParams)
          Using da As New SqlDataAdapter(cm)
            Using dt As New clsDtpConfigurations
              da.Fill(dt)
              If dt.Rows.Count > 0 Then drCurrent = DirectCast(dt.Rows(0), clsDrpConfigurations)
            End Using
          End Using
        End Using
        cn.Close()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.GetDataRow: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
    End Try
    Return drCurrent
  End Function  'GetDataRowLike

  ''' <summary>
  ''' AddWithValue infers NVarChar from the String argument, which matches the parameter type used
  ''' by the write overloads.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal strpConfigurationKey As String) As clsDrpConfigurations
    Dim drCurrent As clsDrpConfigurations = Nothing
    Try
      Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations] WHERE [pConfigurationKey] = @pConfigurationKey"
      Using cn As New SqlConnection(g_strConnectionString)
        cn.Open()
        Using cm As New SqlCommand(strSQL, cn)
          cm.CommandTimeout = 5
          cm.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
          Using da As New SqlDataAdapter(cm)
            Using dt As New clsDtpConfigurations
              da.Fill(dt)
              ' Returns Nothing when no row has this key; otherwise it returns the first row the
              ' server gives back.
              If dt.Rows.Count > 0 Then drCurrent = DirectCast(dt.Rows(0), clsDrpConfigurations)
            End Using
          End Using
        End Using
        cn.Close()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.GetDataRow: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
    End Try
    Return drCurrent
  End Function  'GetDataRow

  ''' <summary>
  ''' Unlike the row readers, this returns the filled table without disposing it, so the caller owns
  ''' it. When pConfigurations has no rows, the result is an empty table, not Nothing, because the
  ''' table is created before Fill runs.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDtpConfigurations
    Dim dtConfigurations As clsDtpConfigurations
    Try
      Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"
      Using cn As New SqlConnection(g_strConnectionString)
        cn.Open()
        Using cm As New SqlCommand(strSQL, cn)
          cm.CommandTimeout = 5
          Using da As New SqlDataAdapter(cm)
            dtConfigurations = New clsDtpConfigurations
            da.Fill(dtConfigurations)
          End Using
        End Using
        cn.Close()
      End Using
    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
    End Try
    Return dtConfigurations
  End Function  'GetDataTable

End Class  'clsDbpConfigurations
