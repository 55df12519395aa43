' Reads rows of the pConfigurations table (key, value and description columns) over a
' caller-supplied SqlConnection and optional SqlTransaction. The rows come back either as a
' clsDtpConfigurations table or as a DataSet whose table is named "pConfigurations". Every method
' follows the same path: build a SELECT string, optionally add a WHERE clause (from the caller's
' SqlParameter names or a fixed key filter) and an ORDER BY from CheckOrderBy, then run it through
' a SqlDataAdapter with a five-second timeout. The methods share no state; each creates and
' disposes its own command and adapter. Failures other than thread aborts reach the caller wrapped
' in an ApplicationException that keeps the original as its inner exception.
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpConfigurations

#Region " Methods "

#Region " Select "

    ''' <summary>
    ''' Filters on any combination of columns named by the parameters, using LIKE for string values
    ''' and = for the rest, and returns the rows as a typed clsDtpConfigurations sorted by
    ''' strOrderBy. With an empty parameter array it returns all rows, still sorted.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
                  ByVal strOrderBy As String, _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction, _
                  ByVal ParamArray aspParams As SqlParameter()) As clsDtpConfigurations
        Try

            ' Each entry is one condition; they are joined with AND, so a row must meet every
            ' condition to be returned.
            Dim alWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each spParam As SqlParameter In aspParams
                ' The column name is taken from the parameter name, so the leading '@' is needed
                ' both to strip into a column name and to reference the parameter in the SQL. This
                ' exception is raised inside the Try, so the caller receives it wrapped by the
                ' outer ApplicationException below, as its inner exception.
                If Not (spParam.ParameterName.StartsWith("@")) _
                        Then Throw New ApplicationException( _
                                  "Parameter name missing leading '@'. " & _
                                  "Parameter: " & spParam.ParameterName)

                ' A string value is compared with LIKE, so wildcards in the value itself decide
                ' the match: @pConfigurationKey = "Mail%" gives "[pConfigurationKey] LIKE
                ' @pConfigurationKey" and matches every key starting with Mail. A value that is
                ' Nothing, DBNull or of a non-string type takes the = branch instead.
                If TypeOf spParam.Value Is String Then
                    ' Trim("@"c) removes every '@' from both ends, so "@pConfigurationValue"
                    ' becomes [pConfigurationValue] and "@@x" becomes [x]. The remaining name must
                    ' match a column of pConfigurations, or the query fails when it is executed.
                    alWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                        "LIKE " & spParam.ParameterName)
                Else
                    alWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                        "= " & spParam.ParameterName)
                End If
            Next

            ' Without this check an empty parameter array would leave a bare " WHERE " and invalid
            ' SQL; instead no filter is applied. Two parameters, @pConfigurationKey = "A%" and
            ' @pConfigurationValue = 5, give "WHERE [pConfigurationKey] LIKE @pConfigurationKey
            ' AND [pConfigurationValue] = @pConfigurationValue".
            If alWhereClauses.Count > 0 _
                    Then strSQL &= " WHERE " & _
                      Join(alWhereClauses.ToArray(), " AND ")

            ' The ORDER BY text is whatever CheckOrderBy returns for strOrderBy. It is appended as
            ' SQL text rather than passed as a parameter, and it must follow the WHERE clause for
            ' the statement to be valid.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                ' The timeout is in seconds; a query running longer than five seconds raises a
                ' SqlException, which reaches the caller wrapped by the catch below.
                cmdCommand.CommandTimeout = 5
                ' The caller's own SqlParameter objects are attached here, supplying values for
                ' the names written into the WHERE clause. A SqlParameter can belong to only one
                ' command's collection, so callers pass new parameter objects on each call.
                cmdCommand.Parameters.AddRange(aspParams)
                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dtReturn As clsDtpConfigurations = _
                        New clsDtpConfigurations()

                    ' Fill loads the rows into the typed table through its DataTable base, so the
                    ' same clsDtpConfigurations instance is filled and returned. Fill opens the
                    ' connection if it is closed and closes it again afterwards; an already open
                    ' connection stays open.
                    daAdapter.Fill(DirectCast(dtReturn, DataTable))

                    ' Returning inside the Using blocks disposes the adapter and command before
                    ' the caller gets the table; the filled table does not depend on either.
                    Return dtReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so it keeps its own type instead of being
            ' wrapped like other errors.
            Throw

        Catch exError As Exception
            ' Every other failure becomes an ApplicationException whose message appends the
            ' original message and whose InnerException holds the original. This covers SQL
            ' errors, timeouts and the missing '@' check above.
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetDataTable: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' Returns the rows whose pConfigurationKey equals strpConfigurationKey, as a
    ''' clsDtpConfigurations table without any ORDER BY. A key with no match gives an empty table
    ''' rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable( _
                    ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction, _
                    ByVal strpConfigurationKey As String) As clsDtpConfigurations
        Try
            ' The key is passed as a parameter, never concatenated into the SQL, and compared with
            ' =. No wildcard matching happens here, unlike the Like methods.
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations] WHERE [pConfigurationKey] = @pConfigurationKey"

            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                ' AddWithValue infers the parameter type from the String argument. This name must
                ' match the @pConfigurationKey placeholder in strSQL exactly.
                cmdCommand.Parameters _
                    .AddWithValue("@pConfigurationKey", strpConfigurationKey)

                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dtReturn As clsDtpConfigurations = _
                        New clsDtpConfigurations()

                    daAdapter.Fill(DirectCast(dtReturn, DataTable))

                    Return dtReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetDataTable: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' Same key lookup as GetDataTable(connection, transaction, key), but with an ORDER BY from
    ''' CheckOrderBy appended after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
                  ByVal strOrderBy As String, _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction, _
                  ByVal strpConfigurationKey As String) As clsDtpConfigurations
        Try
            ' The clause order is fixed, WHERE before ORDER BY, as SQL requires.
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations] WHERE [pConfigurationKey] = @pConfigurationKey" & " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters _
                    .AddWithValue("@pConfigurationKey", strpConfigurationKey)

                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dtReturn As clsDtpConfigurations = _
                        New clsDtpConfigurations()

                    daAdapter.Fill(DirectCast(dtReturn, DataTable))

                    Return dtReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetDataTable: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' Loads every row of pConfigurations, unfiltered and unsorted, into a new DataSet.
    ''' </summary>
    Friend Shared Function GetDataSet( _
                    ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction) As DataSet
        Try
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5

                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dsReturn As DataSet = New DataSet()

                    ' Naming the table "pConfigurations" lets callers read it as
                    ' Tables("pConfigurations"); without a name the adapter would call it "Table".
                    daAdapter.Fill(dsReturn, "pConfigurations")

                    Return dsReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetDataSet: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' Like GetDataSet(connection, transaction), but the rows are sorted by the ORDER BY text that
    ''' CheckOrderBy returns for strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
                  ByVal strOrderBy As String, _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction) As DataSet
        Try
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]" & " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5

                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dsReturn As DataSet = New DataSet()

                    daAdapter.Fill(dsReturn, "pConfigurations")

                    Return dsReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetDataSet: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    Friend Shared Function GetDataSet( _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction, _
                  ByVal ParamArray aspParams As SqlParameter()) As DataSet
        Try

            Dim alWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) _
                        Then Throw New ApplicationException( _
                                  "Parameter name missing leading '@'. " & _
                                  "Parameter: " & spParam.ParameterName)

                ' For @pConfigurationKey this adds "[pConfigurationKey] = @pConfigurationKey". The
                ' conditions are later joined with AND, exactly as in the LIKE variants.
                alWhereClauses.Add( _
                    "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                    "= " & spParam.ParameterName)
            Next

            If alWhereClauses.Count > 0 _
                    Then strSQL &= " WHERE " & _
                      Join(alWhereClauses.ToArray(), " AND ")


            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                ' As in GetDataTableLikeSort, the passed parameter objects themselves are added,
                ' so their names must be exactly those used to build the WHERE text.
                cmdCommand.Parameters.AddRange(aspParams)
                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dsReturn As DataSet = New DataSet()

                    daAdapter.Fill(dsReturn, "pConfigurations")

                    Return dsReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetDataSet: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' Combines the exact-match filter of GetDataSet(connection, transaction, params) with the sort
    ''' of GetDataSetSort. No parameters means every row, sorted.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
                  ByVal strOrderBy As String, _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction, _
                  ByVal ParamArray aspParams As SqlParameter()) As DataSet
        Try

            Dim alWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) _
                        Then Throw New ApplicationException( _
                                  "Parameter name missing leading '@'. " & _
                                  "Parameter: " & spParam.ParameterName)

                alWhereClauses.Add( _
                    "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                    "= " & spParam.ParameterName)
            Next

            If alWhereClauses.Count > 0 _
                    Then strSQL &= " WHERE " & _
                      Join(alWhereClauses.ToArray(), " AND ")

            ' Appended only after the optional WHERE, so the statement stays valid whether or not
            ' any filter was added.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddRange(aspParams)
                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dsReturn As DataSet = New DataSet()

                    daAdapter.Fill(dsReturn, "pConfigurations")

                    Return dsReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetDataSet: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' DataSet form of the LIKE filtering in GetDataTableLikeSort, without sorting; rows come back
    ''' in whatever order the server returns them.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction, _
                  ByVal ParamArray aspParams As SqlParameter()) As DataSet
        Try

            Dim alWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) _
                        Then Throw New ApplicationException( _
                                  "Parameter name missing leading '@'. " & _
                                  "Parameter: " & spParam.ParameterName)

                ' Only String values get LIKE; a column passed with an Integer value is compared
                ' with =, so wildcard matching applies only to text values.
                If TypeOf spParam.Value Is String Then
                    alWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                        "LIKE " & spParam.ParameterName)
                Else
                    alWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                        "= " & spParam.ParameterName)
                End If
            Next

            If alWhereClauses.Count > 0 _
                    Then strSQL &= " WHERE " & _
                      Join(alWhereClauses.ToArray(), " AND ")


            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddRange(aspParams)
                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dsReturn As DataSet = New DataSet()

                    daAdapter.Fill(dsReturn, "pConfigurations")

                    Return dsReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetDataSet: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' DataSet form of GetDataTableLikeSort: LIKE for string values and = for others, joined with
    ''' AND, then sorted by CheckOrderBy(strOrderBy).
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
                  ByVal strOrderBy As String, _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction, _
                  ByVal ParamArray aspParams As SqlParameter()) As DataSet
        Try

            Dim alWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) _
                        Then Throw New ApplicationException( _
                                  "Parameter name missing leading '@'. " & _
                                  "Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    alWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                        "LIKE " & spParam.ParameterName)
                Else
                    alWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                        "= " & spParam.ParameterName)
                End If
            Next

            If alWhereClauses.Count > 0 _
                    Then strSQL &= " WHERE " & _
                      Join(alWhereClauses.ToArray(), " AND ")

            ' If aspParams is empty, strSQL is the bare SELECT followed directly by " ORDER BY ",
            ' which is still valid SQL.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddRange(aspParams)
                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dsReturn As DataSet = New DataSet()

                    daAdapter.Fill(dsReturn, "pConfigurations")

                    Return dsReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetDataSet: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' DataSet form of the single-key lookup in GetDataTable. The table inside is named
    ''' "pConfigurations" and holds no rows when the key does not exist.
    ''' </summary>
    Friend Shared Function GetDataSet( _
                    ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction, _
                    ByVal strpConfigurationKey As String) As DataSet
        Try
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations] WHERE [pConfigurationKey] = @pConfigurationKey"

            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters _
                    .AddWithValue("@pConfigurationKey", strpConfigurationKey)

                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dsReturn As DataSet = New DataSet()

                    daAdapter.Fill(dsReturn, "pConfigurations")

                    Return dsReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetDataSet: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' Runs the same key query as GetDataSet(connection, transaction, key) and returns the same
    ''' DataSet shape. It does not check how many rows matched, so callers test Rows.Count before
    ''' reading the first row.
    ''' </summary>
    Friend Shared Function GetRecord( _
                    ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction, _
                    ByVal strpConfigurationKey As String) As DataSet
        Try
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations] WHERE [pConfigurationKey] = @pConfigurationKey"

            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters _
                    .AddWithValue("@pConfigurationKey", strpConfigurationKey)

                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dsReturn As DataSet = New DataSet()

                    daAdapter.Fill(dsReturn, "pConfigurations")

                    Return dsReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetRecord: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' Exact-match query over any columns named by the parameters. It builds the same SQL as
    ''' GetDataSet(connection, transaction, params) and returns all matching rows, not only one.
    ''' </summary>
    Friend Shared Function GetRecord( _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction, _
                  ByVal ParamArray aspParams As SqlParameter()) As DataSet
        Try

            Dim alWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) _
                        Then Throw New ApplicationException( _
                                  "Parameter name missing leading '@'. " & _
                                  "Parameter: " & spParam.ParameterName)

                ' With @pConfigurationKey and @pConfigurationDescription, the finished clause
                ' reads "[pConfigurationKey] = @pConfigurationKey AND [pConfigurationDescription]
                ' = @pConfigurationDescription".
                alWhereClauses.Add( _
                    "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                    "= " & spParam.ParameterName)
            Next

            If alWhereClauses.Count > 0 _
                    Then strSQL &= " WHERE " & _
                      Join(alWhereClauses.ToArray(), " AND ")


            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddRange(aspParams)
                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dsReturn As DataSet = New DataSet()

                    daAdapter.Fill(dsReturn, "pConfigurations")

                    Return dsReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetRecord: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

    ''' <summary>
    ''' LIKE counterpart of GetRecord(connection, transaction, params), building the same SQL as
    ''' GetDataSetLike. A pattern such as "%" can match many rows, and all of them are returned.
    ''' </summary>
    Friend Shared Function GetRecordLike( _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction, _
                  ByVal ParamArray aspParams As SqlParameter()) As DataSet
        Try

            Dim alWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) _
                        Then Throw New ApplicationException( _
                                  "Parameter name missing leading '@'. " & _
                                  "Parameter: " & spParam.ParameterName)

                ' Same rule as in GetDataSetLike: the value's runtime type, not the column's type,
                ' chooses between LIKE and =.
                If TypeOf spParam.Value Is String Then
                    alWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                        "LIKE " & spParam.ParameterName)
                Else
                    alWhereClauses.Add( _
                        "[" & spParam.ParameterName.Trim("@"c) & "] " & _
                        "= " & spParam.ParameterName)
                End If
            Next

            If alWhereClauses.Count > 0 _
                    Then strSQL &= " WHERE " & _
                      Join(alWhereClauses.ToArray(), " AND ")


            Using cmdCommand As SqlCommand = New SqlCommand( _
                          strSQL, scConnection, stTransaction)
                cmdCommand.CommandTimeout = 5
                cmdCommand.Parameters.AddRange(aspParams)
                Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdCommand)
                    Dim dsReturn As DataSet = New DataSet()

                    daAdapter.Fill(dsReturn, "pConfigurations")

                    Return dsReturn
                End Using
            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' The wrapped message names GetRecord and keeps the original exception as
            ' InnerException.
            Throw New ApplicationException( _
                "clsDbpConfigurations.GetRecord: " & _
                "Error retrieving data from table ""pConfigurations"": " & _
                 exError.Message, exError)

        End Try
    End Function

#End Region

#End Region

End Class
