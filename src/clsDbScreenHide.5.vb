Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Collections.Generic
Imports System.Reflection
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbScreenHide

#Region "GetRecord"

    ''' <summary>
    ''' Get a filled data set for the given table based on passed in parameters
    ''' </summary>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="aspParams">One or more (ColumnName, ColumnValue) pairs separated by commas. Each is matched with an equals clause.</param>
    ''' <returns>A DataSet filled with the matching rows in table ScreenHide.</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs or if an argument is missing its leading "@"</exception>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsData As DataSet

        Try
            Dim colSqlWhere As New List(Of String)
            Dim strOrderBy As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            For Each spParameter As SqlParameter In aspParams
                ' This check throws inside the Try, so the caller receives it wrapped in a
                ' second ApplicationException with the method prefix added.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' The column name is the parameter name with its '@' removed, so "@EndPoint"
                ' yields "[EndPoint] = @EndPoint". Names must therefore match a column of
                ' ScreenHide or the server rejects the query. Trim also strips any trailing
                ' '@' and repeated leading ones.
                colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter
            If colSqlWhere.Count > 0 Then
                ' Clauses are joined with AND, so every pair must match. Two parameters give
                ' "WHERE [EndPoint] = @EndPoint AND [Hidden] = @Hidden". With no parameters
                ' there is no WHERE and every row comes back.
                strOrderBy &= " WHERE " & Join(colSqlWhere.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlCommand(strOrderBy, scConnection)
                ' Five seconds instead of the 30-second default. A slower query raises a
                ' SqlException, which the general handler wraps.
                cmdSelect.CommandTimeout = 5
                ' The caller's own SqlParameter objects are added. A SqlParameter can belong
                ' to only one command's collection at a time, so they must not already sit in
                ' another command.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    dsData = New DataSet
                    ' The result table is named "ScreenHide", so callers read it as
                    ' Tables("ScreenHide").
                    daAdapter.Fill(dsData, "ScreenHide")
                End Using
            End Using
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' Every other failure is wrapped with the method name, including SQL errors and
            ' the ApplicationException raised above. The original stays in InnerException.
            Throw New System.ApplicationException("clsDbScreenHide.GetRecord: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        ' This line is only reached after Fill succeeded, since every failure path above
        ' throws.
        Return dsData
    End Function

    ''' <summary>
    ''' Get a filled data set for the given table based on passed in parameters
    ''' </summary>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="aspParams">One or more (ColumnName, ColumnValue) pairs separated by commas. String values are matched with a TSQL Like clause, others with an equals clause.</param>
    ''' <returns>A DataSet filled with the matching rows in table ScreenHide.</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs or if an argument is missing its leading "@"</exception>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsData As DataSet

        Try
            Dim colSqlWhere As New List(Of String)
            Dim strOrderBy As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Only a String value gets LIKE, so % and _ in it act as wildcards, and a
                ' value without them compares as equality. Any other value, including
                ' DBNull.Value, gets '='. Under the default ANSI_NULLS setting, '= NULL'
                ' matches no row.
                If TypeOf (spParameter.Value) Is String Then
                    colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter
            If colSqlWhere.Count > 0 Then
                strOrderBy &= " WHERE " & Join(colSqlWhere.ToArray(), " AND ")
            End If

            Using cmdSelect As New SqlCommand(strOrderBy, scConnection)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    dsData = New DataSet
                    daAdapter.Fill(dsData, "ScreenHide")
                End Using
            End Using
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetRecord: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return dsData
    End Function

#End Region

#Region "GetDataRow"

    ''' <summary>
    ''' Get the first ScreenHide record in a clsDrScreenHide typed DataRow
    ''' </summary>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="stTransaction">An active database transaction or Nothing</param>
    ''' <returns>A typed DataRow. Check for NoRecord = Nothing.</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs statement fails.</exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbScreenHide.clsDrScreenHide
        ' Stays Nothing when the table is empty. This is the NoRecord result the summary
        ' refers to.
        Dim drDataRow As clsDbScreenHide.clsDrScreenHide = Nothing

        Try
            Dim strSelect As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            ' The transaction must be passed when the connection has one open, or SqlClient
            ' refuses to run the command. Nothing is allowed when it has none.
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtScreenHide As New clsDbScreenHide.clsDtScreenHide
                        daAdapter.Fill(dtScreenHide)
                        ' Without ORDER BY the server decides which row comes first, so with
                        ' several rows the one returned is not fixed.
                        If dtScreenHide.Rows.Count > 0 Then
                            drDataRow = DirectCast(dtScreenHide.Rows(0), clsDbScreenHide.clsDrScreenHide)
                        End If
                    End Using 'dtScreenHide
                End Using ' daAdapter
            End Using 'cmdSelect
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return drDataRow
    End Function

    ''' <summary>
    ''' Get the first matching ScreenHide record in a clsDrScreenHide typed DataRow
    ''' </summary>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="stTransaction">An active database transaction or Nothing</param>
    ''' <returns>A typed DataRow. Check for NoRecord = Nothing.</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs or if an argument is missing its leading "@"</exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbScreenHide.clsDrScreenHide
        ' Stays Nothing when no row matches the filter.
        Dim drDataRow As clsDbScreenHide.clsDrScreenHide = Nothing

        Try
            Dim colSqlWhere As New List(Of String)
            Dim strSelect As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter
            If colSqlWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(colSqlWhere.ToArray(), " AND ")
            End If
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    ' Only the first row is kept. Without ORDER BY, which row that is depends
                    ' on the server.
                    Using dtScreenHide As New clsDbScreenHide.clsDtScreenHide
                        daAdapter.Fill(dtScreenHide)
                        If dtScreenHide.Rows.Count > 0 Then
                            drDataRow = DirectCast(dtScreenHide.Rows(0), clsDbScreenHide.clsDrScreenHide)
                        End If
                    End Using 'dtScreenHide
                End Using ' daAdapter
            End Using 'cmdSelect
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return drDataRow
    End Function

    ''' <summary>
    ''' Get the first matching ScreenHide record in a clsDrScreenHide typed DataRow
    ''' </summary>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="stTransaction">An active database transaction or Nothing</param>
    ''' <returns>A typed DataRow. Check for NoRecord = Nothing.</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs or if an argument is missing its leading "@"</exception>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbScreenHide.clsDrScreenHide
        Dim drDataRow As clsDbScreenHide.clsDrScreenHide = Nothing

        Try
            Dim colSqlWhere As New List(Of String)
            Dim strSelect As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Same LIKE rule as in GetRecordLike: strings take wildcards, every other
                ' value is compared with '='.
                If TypeOf (spParameter.Value) Is String Then
                    colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter
            If colSqlWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(colSqlWhere.ToArray(), " AND ")
            End If
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtScreenHide As New clsDbScreenHide.clsDtScreenHide
                        daAdapter.Fill(dtScreenHide)
                        If dtScreenHide.Rows.Count > 0 Then
                            drDataRow = DirectCast(dtScreenHide.Rows(0), clsDbScreenHide.clsDrScreenHide)
                        End If
                    End Using 'dtScreenHide
                End Using ' daAdapter
            End Using 'cmdSelect
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return drDataRow
    End Function

    ''' <summary>
    ''' Get primary key matched record in a clsDrScreenHide typed DataRow
    ''' </summary>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="stTransaction">An active database transaction or Nothing</param>
    ''' <param name="strEndPoint">Desired strEndPoint</param>
    ''' <returns>A typed DataRow. Check for NoRecord = Nothing.</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs statement fails.</exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strEndPoint As String) As clsDbScreenHide.clsDrScreenHide
        Dim drDataRow As clsDbScreenHide.clsDrScreenHide = Nothing

        Try
            ' Only exact EndPoint matches are read. If several rows share the value, the first
            ' one the server returns is used.
            Dim strSelect As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] WHERE [EndPoint] = @EndPoint"

            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                ' AddWithValue types the parameter from the String as NVarChar. A Nothing
                ' strEndPoint leaves the parameter without a value, so the query fails and the
                ' error is wrapped below.
                cmdSelect.Parameters.AddWithValue("@EndPoint", strEndPoint)

                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtScreenHide As New clsDbScreenHide.clsDtScreenHide
                        daAdapter.Fill(dtScreenHide)
                        If dtScreenHide.Rows.Count > 0 Then
                            drDataRow = DirectCast(dtScreenHide.Rows(0), clsDbScreenHide.clsDrScreenHide)
                        End If
                    End Using 'dtScreenHide
                End Using ' daAdapter
            End Using 'cmdSelect
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return drDataRow
    End Function

#End Region

#Region "GetDataTable"

    ''' <summary>
    ''' Get all ScreenHide records in clsDtScreenHide form
    ''' </summary>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="stTransaction">An active database transaction or Nothing</param>
    ''' <returns>A typed DataTable. Check rows.count for NoRows = 0</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs statement fails.</exception>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbScreenHide.clsDtScreenHide
        Dim dtScreenHide As clsDbScreenHide.clsDtScreenHide

        Try
            Dim strSelect As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    ' A new table is made on each call and handed to the caller, who owns it.
                    ' No rows gives an empty table, never Nothing.
                    dtScreenHide = New clsDbScreenHide.clsDtScreenHide
                    daAdapter.Fill(dtScreenHide)
                End Using ' daAdapter
            End Using 'cmdSelect
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return dtScreenHide
    End Function

    ''' <summary>
    ''' Get ScreenHide records in clsDtScreenHide form sorted by strOrderBy
    ''' </summary>
    ''' <param name="strOrderBy">Complete order by clause for query</param>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="stTransaction">An active database transaction or Nothing</param>
    ''' <returns>A typed DataTable. Check rows.count for NoRows = 0</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs statement fails.</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbScreenHide.clsDtScreenHide
        Dim dtScreenHide As clsDbScreenHide.clsDtScreenHide

        Try
            ' The sort text is joined straight into the command text, because ORDER BY column
            ' names cannot be sent as SqlParameter values, so it must pass this check first.
            ' The ApplicationException thrown here is caught by the general handler below and
            ' wrapped a second time.
            If Not IsSafeScreenHideOrderBy(strOrderBy) Then
                Throw New System.ApplicationException("Invalid order by clause: " & strOrderBy)
            End If
            ' strOrderBy is appended after ORDER BY as given, so it must hold the column list
            ' alone, without the keywords.
            Dim strSelect As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    dtScreenHide = New clsDbScreenHide.clsDtScreenHide
                    daAdapter.Fill(dtScreenHide)
                End Using ' daAdapter
            End Using 'cmdSelect
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return dtScreenHide
    End Function

    ''' <summary>
    ''' Get matching ScreenHide records in clsDtScreenHide form
    ''' </summary>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="stTransaction">An active database transaction or Nothing</param>
    ''' <returns>A typed DataTable. Check rows.count for NoRows = 0</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs or if an argument is missing its leading "@"</exception>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbScreenHide.clsDtScreenHide
        Dim dtScreenHide As clsDbScreenHide.clsDtScreenHide

        Try
            Dim colSqlWhere As New List(Of String)
            Dim strSelect As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter
            If colSqlWhere.Count > 0 Then
                ' With no parameters this returns the whole table, the same as the
                ' two-argument GetDataTable.
                strSelect &= " WHERE " & Join(colSqlWhere.ToArray(), " AND ")
            End If
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    dtScreenHide = New clsDbScreenHide.clsDtScreenHide
                    daAdapter.Fill(dtScreenHide)
                End Using ' daAdapter
            End Using 'cmdSelect
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return dtScreenHide
    End Function

    ''' <summary>
    ''' Get ScreenHide records in clsDtScreenHide form sorted by strOrderBy
    ''' </summary>
    ''' <param name="strOrderBy">Complete order by clause for query</param>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="stTransaction">An active database transaction or Nothing</param>
    ''' <returns>A typed DataTable. Check rows.count for NoRows = 0</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs or if an argument is missing its leading "@"</exception>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbScreenHide.clsDtScreenHide
        Dim dtScreenHide As clsDbScreenHide.clsDtScreenHide

        Try
            Dim colSqlWhere As New List(Of String)
            Dim strSelect As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next spParameter
            If colSqlWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(colSqlWhere.ToArray(), " AND ")
            End If
            ' Here the order check runs after the WHERE list is built, so a parameter name
            ' missing its '@' is reported before an invalid sort clause.
            If Not IsSafeScreenHideOrderBy(strOrderBy) Then
                Throw New System.ApplicationException("Invalid order by clause: " & strOrderBy)
            End If
            ' The sort comes after any WHERE clause, as T-SQL requires.
            strSelect &= " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    dtScreenHide = New clsDbScreenHide.clsDtScreenHide
                    daAdapter.Fill(dtScreenHide)
                End Using ' daAdapter
            End Using 'cmdSelect
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return dtScreenHide
    End Function

    ''' <summary>
    ''' Get matching ScreenHide records in clsDtScreenHide form
    ''' </summary>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="stTransaction">An active database transaction or Nothing</param>
    ''' <returns>A typed DataTable. Check rows.count for NoRows = 0</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs or if an argument is missing its leading "@"</exception>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbScreenHide.clsDtScreenHide
        Dim dtScreenHide As clsDbScreenHide.clsDtScreenHide

        Try
            Dim colSqlWhere As New List(Of String)
            Dim strSelect As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Same LIKE rule as in GetRecordLike: strings take wildcards, every other
                ' value is compared with '='.
                If TypeOf (spParameter.Value) Is String Then
                    colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter
            If colSqlWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(colSqlWhere.ToArray(), " AND ")
            End If
            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    dtScreenHide = New clsDbScreenHide.clsDtScreenHide
                    daAdapter.Fill(dtScreenHide)
                End Using ' daAdapter
            End Using 'cmdSelect
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return dtScreenHide
    End Function

    ''' <summary>
    ''' Get ScreenHide records in clsDtScreenHide form sorted by strOrderBy
    ''' </summary>
    ''' <param name="strOrderBy">Complete order by clause for query</param>
    ''' <param name="scConnection">An open database connection in which to perform the action.</param>
    ''' <param name="stTransaction">An active database transaction or Nothing</param>
    ''' <returns>A typed DataTable. Check rows.count for NoRows = 0</returns>
    ''' <exception cref="System.ApplicationException">Thrown when a SQL exception occurs or if an argument is missing its leading "@"</exception>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbScreenHide.clsDtScreenHide
        Dim dtScreenHide As clsDbScreenHide.clsDtScreenHide

        Try
            Dim colSqlWhere As New List(Of String)
            Dim strSelect As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            For Each spParameter As SqlParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Same LIKE rule as in GetRecordLike: strings take wildcards, every other
                ' value is compared with '='.
                If TypeOf (spParameter.Value) Is String Then
                    colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    colSqlWhere.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next spParameter
            If colSqlWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(colSqlWhere.ToArray(), " AND ")
            End If
            ' As in GetDataTableSort, the sort check comes after the WHERE list, so a bad
            ' parameter name is reported first.
            If Not IsSafeScreenHideOrderBy(strOrderBy) Then
                Throw New System.ApplicationException("Invalid order by clause: " & strOrderBy)
            End If
            strSelect &= " ORDER BY " & strOrderBy

            Using cmdSelect As New SqlCommand(strSelect, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlDataAdapter(cmdSelect)
                    dtScreenHide = New clsDbScreenHide.clsDtScreenHide
                    daAdapter.Fill(dtScreenHide)
                End Using ' daAdapter
            End Using 'cmdSelect
        Catch exThr As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New System.ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & exError.Message, exError)
        End Try
        Return dtScreenHide
    End Function

    ''' <summary>
    ''' Checks that an order by clause only names the columns of table ScreenHide, each optionally ASC or DESC
    ''' </summary>
    Private Shared Function IsSafeScreenHideOrderBy(ByVal strOrderBy As String) As Boolean
        ' A missing clause counts as invalid, so the caller gets "Invalid order by clause: "
        ' with nothing after it.
        If strOrderBy Is Nothing Then
            Return False
        End If
        ' Accepts a comma list of EndPoint or Hidden, matched case-insensitively. Each name
        ' may be prefixed by ScreenHide. and followed by ASC or DESC. For example "[Hidden]
        ' DESC, ScreenHide.EndPoint" passes. "EndPoint, Name" fails because Name is not
        ' listed, and an empty string fails because at least one column is required.
        Return Regex.IsMatch(strOrderBy, "^\s*(\[?ScreenHide\]?\.)?\[?(EndPoint|Hidden)\]?(\s+(ASC|DESC))?(\s*,\s*(\[?ScreenHide\]?\.)?\[?(EndPoint|Hidden)\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase)
    End Function

#End Region
End Class
