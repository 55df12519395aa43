Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbScreenHideItems

#Region "Retrieve data from the ScreenHideItems table"

#Region "GetDataRowLike - combined parameters with LIKE"

    ''' <summary>
    ''' Get the data for a single row from the "ScreenHideItems" table using the given search criteria (LIKE is used for text values, = for all others).
    ''' </summary>
    ''' <param name="aspParams">an Array of SqlParameter objects containing the search criteria</param>
    ''' <returns>a "clsDrScreenHideItems" object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrScreenHideItems

        ' This stays Nothing unless a matching row is found.
        Dim drDataRow As clsDbScreenHideItems.clsDrScreenHideItems = Nothing

        Try

            'Build the WHERE clause based on the parameter values passed in
            Dim strParameters As New Generic.List(Of String)
            ' Every query in this class selects the same four columns, and
            ' ValidateOrderByClause accepts only these same names.
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The leading '@' is required because the same name is used both as the
                ' placeholder and, once trimmed, as the column name. This exception is thrown
                ' inside the Try, so the caller receives it wrapped in the
                ' ApplicationException from the Catch below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    ' The column name is the parameter name with its '@' trimmed, so
                    ' "@TemplateID" becomes "[TemplateID] LIKE @TemplateID", and that name
                    ' must be a real column or the query fails. A String value is compared
                    ' with LIKE, so % and _ in it act as wildcards, and a value without them
                    ' matches only that exact text. Non-string values use =, and all criteria
                    ' are joined with AND.
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strParameters.Count > 0 Then
                ' With no parameters there is no WHERE clause, so the first row of the whole
                ' table is returned.
                strSQL = strSQL & " WHERE " & Join(strParameters.ToArray, " AND ")
            End If

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                ' The connection is opened before the command is built. It is closed by the
                ' Using block even when Fill throws.
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    ' CommandTimeout is in seconds. A query running longer than 5 seconds
                    ' fails with a SqlException, which reaches callers wrapped.
                    cmdSQL.CommandTimeout = 5
                    ' The parameters are bound by name to the placeholders built above. A
                    ' SqlParameter can belong to only one command's collection at a time, so
                    ' each call needs parameter objects that are not already attached to
                    ' another command.
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        Using dt As New clsDtScreenHideItems
                            daAdapter.Fill(dt)
                            'If any rows were returned, set "drDataRow" to the first one.
                            If dt.Rows.Count > 0 Then
                                ' Without an ORDER BY, SQL does not define which row comes
                                ' first when several rows match. Nothing is returned when no
                                ' row matches. The cast succeeds only if clsDtScreenHideItems
                                ' fills with clsDrScreenHideItems rows. Otherwise the
                                ' InvalidCastException is wrapped by the Catch below.
                                drDataRow = DirectCast(dt.Rows(0), clsDrScreenHideItems)
                            End If
                        End Using 'dt
                    End Using 'daAdapter
                End Using  'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown as it is rather than wrapped, so callers
            ' still see the abort itself and not an ApplicationException.
            Throw

        Catch ex As Exception
            ' Every other failure, including connection errors, timeouts and the
            ' parameter-name check above, reaches the caller as an ApplicationException with
            ' the original exception as InnerException.
            Throw New ApplicationException("clsDbScreenHideItems.GetDataRow: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

        Return drDataRow

    End Function

#End Region 'GetDataRowLike - combined parameters with LIKE

#Region "GetDataRow - by primary key"

    ''' <summary>
    ''' Get the data for a single row from the "ScreenHideItems" table with the given primary key.
    ''' </summary>
    ''' <param name="guidItemID">a "Globally Unique Identifier" (GUID) value.</param>
    ''' <returns>a "clsDrScreenHideItems" object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow _
      (ByVal guidItemID As System.Guid) As clsDrScreenHideItems

        ' This stays Nothing unless a row with this ItemID is found.
        Dim drDataRow As clsDbScreenHideItems.clsDrScreenHideItems = Nothing

        Try

            'Define the SQL query
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] WHERE [ItemID] = @ItemID"

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    ' AddWithValue infers the SQL type from the Guid, so the value is sent as
                    ' a uniqueidentifier. The placeholder name must match "@ItemID" in the
                    ' query text.
                    cmdSQL.Parameters.AddWithValue("@ItemID", guidItemID)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        Using dt As New clsDtScreenHideItems
                            daAdapter.Fill(dt)
                            'If any rows were returned, set "drDataRow" to the first one.
                            If dt.Rows.Count > 0 Then
                                ' Only the first row is returned, and Nothing when no row has
                                ' this ItemID.
                                drDataRow = DirectCast(dt.Rows(0), clsDrScreenHideItems)
                            End If
                        End Using 'dt
                    End Using 'daAdapter
                End Using  'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataRow: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

        Return drDataRow

    End Function

