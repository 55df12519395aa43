Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbmMatchup

#Region "Data Retrieval"

  ''' <summary>
  ''' Guards the text that is joined into ORDER BY, because a sort order cannot be passed as a SQL
  ''' parameter. Each comma-separated item must be one identifier, bracketed or not, with an
  ''' optional one-part prefix and an optional ASC or DESC. For example, "MatchupPosition DESC,
  ''' [MatchupTag]" passes, while an expression, a function call or a second statement fails.
  ''' </summary>
  Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)

    '*** Allow only column names, optionally followed by ASC or DESC.
    For Each strItem As String In If(strOrderBy, "").Split(","c)
      ' Nothing becomes an empty string, which still yields one empty item that fails the pattern.
      ' So a null, empty or trailing-comma sort order always throws, and the Sort methods have no
      ' unsorted fallback.
      If Not Regex.IsMatch(strItem, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then _
          Throw New ApplicationException("Invalid sort order: " & strOrderBy)
    Next

  End Sub

#Region "Load DataTable"

  ''' <summary>
  ''' Returns every row of mMatchup in the order given by strOrderBy. stTransaction must be the
  ''' transaction pending on scConnection, or Nothing when there is none. Fill opens and closes a
  ''' closed connection itself but leaves an open one open.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) _
        As clsDtmMatchup

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a table of matchup info.
    '*****************************************************************************************

    Try

      ' Validation runs inside the Try, so a rejected sort order reaches the caller wrapped in a
      ' second ApplicationException that carries the retrieval error prefix.
      ValidateOrderBy(strOrderBy)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] " & _
          "FROM [mMatchup] ORDER BY " & strOrderBy
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Five seconds, well below the SqlClient default of 30. A slower query ends in a
        ' SqlException, which the catch below wraps.
        sccCmd.CommandTimeout = 5

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dtbTable As New clsDtmMatchup
          '*** Fill the table with the data.
          sdaAdapter.Fill(dtbTable)

          '*** Return the datatable.
          Return dtbTable

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtmMatchup

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a table of matchup info.
    '*****************************************************************************************

    Try


      '*** Create a list of sql string parameters and values.
      Dim lstParams As New List(Of String)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      '*** Add parameters and values.
      For Each spmParam As SqlParameter In aspParams
        ' The name is written into the SQL text twice, once as the column and once as the
        ' placeholder. Without the "@" the placeholder would not refer to any parameter.
        If Not spmParam.ParameterName.StartsWith("@") Then _
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
            spmParam.ParameterName)
        ' Trim removes "@" from both ends of the name, not only the front.
        lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
      Next
      '*** If parameters were passed in.
      If lstParams.Count > 0 Then _
          strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit as the other queries in this class.
        sccCmd.CommandTimeout = 5

        '*** Add parameters to sqlCommand.
        sccCmd.Parameters.AddRange(aspParams)

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dtbTable As New clsDtmMatchup
          '*** Fill the table with the data.
          sdaAdapter.Fill(dtbTable)

          '*** Return the datatable.
          Return dtbTable

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Same equality filter as GetDataTable with parameters, followed by an ORDER BY.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtmMatchup

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a table of matchup info.
    '*****************************************************************************************

    Try


      '*** Create a list of sql string parameters and values.
      Dim lstParams As New List(Of String)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      '*** Add parameters and values.
      For Each spmParam As SqlParameter In aspParams
        If Not spmParam.ParameterName.StartsWith("@") Then _
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
            spmParam.ParameterName)
        lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
      Next
      '*** If parameters were passed in.
      If lstParams.Count > 0 Then _
          strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")
      ' Checked after the WHERE clause is built but before any sort text is appended, so no
      ' command is sent when the sort order is rejected.
      ValidateOrderBy(strOrderBy)
      ' ORDER BY has to follow WHERE in the statement, which is why it is appended last.
      strCommand &= " ORDER BY " & strOrderBy
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit; a timeout surfaces as the wrapped ApplicationException.
        sccCmd.CommandTimeout = 5

        '*** Add parameters to sqlCommand.
        sccCmd.Parameters.AddRange(aspParams)

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dtbTable As New clsDtmMatchup
          '*** Fill the table with the data.
          sdaAdapter.Fill(dtbTable)

          '*** Return the datatable.
          Return dtbTable

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Works like GetDataTable with parameters, except that String values are compared with LIKE. The
  ''' caller supplies any % or _ wildcards, and those characters in a value always act as wildcards.
  ''' A string without wildcards behaves as an exact match. Values of any other type, including
  ''' DBNull and Nothing, use "=".
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtmMatchup

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a table of matchup info.
    '*****************************************************************************************

    Try


      '*** Create a list of sql string parameters and values.
      Dim lstParams As New List(Of String)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      '*** Add parameters and values.
      For Each spmParam As SqlParameter In aspParams
        If Not spmParam.ParameterName.StartsWith("@") Then _
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
            spmParam.ParameterName)
        ' The test is on the runtime type of Value, not on SqlDbType. A parameter declared as a
        ' character type whose Value is not a String still gets "=".
        If TypeOf spmParam.Value Is String Then
          ' The same parameter name serves as both the column and the pattern placeholder, so the
          ' "@" rule above applies here too.
          lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
        Else
          lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
        End If
      Next
      '*** If parameters were passed in.
      If lstParams.Count > 0 Then _
          strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit as the other queries.
        sccCmd.CommandTimeout = 5

        '*** Add parameters to sqlCommand.
        sccCmd.Parameters.AddRange(aspParams)

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dtbTable As New clsDtmMatchup
          '*** Fill the table with the data.
          sdaAdapter.Fill(dtbTable)

          '*** Return the datatable.
          Return dtbTable

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Uses the LIKE and "=" filter of GetDataTableLike, then adds a validated ORDER BY.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtmMatchup

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a table of matchup info.
    '*****************************************************************************************

    Try


      '*** Create a list of sql string parameters and values.
      Dim lstParams As New List(Of String)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      '*** Add parameters and values.
      For Each spmParam As SqlParameter In aspParams
        If Not spmParam.ParameterName.StartsWith("@") Then _
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
            spmParam.ParameterName)
        ' String values get LIKE and all others get "=", as in GetDataTableLike.
        If TypeOf spmParam.Value Is String Then
          lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
        Else
          lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
        End If
      Next
      '*** If parameters were passed in.
      If lstParams.Count > 0 Then _
          strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")
      ' Validated only after the filter text is complete, and before any sort text is added.
      ValidateOrderBy(strOrderBy)
      ' Appended after WHERE, as SQL requires.
      strCommand &= " ORDER BY " & strOrderBy
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit.
        sccCmd.CommandTimeout = 5

        '*** Add parameters to sqlCommand.
        sccCmd.Parameters.AddRange(aspParams)

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dtbTable As New clsDtmMatchup
          '*** Fill the table with the data.
          sdaAdapter.Fill(dtbTable)

          '*** Return the datatable.
          Return dtbTable

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Looks up one matchup by ID. When nothing matches, the table comes back empty rather than
  ''' raising an error. The Guid goes in as a parameter, so the ID never appears in the SQL text.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal guidMatchupID As Guid) As clsDtmMatchup

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a table of matchup info.
    '*****************************************************************************************

    Try

      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] " & _
          "FROM [mMatchup]" & _
          " WHERE [MatchupID] = @MatchupID"
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit as the other queries.
        sccCmd.CommandTimeout = 5

        '*** Add parameters.
        sccCmd.Parameters.AddWithValue("@MatchupID", guidMatchupID)

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dtbTable As New clsDtmMatchup
          '*** Fill the table with the data.
          sdaAdapter.Fill(dtbTable)

          '*** Return the datatable.
          Return dtbTable

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Same ID lookup as above with a validated ORDER BY. With at most the rows for one ID, the sort
  ''' matters only if IDs repeat.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
      ByVal guidMatchupID As Guid) As clsDtmMatchup

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a table of matchup info.
    '*****************************************************************************************

    Try

      ' Runs before the command text is built, so an invalid sort order never reaches the server.
      ValidateOrderBy(strOrderBy)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] " & _
          "FROM [mMatchup]" & _
          " WHERE [MatchupID] = @MatchupID ORDER BY " & strOrderBy
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit.
        sccCmd.CommandTimeout = 5

        '*** Add parameters.
        sccCmd.Parameters.AddWithValue("@MatchupID", guidMatchupID)

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dtbTable As New clsDtmMatchup
          '*** Fill the table with the data.
          sdaAdapter.Fill(dtbTable)

          '*** Return the datatable.
          Return dtbTable

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataTable: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

#End Region

#Region "Load DataSet"

  ''' <summary>
  ''' Returns every row in a new DataSet whose only table is named "mMatchup". Callers that read
  ''' Tables by that name depend on it.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As DataSet

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a dataset of matchup info.
    '*****************************************************************************************

    Try

      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit as the table queries.
        sccCmd.CommandTimeout = 5

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dstSet As New DataSet
          '*** Fill the table with the data.
          sdaAdapter.Fill(dstSet, "mMatchup")

          '*** Return the datatable.
          Return dstSet

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataSet: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Returns the whole table sorted, in the "mMatchup" table of a new DataSet.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) _
        As DataSet

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a dataset of matchup info.
    '*****************************************************************************************

    Try

      ' An invalid sort order throws here, before any query runs.
      ValidateOrderBy(strOrderBy)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]" & _
          " ORDER BY " & strOrderBy
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit.
        sccCmd.CommandTimeout = 5

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dstSet As New DataSet
          '*** Fill the table with the data.
          sdaAdapter.Fill(dstSet, "mMatchup")

          '*** Return the datatable.
          Return dstSet

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataSet: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Uses the equality filter and "@" naming rule of GetDataTable with parameters, and returns the
  ''' result in the "mMatchup" table of a new DataSet.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a dataset of matchup info.
    '*****************************************************************************************

    Try

      '*** Create a list of sql string parameters and values.
      Dim lstParams As New List(Of String)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      '*** Add parameters and values.
      For Each spmParam As SqlParameter In aspParams
        ' The "@" is required because the name becomes both column and placeholder.
        If Not spmParam.ParameterName.StartsWith("@") Then _
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
            spmParam.ParameterName)
        ' For example "@MatchupPosition" becomes "[MatchupPosition] = @MatchupPosition".
        lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
      Next
      '*** If parameters were passed in.
      If lstParams.Count > 0 Then _
          strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit.
        sccCmd.CommandTimeout = 5

        '*** Add parameters to sqlCommand.
        sccCmd.Parameters.AddRange(aspParams)

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dstSet As New DataSet
          '*** Fill the table with the data.
          sdaAdapter.Fill(dstSet, "mMatchup")

          '*** Return the datatable.
          Return dstSet

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataSet: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Uses the equality filter of GetDataSet with parameters, then adds a validated ORDER BY.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As DataSet

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a dataset of matchup info.
    '*****************************************************************************************

    Try

      '*** Create a list of sql string parameters and values.
      Dim lstParams As New List(Of String)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      '*** Add parameters and values.
      For Each spmParam As SqlParameter In aspParams
        If Not spmParam.ParameterName.StartsWith("@") Then _
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
            spmParam.ParameterName)
        lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
      Next
      '*** If parameters were passed in.
      If lstParams.Count > 0 Then _
          strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")
      ' Validated after WHERE is built and before the sort text is appended.
      ValidateOrderBy(strOrderBy)
      ' Must stay after WHERE in the statement.
      strCommand &= " ORDER BY " & strOrderBy
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit.
        sccCmd.CommandTimeout = 5

        '*** Add parameters to sqlCommand.
        sccCmd.Parameters.AddRange(aspParams)

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dstSet As New DataSet
          '*** Fill the table with the data.
          sdaAdapter.Fill(dstSet, "mMatchup")

          '*** Return the datatable.
          Return dstSet

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataSet: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Uses the DataSet form of GetDataTableLike. String values use LIKE with wildcards supplied by
  ''' the caller, and all other values use "=".
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As DataSet

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a dataset of matchup info.
    '*****************************************************************************************

    Try

      '*** Create a list of sql string parameters and values.
      Dim lstParams As New List(Of String)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      '*** Add parameters and values.
      For Each spmParam As SqlParameter In aspParams
        If Not spmParam.ParameterName.StartsWith("@") Then _
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
            spmParam.ParameterName)
        ' The decision rests on the runtime type of Value, not on the declared SqlDbType.
        If TypeOf spmParam.Value Is String Then
          lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
        Else
          lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
        End If
      Next
      '*** If parameters were passed in.
      If lstParams.Count > 0 Then _
          strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit.
        sccCmd.CommandTimeout = 5

        '*** Add parameters to sqlCommand.
        sccCmd.Parameters.AddRange(aspParams)

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dstSet As New DataSet
          '*** Fill the table with the data.
          sdaAdapter.Fill(dstSet, "mMatchup")

          '*** Return the datatable.
          Return dstSet

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataSet: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Uses the LIKE and "=" filter of GetDataSetLike, followed by a validated ORDER BY, in the
  ''' "mMatchup" table of a new DataSet.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As DataSet

    '*****************************************************************************************
    ' Purpose: The purpose of this function is to retrieve a specific data (if it exists)
    '    from the database and return it in a data table.
    ' Return Value: Returns a dataset of matchup info.
    '*****************************************************************************************

    Try

      '*** Create a list of sql string parameters and values.
      Dim lstParams As New List(Of String)
      '*** SQL command text.
      Dim strCommand As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      '*** Add parameters and values.
      For Each spmParam As SqlParameter In aspParams
        If Not spmParam.ParameterName.StartsWith("@") Then _
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
            spmParam.ParameterName)
        ' String values use LIKE and all others use "=", so a wildcard in a string value is never
        ' escaped.
        If TypeOf spmParam.Value Is String Then
          lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] LIKE " & spmParam.ParameterName)
        Else
          lstParams.Add("[" & spmParam.ParameterName.Trim("@"c) & "] = " & spmParam.ParameterName)
        End If
      Next
      '*** If parameters were passed in.
      If lstParams.Count > 0 Then _
          strCommand &= " WHERE " & Join(lstParams.ToArray, " AND ")
      ' An invalid sort order throws here, and the throw is wrapped by the catch below.
      ValidateOrderBy(strOrderBy)
      ' Appended last because ORDER BY must follow WHERE.
      strCommand &= " ORDER BY " & strOrderBy
      '*** SQL command to retrieve record.
      Using sccCmd As New SqlCommand(strCommand, scConnection, stTransaction)

        ' Same five-second limit as every query in this class.
        sccCmd.CommandTimeout = 5

        '*** Add parameters to sqlCommand.
        sccCmd.Parameters.AddRange(aspParams)

        '*** Create a data adapter.
        Using sdaAdapter As New SqlDataAdapter(sccCmd)

          '*** Create a new data table.
          Dim dstSet As New DataSet
          '*** Fill the table with the data.
          sdaAdapter.Fill(dstSet, "mMatchup")

          '*** Return the datatable.
          Return dstSet

        End Using

      End Using

    Catch objThreadEx As System.Threading.ThreadAbortException

      '*** Do not log this type of exception (usually caused by Response.End());
      Throw

    Catch ex As Exception

      '*** Throw an error.
      Throw New ApplicationException( _
          "clsDbmMatchup.GetDataSet: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)

    End Try

  End Function

#End Region

#End Region

End Class
