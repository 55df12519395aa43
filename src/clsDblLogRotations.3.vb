' Runs read-only SELECT queries against the lLogRotations table, always selecting the same eleven
' columns and returning them either in a clsDtlLogRotations table or in a DataSet whose single
' table is named lLogRotations. Each method builds its SQL text first, then creates a SqlCommand
' on the caller's connection with a five-second timeout, binds any parameters and lets a
' SqlDataAdapter fill a fresh result object. Filters come either from one LogID Guid or from
' caller-supplied SqlParameters whose names, minus the '@', become column names joined by AND; the
' Like variants use LIKE for string values. Sort variants append the caller's ORDER BY text after
' any WHERE clause. Any failure other than a thread abort is rethrown as an ApplicationException
' that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDblLogRotations

#Region "GetDataTable"

    ''' <summary>
    ''' Retrieves data into a DataTable.
    ''' </summary>
    ''' <param name="strOrderBy">Specifies a sort expression.</param>
    ''' <param name="scConnection">The SqlConnection object to use.</param>
    ''' <param name="aspParams">One or more SqlParameter objects to be used to filter the rows returned.</param>
    ''' <returns>A DataTable object containing the returned rows.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtlLogRotations

        ' Everything runs inside this Try, including the '@' check below, so a bad parameter name
        ' reaches the caller as an ApplicationException wrapped inside the general one from the
        ' final Catch.
        Try

            Dim dtTable As clsDtlLogRotations
            ' Collects one condition per parameter; the conditions are joined with AND, so a row
            ' must satisfy every filter to be returned.
            Dim lstWhere As New Generic.List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations]"
            ' With no parameters the loop does nothing, no WHERE is added, and every row of the
            ' table comes back in strOrderBy order.
            For Each spParam In aspParams
                ' The name serves twice: as the placeholder in the SQL and, with '@' trimmed, as
                ' the bracketed column name. It must therefore be '@' followed by a real column of
                ' lLogRotations.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only values typed String get LIKE; Guids, numbers, dates, Nothing and DBNull all
                ' fall to '='. Example: '@GameDayID' holding a Guid plus '@LogRotationAction'
                ' holding 'Sub%' give ' WHERE [GameDayID] = @GameDayID AND [LogRotationAction]
                ' LIKE @LogRotationAction', matching actions that start with Sub.
                If TypeOf spParam.Value Is String Then
                    ' Trim removes '@' from both ends of the name, not only the front, so
                    ' '@RotationID' yields the column [RotationID].
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                ' The WHERE text has to come before ORDER BY, which is why the sort text is
                ' appended only after this block.
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' strOrderBy is pasted into the SQL text as given, not bound as a parameter. It must
            ' be a complete ORDER BY expression such as '[LogTimestamp] DESC'. An empty string
            ' leaves a bare ORDER BY and the query fails.
            strSQL &= " ORDER BY " & strOrderBy
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The timeout is in seconds; a query that runs longer raises a SqlException, which
                ' the Catch below wraps.
                scCmd.CommandTimeout = 5
                ' Each placeholder written in the loop is bound by the very SqlParameter object it
                ' came from, so names and values always line up.
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    ' A new table is created on every call, so rows from earlier calls are never
                    ' merged in.
                    dtTable = New clsDtlLogRotations
                    ' Fill opens the connection if it is closed and closes it again afterwards; a
                    ' connection that is already open is left open. When nothing matches, the
                    ' result is an empty table, not Nothing.
                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
            Return dtTable

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts pass through unchanged instead of being turned into
            ' ApplicationExceptions.
            Throw
        Catch ex As Exception
            ' Any other failure, such as a SQL error, a timeout or an unusable connection, is
            ' wrapped with the table name, and the original is kept as InnerException.
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves table data into a SqlDataTable object.
    ''' </summary>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <param name="guidLogID">Unique identifier.</param>
    ''' <returns>A clsDtlLogRotations object.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection,
            ByVal guidLogID As Guid) As clsDtlLogRotations

        Try

            Dim dtTable As clsDtlLogRotations
            ' Filters on a single LogID. The WHERE clause is fixed in the text, so no
            ' parameter-name check is needed here.
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations] WHERE [LogID] = @LogID"
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                ' AddWithValue infers UniqueIdentifier from the Guid type, so the server compares
                ' the value as a Guid.
                scCmd.Parameters.AddWithValue("@LogID", guidLogID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dtTable = New clsDtlLogRotations
                    ' Loads the rows whose LogID equals guidLogID; no match gives an empty table.
                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
            Return dtTable

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves table data into a SqlDataTable object.
    ''' </summary>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <param name="guidLogID">Unique identifier.</param>
    ''' <returns>A clsDtlLogRotations object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
            ByVal scConnection As SqlClient.SqlConnection,
            ByVal guidLogID As Guid) As clsDtlLogRotations

        Try

            Dim dtTable As clsDtlLogRotations
            ' Uses the same LogID filter as GetDataTable, with the caller's sort text appended
            ' after it. The sort only changes the result if more than one row shares that LogID.
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations] WHERE [LogID] = @LogID ORDER BY " & strOrderBy
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                scCmd.Parameters.AddWithValue("@LogID", guidLogID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dtTable = New clsDtlLogRotations
                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
            Return dtTable

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region "GetDataSet"

    ''' <summary>
    ''' Retrieves table data into a DataSet.
    ''' </summary>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <returns>A DataSet object populated with data.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As DataSet

        Try

            Dim dsData As DataSet
            ' There is no WHERE clause, so every row of lLogRotations is returned in whatever
            ' order the server chooses.
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations]"
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    ' A fresh DataSet is created on each call, and the adapter adds one table to
                    ' it.
                    dsData = New DataSet
                    ' Naming the table lets callers reach it as Tables("lLogRotations"). Every
                    ' DataSet-returning method here uses this same name.
                    sdaAdapter.Fill(dsData, "lLogRotations")
                End Using
            End Using
            Return dsData

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves table data into a DataSet.
    ''' </summary>
    ''' <param name="strOrderBy">Specifies a sort expression.</param>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <returns>A DataSet object populated with data.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As DataSet

        Try

            Dim dsData As DataSet
            ' Returns the whole table sorted by strOrderBy, which is inserted unchanged and must
            ' be valid ORDER BY syntax.
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations]" _
                    & " ORDER BY " & strOrderBy
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dsData = New DataSet
                    sdaAdapter.Fill(dsData, "lLogRotations")
                End Using
            End Using
            Return dsData

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves table data into a DataSet.
    ''' </summary>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <param name="aspParams">One or more parameters to be used to filter the rows returned.</param>
    ''' <returns>A DataSet object populated with data.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Try

            Dim dsData As DataSet
            Dim lstWhere As New Generic.List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations]"
            ' Unlike the Like variants, every parameter becomes an exact '=' test, strings
            ' included. A '%' inside a string value is therefore compared literally rather than
            ' used as a wildcard.
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    ' This is thrown inside the Try, so it reaches the caller wrapped in the outer
                    ' ApplicationException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                ' Example: parameters '@GameDayID' and '@LogCurrentQuarter' give ' WHERE
                ' [GameDayID] = @GameDayID AND [LogCurrentQuarter] = @LogCurrentQuarter'.
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                ' The placeholders built above use exactly these parameters' names, so every
                ' marker in the text has a bound value.
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dsData = New DataSet
                    sdaAdapter.Fill(dsData, "lLogRotations")
                End Using
            End Using
            Return dsData

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves table data into a DataSet.
    ''' </summary>
    ''' <param name="strOrderBy">Specifies a sort expression.</param>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <param name="aspParams">One or more parameters to be used to filter the rows returned.</param>
    ''' <returns>A DataSet object populated with data.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Try

            Dim dsData As DataSet
            Dim lstWhere As New Generic.List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' Appended after the WHERE clause so the statement stays SELECT … WHERE … ORDER BY.
            ' With no parameters, the whole table is sorted.
            strSQL &= " ORDER BY " & strOrderBy
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dsData = New DataSet
                    sdaAdapter.Fill(dsData, "lLogRotations")
                End Using
            End Using
            Return dsData

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Retrieves table data into a DataSet.
    ''' </summary>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <param name="aspParams">One or more parameters to be used to filter the rows returned.</param>
    ''' <returns>A DataSet object populated with data.</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Try

            Dim dsData As DataSet
            Dim lstWhere As New Generic.List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Follows the same LIKE-for-strings rule as GetDataTableLikeSort, but the result
                ' goes into a DataSet and no ORDER BY is added, so row order is left to the
                ' server.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dsData = New DataSet
                    sdaAdapter.Fill(dsData, "lLogRotations")
                End Using
            End Using
            Return dsData

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves table data into a DataSet.
    ''' </summary>
    ''' <param name="strOrderBy">Specifies a sort expression.</param>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <param name="aspParams">One or more parameters to be used to filter the rows returned.</param>
    ''' <returns>A DataSet object populated with data.</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Try

            Dim dsData As DataSet
            Dim lstWhere As New Generic.List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Wildcards come only from the caller's value. A string without '%' or '_' used
                ' with LIKE therefore behaves like an equality test.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' Runs the same query as GetDataTableLikeSort, but the rows land in a plain DataSet
            ' table named lLogRotations rather than in a clsDtlLogRotations.
            strSQL &= " ORDER BY " & strOrderBy
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dsData = New DataSet
                    sdaAdapter.Fill(dsData, "lLogRotations")
                End Using
            End Using
            Return dsData

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves table data into a DataSet.
    ''' </summary>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <param name="guidLogID">Unique identifier.</param>
    ''' <returns>A DataSet object populated with data.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection,
            ByVal guidLogID As Guid) As DataSet

        Try

            Dim dsData As DataSet
            ' Produces the same SQL, parameter and DataSet table name as GetRecord(scConnection,
            ' guidLogID); only the error text differs.
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations] WHERE [LogID] = @LogID"
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                scCmd.Parameters.AddWithValue("@LogID", guidLogID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dsData = New DataSet
                    sdaAdapter.Fill(dsData, "lLogRotations")
                End Using
            End Using
            Return dsData

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves table data into a DataSet.
    ''' </summary>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <param name="guidLogID">Unique identifier.</param>
    ''' <returns>A DataSet object populated with data.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String,
            ByVal scConnection As SqlClient.SqlConnection,
            ByVal guidLogID As Guid) As DataSet

        Try

            Dim dsData As DataSet
            ' ORDER BY follows the fixed LogID filter; strOrderBy is text, not a parameter.
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations] WHERE [LogID] = @LogID" _
                    & " ORDER BY " & strOrderBy
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                scCmd.Parameters.AddWithValue("@LogID", guidLogID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dsData = New DataSet
                    sdaAdapter.Fill(dsData, "lLogRotations")
                End Using
            End Using
            Return dsData

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataSet: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region "GetRecord"

    ''' <summary>
    ''' Retrieves record data into a DataSet.
    ''' </summary>
    ''' <param name="scConnection">The connection object to be used.</param>
    ''' <param name="guidLogID">Unique identifier.</param>
    ''' <returns>A DataSet object populated with data.</returns>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection,
            ByVal guidLogID As Guid) As DataSet

        Try

            Dim dsData As DataSet
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations] WHERE [LogID] = @LogID"
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                ' Bound by name to the @LogID placeholder in the text above; renaming one without
                ' the other makes the query fail.
                scCmd.Parameters.AddWithValue("@LogID", guidLogID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dsData = New DataSet
                    ' The result is a DataSet, not a single row. Callers read
                    ' Tables("lLogRotations").Rows and must handle a row count of zero.
                    sdaAdapter.Fill(dsData, "lLogRotations")
                End Using
            End Using
            Return dsData

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetRecord: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Try

            Dim dsData As DataSet
            Dim lstWhere As New Generic.List(Of String)
            Dim spParam As SqlClient.SqlParameter
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], " _
                    & "[LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], " _
                    & "[LogRotationAction] FROM [lLogRotations]"
            For Each spParam In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' There is no LIKE here, even for strings, so a value such as 'Sub%' matches only
                ' that literal text.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            Using scCmd As New SqlClient.SqlCommand(strSQL, scConnection)
                scCmd.CommandTimeout = 5
                ' Parameters are added after the SQL text is complete; their names must match the
                ' placeholders generated in the loop, which they do by construction.
                scCmd.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCmd)
                    dsData = New DataSet
                    sdaAdapter.Fill(dsData, "lLogRotations")
                End Using
            End Using
            Return dsData

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message names GetRecord, so failures from this lookup can be told apart from
            ' those of the GetDataSet overloads.
            Throw New ApplicationException("clsDblLogRotations.GetRecord: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try

End Function

#End Region


End Class