#End Region 'GetDataRow - by primary key


#Region "GetDataTable - no parameters, no sort order"

    ''' <summary>
    ''' Get the data for the entire "ScreenHideItems" table.
    ''' </summary>
    ''' <returns>a "clsDtScreenHideItems" object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable() As clsDbScreenHideItems.clsDtScreenHideItems

        Try

            'Define the SQL query
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        Dim dt As New clsDtScreenHideItems
                        daAdapter.Fill(dt)
                        ' Returning from inside the Using blocks still disposes the adapter,
                        ' the command and the connection. The filled table is returned and
                        ' outlives them.
                        Return dt
                    End Using 'daAdapter
                End Using  'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

#End Region 'GetDataTable - no parameters, no sort order

#Region "GetDataTableSort - no parameters, with sort order"

    ''' <summary>
    ''' Get the data for the entire "ScreenHideItems" table. The data can be sorted by specifying a comma-
    ''' delimited string of associated field names (e.g. "LastName ASC, HireDate DESC").
    ''' </summary>
    ''' <param name="strOrderBy">a string value specifying the sort criteria</param>
    ''' <returns>a "clsDtScreenHideItems" object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbScreenHideItems.clsDtScreenHideItems

        Try

            ' The sort text is checked before any connection is opened, so a rejected sort
            ' order never reaches the database.
            ValidateOrderByClause(strOrderBy)

            'Define the SQL query
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] ORDER BY " & strOrderBy

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        Dim dt As New clsDtScreenHideItems
                        daAdapter.Fill(dt)
                        Return dt
                    End Using 'daAdapter
                End Using  'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

#End Region 'GetDataTableSort - no parameters, with sort order

#Region "GetDataTable - combined parameters"

    ''' <summary>
    ''' Get the data from the "ScreenHideItems" table using the given search criteria.
    ''' </summary>
    ''' <param name="aspParams">an Array of SqlParameter objects containing the search criteria</param>
    ''' <returns>a "clsDtScreenHideItems" object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbScreenHideItems.clsDtScreenHideItems

        Try

            'Build the WHERE clause based on the parameter values passed in
            Dim strParameters As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Unlike the Like variants, every value here, text included, is compared with
                ' =, so % and _ in a string are matched as literal characters.
                strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If strParameters.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(strParameters.ToArray, " AND ")
            End If

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        Dim dt As New clsDtScreenHideItems
                        daAdapter.Fill(dt)
                        Return dt
                    End Using 'daAdapter
                End Using  'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

#End Region 'GetDataTable - combined parameters

#Region "GetDataTableSort - combined parameters"

    ''' <summary>
    ''' Get the data from the "ScreenHideItems" table using the given search criteria. The data can be sorted by
    ''' specifying a comma-delimited string of associated field names (e.g. "LastName ASC, HireDate DESC").
    ''' </summary>
    ''' <param name="strOrderBy">a string value specifying the sort criteria</param>
    ''' <param name="aspParams">an Array of SqlParameter objects containing the search criteria</param>
    ''' <returns>a "clsDtScreenHideItems" object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbScreenHideItems.clsDtScreenHideItems

        Try

            'Build the WHERE clause based on the parameter values passed in
            Dim strParameters As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If strParameters.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(strParameters.ToArray, " AND ")
            End If

            ' The WHERE clause has to come before ORDER BY, so the sort is appended only after
            ' the criteria. The check runs before the text is appended, and a rejected sort
            ' throws and is wrapped by the Catch below.
            ValidateOrderByClause(strOrderBy)
            strSQL = strSQL & " ORDER BY " & strOrderBy

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        Dim dt As New clsDtScreenHideItems
                        daAdapter.Fill(dt)
                        Return dt
                    End Using 'daAdapter
                End Using  'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

