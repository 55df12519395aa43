' Reads rows from the pInjury table into ADO.NET containers. Each method opens its own
' SqlConnection from g_strConnectionString, runs one SELECT of the same seven columns, fills the
' result and disposes the connection, command and adapter on the way out. Callers choose the
' result shape and the filter: a clsDtpInjury or a DataSet with a table named "pInjury", filtered
' by InjuryID, by caller-built SqlParameter objects, or not at all. The Sort variants append an
' ORDER BY built from the caller's text through SafeOrderBy. Every failure except a thread abort
' is rethrown as an ApplicationException that carries a method label and the inner exception.
Partial Friend NotInheritable Class clsDbpInjury

#Region "Retrieve Methods"
    ''' <summary>
    ''' Returns a new clsDtpInjury filled with the rows whose InjuryID equals guidInjuryID. The
    ''' result is assigned to the function name inside the innermost Using, so it is returned only
    ''' when Fill succeeds; any error leaves through the Catch blocks instead. A key with no match
    ''' gives no rows rather than an exception.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidInjuryID As System.Guid) As clsDtpInjury

        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            ' The key is sent as the @InjuryID parameter rather than concatenated into the text,
            ' so the SQL string is the same for every guid.
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID"

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            ' Using disposes the connection even when Open, Fill or any step between them throws,
            ' so no connection stays open when an exception reaches the Catch blocks; the later
            ' Close covers only the normal path.
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    ' The query gets five seconds; a slower query raises a SqlException, which the
                    ' general Catch wraps like any other failure.
                    cmd.CommandTimeout = 5

                    ' AddWithValue infers the SQL type from the Guid value, so @InjuryID is sent
                    ' as a uniqueidentifier.
                    cmd.Parameters.AddWithValue("@InjuryID", guidInjuryID)

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetDataTable = New clsDtpInjury
                        ' The connection is already open, so Fill uses it as it is and leaves it
                        ' open afterwards; the rows go into the fresh object created on the line
                        ' above.
                        da.Fill(GetDataTable)
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wrapping keeps the original exception as InnerException and prefixes its message
            ' with a method label and the table name, so callers that catch ApplicationException
            ' still get the SqlException details.
            Throw New System.ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same single-key query as GetDataTable, with an ORDER BY clause added from strOrderBy. The
    ''' order text is concatenated into the SQL after passing through SafeOrderBy rather than sent
    ''' as a parameter, because a parameter cannot stand for a column name.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidInjuryID As System.Guid) As clsDtpInjury

        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            ' The ORDER BY follows the WHERE clause, so whatever SafeOrderBy returns must be a
            ' valid ordering list for these columns; otherwise the server rejects the statement
            ' and the Catch wraps the error.
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID ORDER BY " & SafeOrderBy(strOrderBy)

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    cmd.Parameters.AddWithValue("@InjuryID", guidInjuryID)

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetDataTableSort = New clsDtpInjury
                        da.Fill(GetDataTableSort)
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Loads every row of pInjury, with no filter and no order, into a new DataSet under a table
    ''' named "pInjury", so callers read it through Tables("pInjury").
    ''' </summary>
    Friend Shared Function GetDataSet() As DataSet

        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetDataSet = New DataSet
                        ' Naming the table makes Fill create a DataTable called "pInjury" in the
                        ' set instead of one with the default name "Table".
                        da.Fill(GetDataSet, "pInjury")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Unfiltered counterpart of GetDataSet with ORDER BY SafeOrderBy(strOrderBy) appended; the
    ''' server sets the order, and the rows appear in the DataSet table in that order.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet

        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            ' There is no WHERE clause here, so the ORDER BY follows the table name directly.
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] ORDER BY " & SafeOrderBy(strOrderBy)

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetDataSetSort = New DataSet
                        da.Fill(GetDataSetSort, "pInjury")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Dim lstCriteria As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            ' Names are checked and turned into criteria before the connection opens, so a bad
            ' name fails without a round trip to the database. The ApplicationException thrown
            ' here is itself caught by the general Catch and wrapped again.
            For Each spParam In aspParams
                ' A Nothing entry in aspParams fails on ParameterName with a
                ' NullReferenceException, which the general Catch also wraps.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends, so "@PlayerID" yields the column name
                    ' "PlayerID" while the placeholder keeps the full name. The name is placed
                    ' between brackets as given, so it must be a real pInjury column or the server
                    ' rejects the query.
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' An empty list must not add anything, since a bare WHERE would make the statement
            ' invalid.
            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    ' The caller's own SqlParameter objects are attached, so their names match the
                    ' placeholders written into the WHERE clause. A SqlParameter that already
                    ' belongs to another command's collection makes AddRange throw an
                    ' ArgumentException.
                    cmd.Parameters.AddRange(aspParams)

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetDataSet = New DataSet
                        da.Fill(GetDataSet, "pInjury")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Uses the same filter building as the ParamArray GetDataSet, then appends ORDER BY
    ''' SafeOrderBy(strOrderBy). strOrderBy comes first because a ParamArray must be the last
    ''' parameter.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Dim lstCriteria As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            ' This is appended after the optional WHERE, so the clause order stays valid with or
            ' without parameters. No parameters give FROM [pInjury] ORDER BY …, and one @PlayerID
            ' gives FROM [pInjury] WHERE [PlayerID] = @PlayerID ORDER BY ….
            strSQL += " ORDER BY " & SafeOrderBy(strOrderBy)

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    ' The parameters are attached only after the SQL text is complete; their order
                    ' in the array does not matter, because SqlClient binds them by name.
                    cmd.Parameters.AddRange(aspParams)

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetDataSetSort = New DataSet
                        da.Fill(GetDataSetSort, "pInjury")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Dim lstCriteria As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    ' A string value with no % or _ makes LIKE work as a plain comparison, because
                    ' the wildcards come only from the value.
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' The criteria are joined with AND, so each parameter narrows the result, and LIKE and
            ' = tests can mix, e.g. [InjuryNote] LIKE @InjuryNote AND [InjuryIsActive] =
            ' @InjuryIsActive.
            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    ' Values reach the server only as parameter values, so a wildcard in a value
                    ' changes the match through LIKE, never the statement text.
                    cmd.Parameters.AddRange(aspParams)

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetDataSetLike = New DataSet
                        da.Fill(GetDataSetLike, "pInjury")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equality filter of GetDataSetLike with the ORDER BY of the Sort
    ''' variants, keeping WHERE first and ORDER BY last.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Dim lstCriteria As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            ' The ORDER BY is appended after the filter, so with no parameters the statement
            ' returns the whole table sorted.
            strSQL += " ORDER BY " & SafeOrderBy(strOrderBy)

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    cmd.Parameters.AddRange(aspParams)

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetDataSetLikeSort = New DataSet
                        da.Fill(GetDataSetLikeSort, "pInjury")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetDataSet(ByVal guidInjuryID As System.Guid) As DataSet

        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID"

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    ' Unlike the ParamArray overloads, this overload creates the key parameter
                    ' itself, so the caller passes a plain Guid and supplies no parameter name.
                    cmd.Parameters.AddWithValue("@InjuryID", guidInjuryID)

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetDataSet = New DataSet
                        da.Fill(GetDataSet, "pInjury")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Single-key lookup into a DataSet with ORDER BY SafeOrderBy(strOrderBy) after the WHERE
    ''' clause; since only rows with this InjuryID are read, the order matters only if more than one
    ''' row shares the key.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidInjuryID As System.Guid) As DataSet

        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID ORDER BY " & SafeOrderBy(strOrderBy)

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    cmd.Parameters.AddWithValue("@InjuryID", guidInjuryID)

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetDataSetSort = New DataSet
                        da.Fill(GetDataSetSort, "pInjury")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the same shape as GetDataSet(guidInjuryID): a DataSet whose "pInjury" table holds
    ''' the rows for that key, empty when none match. Its errors carry the GetRecord label.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal guidInjuryID As System.Guid) As DataSet

        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID"

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    cmd.Parameters.AddWithValue("@InjuryID", guidInjuryID)

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetRecord = New DataSet
                        da.Fill(GetRecord, "pInjury")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbpInjury.GetRecord: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Equality-only filter built from the caller's parameters, as in the ParamArray GetDataSet.
    ''' Strings are compared with =, never LIKE, so a % in a value is matched as a literal
    ''' character.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Dim lstCriteria As List(Of String)
        Dim spParam As SqlClient.SqlParameter
        Dim strSQL As String
        Dim cnn As Data.SqlClient.SqlConnection
        Dim cmd As SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        Try
            lstCriteria = New List(Of String)
            strSQL = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    lstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' With no parameters there is no WHERE, so calling GetRecord() with none returns every
            ' row rather than one record.
            If lstCriteria.Count > 0 Then
                strSQL += " WHERE " & Join(lstCriteria.ToArray(), " AND ")
            End If

            'Open a connection to the database
            cnn = New Data.SqlClient.SqlConnection(g_strConnectionString)
            Using (cnn)
                cnn.Open()

                'Create a command object with a SQL statement and the SQL connection
                cmd = New SqlClient.SqlCommand(strSQL, cnn)
                Using (cmd)
                    cmd.CommandTimeout = 5

                    cmd.Parameters.AddRange(aspParams)

                    'Create a data adapter to manage fill that data table and then return the table
                    da = New SqlClient.SqlDataAdapter(cmd)
                    Using (da)
                        GetRecord = New DataSet
                        da.Fill(GetRecord, "pInjury")
                    End Using
                End Using
                cnn.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors from this overload, including a failed '@' check above, surface with the
            ' GetRecord label.
            Throw New System.ApplicationException("clsDbpInjury.GetRecord: Error retrieving data from table ""pInjury"": " & ex.Message, ex)
        End Try

    End Function

#End Region 'Retrieve Methods

End Class
