' Reads rows of the [pPlayerPositions] table through shared functions that each build a SELECT of
' PlayerPositionID and PlayerPositionTitle, run it with a five-second timeout, and return a
' DataSet, a typed clsDtpPlayerPositions table or a single clsDrpPlayerPositions row. Filters come
' either as a Guid matched against PlayerPositionID or as SqlParameters whose names, without the
' leading '@', become column names joined with AND. The Like variants compare string values with
' LIKE and all other values with '='. Sort variants append caller text as ORDER BY only after it
' passes a regular expression check. The DataTable and DataRow functions also take a transaction
' that their command joins, and every failure except a thread abort is rewrapped as an
' ApplicationException that keeps the original as InnerException.
Partial Friend NotInheritable Class clsDbpPlayerPositions
#Region "Public Methods"

    ''' <summary>
    ''' Retrieves records from table [pPlayerPositions] that are like specific non-key field(s).
    ''' </summary>
    ''' <remarks>Primary Key fields cannot be used for Like retrievals.</remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As System.Data.DataSet
        ' The ApplicationException thrown below for a parameter name without '@' is raised inside
        ' this Try, so the Catch at the end rewraps it and callers find the original message in
        ' InnerException.
        Try
            ' Collects one condition per parameter; they are later joined with AND, so a row must
            ' satisfy every parameter to be returned.
            Dim aspWhere As New System.Collections.Generic.List(Of String)

            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

            Dim spCurrent As SqlClient.SqlParameter
            ' Each parameter name doubles as a column name: "@PlayerPositionTitle" is trimmed of
            ' '@' at both ends and pasted into the SQL as "[PlayerPositionTitle]", so the name
            ' must match a real column or the server rejects the query.
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' String values get LIKE, so the caller supplies the wildcards: a value of "Def%"
                ' matches every title starting with "Def". A Guid, a number, Nothing or DBNull is
                ' not a String and gets '=' instead.
                If TypeOf spCurrent.Value Is String Then
                    aspWhere.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spCurrent.ParameterName)
                Else
                    aspWhere.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE clause, and the whole table is returned.
            If aspWhere.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", aspWhere.ToArray)
            End If

            ' The command and adapter are disposed when the block ends, while the filled DataSet
            ' is handed back to the caller.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The timeout is in seconds, so a query running longer than five seconds fails,
                ' and the failure is rewrapped by the Catch below.
                scCommand.CommandTimeout = 5
                ' The caller's parameter objects are attached to this command, and
                ' SqlParameterCollection rejects a parameter already held by another collection,
                ' so the same SqlParameter objects should not be passed to a second call.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New System.Data.DataSet
                    ' Fill opens the connection if it is closed and closes it again afterwards. An
                    ' already open connection stays open. The result table is named
                    ' "pPlayerPositions", so callers look it up with Tables("pPlayerPositions").
                    sdaAdapter.Fill(dtsDataSet, "pPlayerPositions")
                    Return dtsDataSet
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' Any other failure, including a SQL error, a timeout or the missing '@' check above,
            ' becomes an ApplicationException with the original kept as InnerException.
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves records from table [pPlayerPositions] that are like specific non-key field(s).
    ''' </summary>
    ''' <remarks>Primary Key fields cannot be used for Like retrievals.</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As System.Data.DataSet
        ' The WHERE clause and the parameter handling work as in GetDataSetLike, and a sort clause
        ' is added after them.
        Try
            Dim aspWhere As New System.Collections.Generic.List(Of String)

            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

            Dim spCurrent As SqlClient.SqlParameter
            ' Parameter names become bracketed column names, and string values are compared with
            ' LIKE while others use '='.
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                If TypeOf spCurrent.Value Is String Then
                    aspWhere.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spCurrent.ParameterName)
                Else
                    aspWhere.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
                End If
            Next
            ' The WHERE clause has to be in place before ORDER BY is appended, because SQL
            ' requires WHERE to come first.
            If aspWhere.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", aspWhere.ToArray)
            End If

            ' The sort text is pasted into the SQL, so it must contain only column names, each
            ' with an optional ASC or DESC. "[PlayerPositionTitle] DESC,
            ' [PlayerPositionID]" passes, while quotes, semicolons, parentheses, dashes and other words are
            ' rejected. The check is skipped when strOrderBy is Nothing.
            If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' A string of only spaces passes the pattern because its column list is optional, and
            ' this test then leaves out ORDER BY, so "   " sorts nothing.
            If strOrderBy IsNot Nothing AndAlso strOrderBy.Trim().Length > 0 Then
                strSQL &= " ORDER BY " & strOrderBy
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.CommandTimeout = 5
                ' The parameters are attached only after the SQL text is complete, and each name
                ' must appear in that text as built above.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New System.Data.DataSet
                    sdaAdapter.Fill(dtsDataSet, "pPlayerPositions")
                    Return dtsDataSet
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            ' A thread abort passes through unchanged, and every other error is wrapped below.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves one or more records from table [pPlayerPositions] that match the primary key specified.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal guidPlayerPositionID As System.Guid) As System.Data.DataSet
        ' Looks up rows by key. The Guid travels as a parameter, so no caller text reaches the
        ' SQL.
        Try
            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions] WHERE [PlayerPositionID] = @PlayerPositionID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.CommandTimeout = 5
                ' AddWithValue infers the SQL type from the Guid, which is uniqueidentifier.
                scCommand.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New System.Data.DataSet
                    ' When no row matches, the DataSet still holds a "pPlayerPositions" table with
                    ' its columns and zero rows, so callers should check the row count rather than
                    ' the table's presence.
                    sdaAdapter.Fill(dtsDataSet, "pPlayerPositions")
                    Return dtsDataSet
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves one or more records from table [pPlayerPositions] that match the primary key specified.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidPlayerPositionID As System.Guid) As System.Data.DataSet
        ' The sort text is checked before any SQL is built, so an invalid expression fails without
        ' touching the database.
        Try
            ' The pattern also accepts dotted and bracketed names with spaces, such as "p.[Player
            ' Title] DESC, PlayerPositionID". An empty or all-space string also passes. Anything
            ' with ';', quotes or parentheses fails and is wrapped by the Catch below.
            If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' The Visual Basic Trim returns "" for Nothing, so both Nothing and "  " produce no
            ' ORDER BY. Otherwise the checked text is appended after the key condition.
            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions] WHERE [PlayerPositionID] = @PlayerPositionID" & If(Trim(strOrderBy) = "", "", " ORDER BY " & strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.CommandTimeout = 5
                ' Only the key is parameterised, and the sort text is already part of the SQL
                ' string.
                scCommand.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New System.Data.DataSet
                    sdaAdapter.Fill(dtsDataSet, "pPlayerPositions")
                    Return dtsDataSet
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves record from table [pPlayerPositions] that matches the primary key specified.
    ''' </summary>
    ''' <remarks>Function returns DataSet instead of clsDrpPlayerPositions for backwards compatibility</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal guidPlayerPositionID As System.Guid) As System.Data.DataSet
        ' Runs the same key query as GetDataSet and also returns the DataSet with a
        ' "pPlayerPositions" table, which has zero rows when the key is not found.
        Try
            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions] WHERE [PlayerPositionID] = @PlayerPositionID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New System.Data.DataSet
                    sdaAdapter.Fill(dtsDataSet, "pPlayerPositions")
                    Return dtsDataSet
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetRecord: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves record from table [pPlayerPositions] that match the criteria specified.
    ''' </summary>
    ''' <remarks>Function returns DataSet instead of clsDrpPlayerPositions for backwards compatibility</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As System.Data.DataSet
        ' Unlike GetRecordLike, this overload uses '=' for every parameter, including strings, so
        ' "Def%" only matches a title that is literally "Def%".
        Try
            Dim aspWhere As New System.Collections.Generic.List(Of String)

            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

            Dim spCurrent As SqlClient.SqlParameter
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' A parameter "@PlayerPositionTitle" with the value "Defender" yields
                ' "[PlayerPositionTitle] = @PlayerPositionTitle".
                aspWhere.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
            Next
            ' With no parameters the query has no filter and returns every row.
            If aspWhere.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", aspWhere.ToArray)
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.CommandTimeout = 5
                ' The caller's parameter objects are bound here, so each name must match one that
                ' was written into the WHERE text above.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New System.Data.DataSet
                    sdaAdapter.Fill(dtsDataSet, "pPlayerPositions")
                    Return dtsDataSet
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetRecord: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves record from table [pPlayerPositions] that match the criteria specified.
    ''' </summary>
    ''' <remarks>Function returns DataSet instead of clsDrpPlayerPositions for backwards compatibility</remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As System.Data.DataSet
        ' Builds the same LIKE/'=' filter as GetDataSetLike and returns the DataSet with the
        ' "pPlayerPositions" table.
        Try
            Dim aspWhere As New System.Collections.Generic.List(Of String)

            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

            Dim spCurrent As SqlClient.SqlParameter
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' A string value such as "%back" selects titles ending in "back", while non-string
                ' values are matched exactly.
                If TypeOf spCurrent.Value Is String Then
                    aspWhere.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spCurrent.ParameterName)
                Else
                    aspWhere.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
                End If
            Next
            ' Several parameters narrow the result together through AND. With none, all rows are
            ' returned.
            If aspWhere.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", aspWhere.ToArray)
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtsDataSet As New System.Data.DataSet
                    sdaAdapter.Fill(dtsDataSet, "pPlayerPositions")
                    Return dtsDataSet
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetRecord: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves single record from table [pPlayerPositions], returns specific columns for every row.
    ''' </summary>
    ''' <remarks>Creates a System.Data.DataTable to be used for strongly typed clsDtpPlayerPositions.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction) As clsDrpPlayerPositions
        ' Stays Nothing when the query returns no rows, so callers must test for Nothing before
        ' using the result.
        Dim drResult As clsDrpPlayerPositions = Nothing
        Try
            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

            ' The command joins stTransaction, which must belong to scConnection. Nothing is
            ' allowed only when the connection has no pending transaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' The typed table gives Fill the column layout for clsDrpPlayerPositions rows,
                    ' and it is disposed once the first row has been taken.
                    Using dtTable As New clsDtpPlayerPositions
                        ' Fill maps the result columns to the table's columns by name, so the
                        ' selected column names must match those of clsDtpPlayerPositions.
                        sdaAdapter.Fill(dtTable)
                        ' There is no WHERE or ORDER BY, so the first row of the whole table is
                        ' returned, and which row comes first is up to the server.
                        If dtTable.Rows.Count > 0 Then
                            drResult = dtTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
        ' The result is returned after the Try, so an empty table yields Nothing instead of an
        ' exception.
        Return drResult
    End Function

    ''' <summary>
    ''' Retrieves a single record from table [pPlayerPositions], returns specific columns for every row.
    ''' </summary>
    ''' <remarks>Creates a System.Data.DataTable to be used for strongly typed clsDtpPlayerPositions.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpPlayerPositions
        ' Works like the unfiltered GetDataRow, but first narrows the rows with exact matches on
        ' the given columns.
        Dim drResult As clsDrpPlayerPositions = Nothing
        Try
            Dim aspWhere As New System.Collections.Generic.List(Of String)

            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

            Dim spCurrent As SqlClient.SqlParameter
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' Every parameter, including a string, is compared with '=', which differs from
                ' GetDataRowLike.
                aspWhere.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
            Next
            ' Without parameters this behaves like the overload without a filter and returns an
            ' arbitrary first row.
            If aspWhere.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", aspWhere.ToArray)
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                ' The parameters are bound to a command that runs inside the caller's transaction,
                ' so the query can see rows that transaction has changed but not yet committed.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtpPlayerPositions
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' If several rows match, only the first one is returned and the rest
                            ' are discarded.
                            drResult = dtTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
        Return drResult
    End Function

    ''' <summary>
    ''' Retrieves single record from table [pPlayerPositions], returns specific columns for every row.
    ''' </summary>
    ''' <remarks>Creates a System.Data.DataTable to be used for strongly typed clsDtpPlayerPositions.</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpPlayerPositions
        ' The filter works as in GetDataSetLike: strings use LIKE and other values use '='. Only
        ' the first matching row is kept.
        Dim drResult As clsDrpPlayerPositions = Nothing
        Try
            Dim aspWhere As New System.Collections.Generic.List(Of String)

            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

            Dim spCurrent As SqlClient.SqlParameter
            For Each spCurrent In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' A value of "G%" for "@PlayerPositionTitle" can match many rows, but only one of
                ' them is returned.
                If TypeOf spCurrent.Value Is String Then
                    aspWhere.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spCurrent.ParameterName)
                Else
                    aspWhere.Add("[" & spCurrent.ParameterName.Trim(New Char() {"@"c}) & "] = " & spCurrent.ParameterName)
                End If
            Next
            If aspWhere.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", aspWhere.ToArray)
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtpPlayerPositions
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' The DataRow from the typed table is converted to
                            ' clsDrpPlayerPositions when it is assigned.
                            drResult = dtTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
        ' The result is Nothing when nothing matched the pattern.
        Return drResult
    End Function

    ''' <summary>
    ''' Retrieves one row from table [pPlayerPositions] that match the primary key specified.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ByVal guidPlayerPositionID As System.Guid) As clsDrpPlayerPositions
        ' Looks up a single row by key inside the caller's transaction and returns Nothing when
        ' the key is absent.
        Dim drResult As clsDrpPlayerPositions = Nothing
        Try
            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions] WHERE [PlayerPositionID] = @PlayerPositionID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                ' The key is bound as a uniqueidentifier parameter, and the WHERE text is fixed.
                scCommand.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtTable As New clsDtpPlayerPositions
                        sdaAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            ' The first row returned for the key becomes the result, and any
                            ' further rows are ignored.
                            drResult = dtTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
        Return drResult
    End Function

    ''' <summary>
    ''' Retrieves all records from table [pPlayerPositions].
    ''' </summary>
    ''' <remarks>Creates a System.Data.DataTable to be used for strongly typed clsDtpPlayerPositions.</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction) As clsDtpPlayerPositions
        ' Returns every row in a typed table, inside the caller's transaction.
        Try
            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' This table is not in a Using block because it is returned. The caller owns
                    ' it and disposes it, and it has zero rows when the source table is empty.
                    Dim dtTable As New clsDtpPlayerPositions
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' Failures reach the caller only as an ApplicationException, with the original kept in
            ' InnerException.
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all records from table [pPlayerPositions] for Sorting.
    ''' </summary>
    ''' <remarks>Creates a System.Data.DataTable to be used for strongly typed clsDtpPlayerPositions.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction) As clsDtpPlayerPositions
        ' Returns every row as a typed table, ordered by the checked sort text when one is given.
        Try
            ' Uses the same pattern as the other sort functions: comma-separated, optionally
            ' dotted column names, each with an optional ASC or DESC. It throws before any SQL
            ' runs when the text fails.
            If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' As in GetDataSetSort, Nothing or whitespace adds no ORDER BY. For example,
            ' "PlayerPositionTitle" gives "... FROM [pPlayerPositions] ORDER BY
            ' PlayerPositionTitle".
            Dim strSQL As String = "SELECT [PlayerPositionID], [PlayerPositionTitle] FROM [pPlayerPositions]" & If(Trim(strOrderBy) = "", "", " ORDER BY " & strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtTable As New clsDtpPlayerPositions
                    ' The rows are loaded in the server's order, so the ORDER BY above decides the
                    ' row order of the returned table.
                    sdaAdapter.Fill(dtTable)
                    Return dtTable
                End Using
            End Using
        Catch excError As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, and every other error is wrapped with its
            ' original as InnerException.
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & excError.Message, excError)
        End Try
    End Function

#End Region


End Class