#End Region 'GetDataTableSort - combined parameters

#Region "GetDataTableLike - combined parameters with LIKE"

    ''' <summary>
    ''' Get the data from the "ScreenHideItems" table using the given search criteria (LIKE is used for text values, = for all others).
    ''' </summary>
    ''' <param name="aspParams">an Array of SqlParameter objects containing the search criteria</param>
    ''' <returns>a "clsDtScreenHideItems" object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbScreenHideItems.clsDtScreenHideItems

        Dim dtDataTable As clsDbScreenHideItems.clsDtScreenHideItems

        Try

            'Build the WHERE clause based on the parameter values passed in
            Dim strParameters As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strParameters.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(strParameters.ToArray, " AND ")
            End If

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        ' dtDataTable is assigned only here. Every failure path throws, so the
                        ' Return below never reaches it unassigned.
                        dtDataTable = New clsDtScreenHideItems
                        daAdapter.Fill(dtDataTable)
                    End Using 'daAdapter
                End Using 'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

        ' An empty table, not Nothing, is returned when no row matches.
        Return dtDataTable

    End Function

#End Region ' GetDataTableLike - combined parameters with LIKE

#Region "GetDataTableLikeSort - combined parameters with LIKE"

    ''' <summary>
    ''' Get the data from the "ScreenHideItems" table using the given search criteria (LIKE is used for text values, = for all others). The data can be sorted by
    ''' specifying a comma-delimited string of associated field names (e.g. "LastName ASC, HireDate DESC").
    ''' </summary>
    ''' <param name="strOrderBy">a string value specifying the sort criteria</param>
    ''' <param name="aspParams">an Array of SqlParameter objects containing the search criteria</param>
    ''' <returns>a "clsDtScreenHideItems" object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String,
                                                ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbScreenHideItems.clsDtScreenHideItems

        Dim dtDataTable As clsDbScreenHideItems.clsDtScreenHideItems

        Try

            'Build the WHERE clause based on the parameter values passed in
            Dim strParameters As New Generic.List(Of String)
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strParameters.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strParameters.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(strParameters.ToArray, " AND ")
            End If

            ' The order is the same as in GetDataTableSort: criteria first, then the checked
            ' sort text.
            ValidateOrderByClause(strOrderBy)
            strSQL = strSQL & " ORDER BY " & strOrderBy

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        dtDataTable = New clsDtScreenHideItems
                        daAdapter.Fill(dtDataTable)
                    End Using 'daAdapter
                End Using 'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

        Return dtDataTable

    End Function

#End Region ' GetDataTableLikeSort - combined parameters with LIKE

#Region "GetDataTable - by primary key"

    ''' <summary>
    ''' Get the data from the "ScreenHideItems" table with the given primary key.
    ''' </summary>
    ''' <param name="guidItemID">a "Globally Unique Identifier" (GUID) value.</param>
    ''' <returns>a "clsDtScreenHideItems" object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable _
      (ByVal guidItemID As System.Guid) As clsDbScreenHideItems.clsDtScreenHideItems

        Try

            'Define the SQL query
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] WHERE [ItemID] = @ItemID"

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    ' Same lookup as GetDataRow, but the caller gets the whole table rather
                    ' than a single row, and it is empty when no row matches.
                    cmdSQL.Parameters.AddWithValue("@ItemID", guidItemID)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        Dim dt As New clsDtScreenHideItems
                        daAdapter.Fill(dt)
                        Return dt
                    End Using 'daAdapter
                End Using  'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

#End Region 'GetDataTable - by primary key

#Region "GetDataTableSort - by primary key, with Sort order"

    ''' <summary>
    ''' Get the data from the "ScreenHideItems" table with the given primary key.
    ''' </summary>
    ''' <param name="strOrderBy">a string value specifying the sort criteria</param>
    ''' <param name="guidItemID">a "Globally Unique Identifier" (GUID) value.</param>
    ''' <returns>a "clsDtScreenHideItems" object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort _
      (ByVal strOrderBy As String,
       ByVal guidItemID As System.Guid) As clsDbScreenHideItems.clsDtScreenHideItems

        Try

            ' The sort order is checked the same way as in the other sorting methods, even
            ' though it is applied to a single-key lookup.
            ValidateOrderByClause(strOrderBy)

            'Define the SQL query
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] WHERE [ItemID] = @ItemID ORDER BY " & strOrderBy

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    cmdSQL.Parameters.AddWithValue("@ItemID", guidItemID)
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        Dim dt As New clsDtScreenHideItems
                        daAdapter.Fill(dt)
                        Return dt
                    End Using 'daAdapter
                End Using  'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

#End Region 'GetDataTableSort - by primary key

#Region "GetDataSet - no parameters, no sort order"

    ''' <summary>
    ''' Get the data for the entire "ScreenHideItems" table.
    ''' </summary>
    ''' <returns>a DataSet object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet() As DataSet

        Try

            'Define the SQL query
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        Dim ds As New DataSet
                        ' Naming the table lets callers reach it as
                        ' ds.Tables("ScreenHideItems"). Without a name the adapter calls it
                        ' "Table".
                        daAdapter.Fill(ds, "ScreenHideItems")
                        Return ds
                    End Using 'daAdapter
                End Using  'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataSet: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

#End Region 'GetDataSet - no parameters, no sort order

#Region "GetDataSetSort - no parameters, with sort order"

    ''' <summary>
    ''' Get the data for the entire "ScreenHideItems" table. The data can be sorted by specifying a comma-
    ''' delimited string of associated field names (e.g. "LastName ASC, HireDate DESC").
    ''' </summary>
    ''' <param name="strOrderBy">a string value specifying the sort criteria</param>
    ''' <returns>a DataSet object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet

        Try

            ValidateOrderByClause(strOrderBy)

            'Define the SQL query
            Dim strSQL As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] ORDER BY " & strOrderBy

            'Execute the SQL query and get the resulting data table
            Using cnSQL As New SqlClient.SqlConnection(g_strConnectionString)
                cnSQL.Open()
                Using cmdSQL As New SqlClient.SqlCommand(strSQL, cnSQL)
                    cmdSQL.CommandTimeout = 5
                    Using daAdapter As New SqlClient.SqlDataAdapter(cmdSQL)
                        Dim ds As New DataSet
                        ' Same table name as in GetDataSet, so callers can use either method
                        ' interchangeably.
                        daAdapter.Fill(ds, "ScreenHideItems")
                        Return ds
                    End Using 'daAdapter
                End Using  'cmdSQL
                cnSQL.Close()
            End Using 'cnSQL

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideItems.GetDataSet: Error retrieving data from table ""ScreenHideItems"": " & ex.Message, ex)

        End Try

    End Function

#End Region 'GetDataSetSort - no parameters, with sort order

#Region "ValidateOrderByClause - sort order check"

    ''' <summary>
    ''' Make sure that a sort order only names columns of the "ScreenHideItems" table, each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <param name="strOrderBy">a string value specifying the sort criteria</param>
    ''' <remarks></remarks>
    Private Shared Sub ValidateOrderByClause(ByVal strOrderBy As String)

        ' The sort text is pasted into the SQL rather than passed as a parameter, so this
        ' pattern admits only the four column names, each optionally in square brackets and
        ' optionally followed by ASC or DESC, separated by commas. For example "TemplateID,
        ' [EndPoint] DESC" passes, while "ItemID; SELECT 1" or "LEN(EndPoint)" fails. A column
        ' added to the table has to be added to this list as well, or sorting by it is
        ' rejected.
        Const strColumn As String = "\s*\[?(ItemID|TemplateID|EndPoint|Hidden)\]?(\s+(ASC|DESC))?\s*"

        ' The anchors force the whole string to match, not just a part of it. Nothing throws
        ' here, and an empty or blank string fails because at least one column name is
        ' required. The match ignores case, so "itemid asc" is accepted.
        If strOrderBy Is Nothing OrElse
           Not Regex.IsMatch(strOrderBy, "^" & strColumn & "(," & strColumn & ")*$", RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        End If

    End Sub

#End Region 'ValidateOrderByClause - sort order check

#End Region ' Retrieve data from the ScreenHideItems table

End Class
