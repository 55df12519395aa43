Partial Friend NotInheritable Class clsDbpPlayerPositions

#Region "Select Functions"
    '''<summary>
    ''' Retrieves the <see cref="DataSet" /> from the <c>pPlayerPositions</c> table,
    ''' sorted by a given expression
    '''</summary>
    '''<param name="aspParams">The parameters to use to filter the view</param>
    '''<param name="strOrderBy">The sort expression (<c>ORDER BY</c> clause, without the words "<c>ORDER BY</c>")</param>
    '''<returns>
    ''' A <see cref="DataSet" /> containing the matching records in the <c>pPlayerPositions</c> table
    '''</returns>
    '''<remarks>
    ''' Wraps and rethrows any exceptions
    '''</remarks>
    Friend Shared Function GetDataSetSort( _
     ByVal strOrderBy As String, _
     ByVal ParamArray aspParams As SqlClient.SqlParameter() _
    ) As DataSet
        ' The Try also covers building the SQL, so validation errors from this method and from
        ' GetColumnName and GetOrderByClause are wrapped as well.
        Try
            'Create an array of the criteria in the WHERE clause, in the form "[Field] = @Field"
            Dim strWhereParts As New List(Of String) 'Temporary list to fill the WHERE clause
            ' Every parameter adds one condition, and all conditions are joined with AND. A
            ' Nothing array or a Nothing element fails with NullReferenceException, which is
            ' wrapped like any other error.
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                ' The parameter name is written into the SQL text as the placeholder, so it must
                ' carry the '@'. GetColumnName ignores the '@' and would not catch a missing one,
                ' so this check is what enforces it.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    ' Thrown inside the Try, so it reaches the caller wrapped by the Catch below.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' Example: a parameter named @PlayerPositionTitle gives "[PlayerPositionTitle] =
                ' @PlayerPositionTitle".
                strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " = " & spCurrent.ParameterName) 'Trim "@" off the param name to get the db field name, and add the criteria to the array
            Next

            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions]" 'First the SELECT clause (the fields to return)
            ' With no parameters there is no WHERE clause, and every row in the table is returned.
            If strWhereParts.Count > 0 Then
                'Then the WHERE clause, if there is one (unrestricted views are allowed)
                strSELECTSQL &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")
            End If
            ' The ORDER BY is always added, so strOrderBy must name at least one column. An empty
            ' expression throws rather than returning unsorted rows.
            strSELECTSQL &= " ORDER BY " & GetOrderByClause(strOrderBy) 'Finally the ORDER BY clause

            'Create a Connection
            Using scnCurrent As New SqlClient.SqlConnection(g_strConnectionString)
                'Open the connection
                scnCurrent.Open()

                'Create a Command
                Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scnCurrent)
                    'Set the command timeout
                    cmdSELECT.CommandTimeout = 5

                    'Add parameters
                    cmdSELECT.Parameters.AddRange(aspParams)

                    'Create a DataAdapter to fill the DataSet
                    Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                        'Fill the DataSet with the records
                        GetDataSetSort = New DataSet
                        ' Callers find the rows in the DataSet under the table name
                        ' "pPlayerPositions".
                        daCurrent.Fill(GetDataSetSort, "pPlayerPositions")
                    End Using
                End Using

                'Close the connection
                scnCurrent.Close()
            End Using

        Catch thr As Threading.ThreadAbortException
            ' Rethrown as it is, so a thread abort is not turned into an ApplicationException by
            ' the Catch below.
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
    End Function

    '''<summary>
    ''' Retrieves a view of the <see cref="DataSet" />, using LIKE instead of equals for strings.
    ''' The <c>WHERE</c> clause will be created using the objects present in <paramref name="aspParams"/>.
    '''</summary>
    '''<param name="aspParams">The parameters to use to filter the view</param>
    '''<returns>A <see cref="DataSet" /> containing the matching records in the <c>pPlayerPositions</c> table</returns>
    '''<remarks>Wraps and rethrows any exceptions</remarks>
    Friend Shared Function GetDataSetLike( _
     ByVal ParamArray aspParams As SqlClient.SqlParameter() _
    ) As DataSet
        ' Same validation and wrapping as GetDataSetSort, but with no ORDER BY, so row order is
        ' not defined.
        Try
            'Create an array of the criteria in the WHERE clause
            Dim strWhereParts As New List(Of String) 'Temporary list to fill the WHERE clause
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                ' The name is used verbatim as the placeholder in the SQL text, so the '@' is
                ' required.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' Only values whose run-time type is String use LIKE; numbers, Guids, Nothing and
                ' DBNull.Value use "=". No wildcards are added here, so a pattern needs its own %
                ' or _, and a value without them matches the whole title.
                If TypeOf spCurrent.Value Is String Then
                    ' Example: @PlayerPositionTitle = "Goal%" gives "[PlayerPositionTitle] LIKE
                    ' @PlayerPositionTitle", matching titles that start with "Goal".
                    strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " LIKE " & spCurrent.ParameterName)
                Else
                    strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " = " & spCurrent.ParameterName)
                End If
            Next

            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions]" 'First the SELECT clause (the fields to return)
            ' With no parameters there is no WHERE clause, and all rows are returned.
            If strWhereParts.Count > 0 Then
                'Then the WHERE clause, if there is one (unrestricted views are allowed)
                strSELECTSQL &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")
            End If

            'Create a Connection
            Using scnCurrent As New SqlClient.SqlConnection(g_strConnectionString)
                'Open the connection
                scnCurrent.Open()

                'Create a Command
                Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scnCurrent)
                    'Set the command timeout
                    cmdSELECT.CommandTimeout = 5

                    'Add parameters
                    cmdSELECT.Parameters.AddRange(aspParams)

                    'Create a DataAdapter to fill the DataSet
                    Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                        'Fill the DataSet with the records
                        GetDataSetLike = New DataSet
                        daCurrent.Fill(GetDataSetLike, "pPlayerPositions")
                    End Using
                End Using

                'Close the connection
                scnCurrent.Close()
            End Using

        Catch thr As Threading.ThreadAbortException
            ' Rethrown as it is, so a thread abort keeps its own type.
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
    End Function

    '''<summary>
    ''' Retrieves a sorted view of the <see cref="DataSet" />, using LIKE instead of equals for strings.
    ''' The <c>WHERE</c> clause will be created using the objects present in <paramref name="aspParams"/>.
    '''</summary>
    '''<param name="aspParams">The parameters to use to filter the view</param>
    '''<param name="strOrderBy">The sort expression (<c>ORDER BY</c> clause, without the words "<c>ORDER BY</c>")</param>
    '''<returns>A <see cref="DataSet" /> containing the matching records in the <c>pPlayerPositions</c> table</returns>
    '''<remarks>Wraps and rethrows any exceptions</remarks>
    Friend Shared Function GetDataSetLikeSort( _
     ByVal strOrderBy As String, _
     ByVal ParamArray aspParams As SqlClient.SqlParameter() _
    ) As DataSet
        Try
            'Create an array of the criteria in the WHERE clause
            Dim strWhereParts As New List(Of String) 'Temporary list to fill the WHERE clause
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' As in GetDataSetLike, String values use LIKE and everything else uses "=".
                If TypeOf spCurrent.Value Is String Then
                    strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " LIKE " & spCurrent.ParameterName)
                Else
                    strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " = " & spCurrent.ParameterName)
                End If
            Next

            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions]" 'First the SELECT clause (the fields to return)
            If strWhereParts.Count > 0 Then
                'Then the WHERE clause, if there is one (unrestricted views are allowed)
                strSELECTSQL &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")
            End If
            ' Appended after the WHERE clause. A blank or malformed strOrderBy throws here, before
            ' any connection is opened.
            strSELECTSQL &= " ORDER BY " & GetOrderByClause(strOrderBy) 'Finally the ORDER BY clause

            'Create a Connection
            Using scnCurrent As New SqlClient.SqlConnection(g_strConnectionString)
                'Open the connection
                scnCurrent.Open()

                'Create a Command
                Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scnCurrent)
                    'Set the command timeout
                    cmdSELECT.CommandTimeout = 5

                    'Add parameters
                    cmdSELECT.Parameters.AddRange(aspParams)

                    'Create a DataAdapter to fill the DataSet
                    Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                        'Fill the DataSet with the records
                        GetDataSetLikeSort = New DataSet
                        ' Callers find the rows under the table name "pPlayerPositions".
                        daCurrent.Fill(GetDataSetLikeSort, "pPlayerPositions")
                    End Using
                End Using

                'Close the connection
                scnCurrent.Close()
            End Using

        Catch thr As Threading.ThreadAbortException
            ' Rethrown as it is, so a thread abort keeps its own type.
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
    End Function

    '''<summary>
    ''' Retrieves the <see cref="DataSet" /> from the <c>pPlayerPositions</c> table
    '''</summary>
    '''<returns>
    ''' A <see cref="DataSet" /> containing the matching records in the <c>pPlayerPositions</c> table
    '''</returns>
    '''<remarks>
    ''' Wraps and rethrows any exceptions
    '''</remarks>
    Friend Shared Function GetDataSet( _
     ByVal guidPlayerPositionID As Guid _
    ) As DataSet
        ' The ID goes in as a parameter built from the Guid, so no caller text reaches the SQL in
        ' this method.
        Try
            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions] " & _
             "WHERE " & _
             "[PlayerPositionID] = @PlayerPositionID"

            'Create a Connection
            Using scnCurrent As New SqlClient.SqlConnection(g_strConnectionString)
                'Open the connection
                scnCurrent.Open()

                'Create a Command
                Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scnCurrent)
                    'Set the command timeout
                    cmdSELECT.CommandTimeout = 5

                    'Set the command parameter(s)
                    cmdSELECT.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)

                    'Create a DataAdapter to fill the DataSet
                    Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                        'Fill the DataSet with the record
                        GetDataSet = New DataSet
                        ' Callers find the rows under the table name "pPlayerPositions".
                        daCurrent.Fill(GetDataSet, "pPlayerPositions")
                    End Using
                End Using

                'Close the connection
                scnCurrent.Close()
            End Using

        Catch thr As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
    End Function

    '''<summary>
    ''' Retrieves a sorted <see cref="DataSet" /> from the <c>pPlayerPositions</c> table
    '''</summary>
    '''<param name="strOrderBy">The sort expression (<c>ORDER BY</c> clause, without the words "<c>ORDER BY</c>")</param>
    '''<returns>
    ''' A <see cref="DataSet" /> containing the matching records in the <c>pPlayerPositions</c> table
    '''</returns>
    '''<remarks>
    ''' Wraps and rethrows any exceptions
    '''</remarks>
    Friend Shared Function GetDataSetSort( _
     ByVal strOrderBy As String, _
     ByVal guidPlayerPositionID As Guid _
    ) As DataSet
        ' This overload takes a Guid and the other takes SqlParameter values, so a Guid second
        ' argument resolves here. GetOrderByClause runs while the string is built, so a bad sort
        ' expression fails before the connection opens.
        Try
            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions] " & _
             "WHERE " & _
             "[PlayerPositionID] = @PlayerPositionID" & _
             " ORDER BY " & GetOrderByClause(strOrderBy)

            'Create a Connection
            Using scnCurrent As New SqlClient.SqlConnection(g_strConnectionString)
                'Open the connection
                scnCurrent.Open()

                'Create a Command
                Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scnCurrent)
                    'Set the command timeout
                    cmdSELECT.CommandTimeout = 5

                    'Set the command parameter(s)
                    cmdSELECT.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)

                    'Create a DataAdapter to fill the DataSet
                    Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                        'Fill the DataSet with the record
                        GetDataSetSort = New DataSet
                        daCurrent.Fill(GetDataSetSort, "pPlayerPositions")
                    End Using
                End Using

                'Close the connection
                scnCurrent.Close()
            End Using

        Catch thr As Threading.ThreadAbortException
            ' Rethrown as it is, so a thread abort keeps its own type.
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
    End Function

    '''<summary>
    ''' Retrieves the <see cref="DataSet" /> from the <c>pPlayerPositions</c> table
    '''</summary>
    '''<returns>
    ''' A <see cref="DataSet" /> containing the matching records in the <c>pPlayerPositions</c> table
    '''</returns>
    '''<remarks>
    ''' Wraps and rethrows any exceptions
    '''</remarks>
    Friend Shared Function GetRecord( _
     ByVal guidPlayerPositionID As Guid _
    ) As DataSet
        ' Same query as GetDataSet(Guid). The result is a DataSet, not a single row.
        Try
            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions] " & _
             "WHERE " & _
             "[PlayerPositionID] = @PlayerPositionID"

            'Create a Connection
            Using scnCurrent As New SqlClient.SqlConnection(g_strConnectionString)
                'Open the connection
                scnCurrent.Open()

                'Create a Command
                Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scnCurrent)
                    'Set the command timeout
                    cmdSELECT.CommandTimeout = 5

                    'Set the command parameter(s)
                    cmdSELECT.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)

                    'Create a DataAdapter to fill the DataSet
                    Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                        'Fill the DataSet with the record
                        GetRecord = New DataSet
                        daCurrent.Fill(GetRecord, "pPlayerPositions")
                    End Using
                End Using

                'Close the connection
                scnCurrent.Close()
            End Using

        Catch thr As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetRecord: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
    End Function

    '''<summary>
    ''' Retrieves a view of the <see cref="DataSet" />.
    ''' The <c>WHERE</c> clause will be created using the objects present in <paramref name="aspParams"/>.
    '''</summary>
    '''<param name="aspParams">The parameters to use to filter the view</param>
    '''<returns>
    ''' A <see cref="DataSet" /> containing the matching records in the <c>pPlayerPositions</c> table
    '''</returns>
    '''<remarks>
    ''' Wraps and rethrows any exceptions
    '''</remarks>
    Friend Shared Function GetRecord( _
     ByVal ParamArray aspParams As SqlClient.SqlParameter() _
    ) As DataSet
        ' Calling GetRecord() with no arguments resolves to this overload with an empty array and
        ' returns every row.
        Try
            'Create an array of the criteria in the WHERE clause
            Dim strWhereParts As New List(Of String) 'Temporary list to fill the WHERE clause
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                ' The name is used verbatim as the placeholder in the SQL text, so the '@' is
                ' required.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " = " & spCurrent.ParameterName) 'Trim "@" off the param name to get the db field name, and add the criteria to the array
            Next

            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions]" 'First the SELECT clause (the fields to return)
            ' With no parameters there is no WHERE clause, and all rows are returned.
            If strWhereParts.Count > 0 Then
                'Then the WHERE clause, if there is one (unrestricted views are allowed)
                strSELECTSQL &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")
            End If

            'Create a Connection
            Using scnCurrent As New SqlClient.SqlConnection(g_strConnectionString)
                'Open the connection
                scnCurrent.Open()

                'Create a Command
                Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scnCurrent)
                    'Set the command timeout
                    cmdSELECT.CommandTimeout = 5

                    'Add parameters
                    cmdSELECT.Parameters.AddRange(aspParams)

                    'Create a DataAdapter to fill the DataSet
                    Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                        'Fill the DataSet with the records
                        GetRecord = New DataSet
                        daCurrent.Fill(GetRecord, "pPlayerPositions")
                    End Using
                End Using

                'Close the connection
                scnCurrent.Close()
            End Using

        Catch thr As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetRecord: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
    End Function

    '''<summary>
    ''' Retrieves a view of the <see cref="DataSet" />, using LIKE instead of equals for strings.
    ''' The <c>WHERE</c> clause will be created using the objects present in <paramref name="aspParams"/>.
    '''</summary>
    '''<param name="aspParams">The parameters to use to filter the view</param>
    '''<returns>
    ''' A <see cref="DataSet" /> containing the matching records in the <c>pPlayerPositions</c> table
    '''</returns>
    '''<remarks>
    ''' Wraps and rethrows any exceptions
    '''</remarks>
    Friend Shared Function GetRecordLike( _
     ByVal ParamArray aspParams As SqlClient.SqlParameter() _
    ) As DataSet
        ' Unlike GetRecord, String values here are matched with LIKE.
        Try
            'Create an array of the criteria in the WHERE clause
            Dim strWhereParts As New List(Of String) 'Temporary list to fill the WHERE clause
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' Only values of run-time type String use LIKE. Nothing and DBNull.Value use "=".
                If TypeOf spCurrent.Value Is String Then
                    strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " LIKE " & spCurrent.ParameterName)
                Else
                    strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " = " & spCurrent.ParameterName)
                End If
            Next

            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions]" 'First the SELECT clause (the fields to return)
            ' With no parameters there is no WHERE clause, and all rows are returned.
            If strWhereParts.Count > 0 Then
                'Then the WHERE clause, if there is one (unrestricted views are allowed)
                strSELECTSQL &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")
            End If

            'Create a Connection
            Using scnCurrent As New SqlClient.SqlConnection(g_strConnectionString)
                'Open the connection
                scnCurrent.Open()

                'Create a Command
                Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scnCurrent)
                    'Set the command timeout
                    cmdSELECT.CommandTimeout = 5

                    'Add parameters
                    cmdSELECT.Parameters.AddRange(aspParams)

                    'Create a DataAdapter to fill the DataSet
                    Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                        'Fill the DataSet with the records
                        GetRecordLike = New DataSet
                        daCurrent.Fill(GetRecordLike, "pPlayerPositions")
                    End Using
                End Using

                'Close the connection
                scnCurrent.Close()
            End Using

        Catch thr As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetRecord: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
    End Function

    '''<summary>
    ''' Fills a temporary <see cref="clsDtpPlayerPositions" />
    ''' and returns its first <see cref="clsDrpPlayerPositions"/>
    '''</summary>
    '''<param name="scConnection">An open <see cref="SqlClient.SqlConnection" /></param>
    '''<remarks>Wraps and rethrows any exceptions</remarks>
    Friend Shared Function GetDataRow( _
     ByVal scConnection As SqlClient.SqlConnection _
    ) As clsDrpPlayerPositions
        'Declare the return variable
        Dim drSelect As clsDrpPlayerPositions = Nothing

        ' Uses the caller's connection and leaves its lifetime to the caller. SqlDataAdapter.Fill
        ' opens a closed connection and closes it again, and leaves an open one open.
        Try
            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions]"

            'Create a Command
            Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scConnection)
                'Set the command timeout
                cmdSELECT.CommandTimeout = 5 'This value seems to be in seconds

                'Create a DataAdapter to fill the DataSet
                Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                    'Create a temporary DataTable
                    Using dtSelect As New clsDtpPlayerPositions
                        'Fill the temporary DataTable
                        daCurrent.Fill(dtSelect)
                        ' There is no ORDER BY, so the order of rows is not defined. With several
                        ' rows in the table, the row returned can differ between calls.
                        If dtSelect.Rows.Count > 0 Then
                            ' The DataRow from Rows is narrowed to clsDrpPlayerPositions at run
                            ' time.
                            drSelect = dtSelect.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch thr As Threading.ThreadAbortException
            ' Rethrown as it is, so a thread abort keeps its own type.
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
        ' Nothing when the table has no rows, so callers must check before using the result.
        Return drSelect
    End Function

    '''<summary>
    ''' Fills a temporary <see cref="clsDtpPlayerPositions" />
    ''' and returns its first <see cref="clsDrpPlayerPositions"/>.
    ''' The <c>WHERE</c> clause will be created using the objects present in <paramref name="aspParams"/>.
    '''</summary>
    '''<param name="scConnection">An open <see cref="SqlClient.SqlConnection" /></param>
    '''<param name="aspParams">The parameters to use to filter the view</param>
    '''<remarks>Wraps and rethrows any exceptions</remarks>
    Friend Shared Function GetDataRow( _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal ParamArray aspParams As SqlClient.SqlParameter() _
    ) As clsDrpPlayerPositions
        'Declare the return variable
        Dim drSelect As clsDrpPlayerPositions = Nothing

        Try
            'Create an array of the criteria in the WHERE clause
            Dim strWhereParts As New List(Of String) 'Temporary list to fill the WHERE clause
            ' Every parameter adds one condition joined with AND. With none, the first row of the
            ' whole table is returned.
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " = " & spCurrent.ParameterName) 'Trim "@" off the param name to get the db field name, and add the criteria to the array
            Next

            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions]" 'First the SELECT clause (the fields to return)
            If strWhereParts.Count > 0 Then
                'Then the WHERE clause, if there is one (unrestricted views are allowed)
                strSELECTSQL &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")
            End If

            'Create a Command
            Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scConnection)
                'Set the command timeout
                cmdSELECT.CommandTimeout = 5 'This value seems to be in seconds

                'Add parameters
                cmdSELECT.Parameters.AddRange(aspParams)

                'Create a DataAdapter to fill the DataSet
                Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                    'Create a temporary DataTable
                    Using dtSelect As New clsDtpPlayerPositions
                        'Fill the temporary DataTable
                        daCurrent.Fill(dtSelect)
                        ' Only the first matching row is kept and further matches are dropped.
                        ' Without an ORDER BY, which match comes first is not defined.
                        If dtSelect.Rows.Count > 0 Then
                            drSelect = dtSelect.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch thr As Threading.ThreadAbortException
            ' Rethrown as it is, so a thread abort keeps its own type.
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
        ' Nothing when no row matches.
        Return drSelect
    End Function

    '''<summary>
    ''' Fills a temporary <see cref="clsDtpPlayerPositions" />
    ''' and returns its first <see cref="clsDrpPlayerPositions"/>.
    ''' The <c>WHERE</c> clause will be created using the objects present in <paramref name="aspParams"/>.
    ''' Strings will be checked for equality using <c>LIKE</c> instead of <c>=</c>.
    '''</summary>
    '''<param name="scConnection">An open <see cref="SqlClient.SqlConnection" /></param>
    '''<param name="aspParams">The parameters to use to filter the view</param>
    '''<remarks>Wraps and rethrows any exceptions</remarks>
    Friend Shared Function GetDataRowLike( _
     ByVal scConnection As SqlClient.SqlConnection, _
     ByVal ParamArray aspParams As SqlClient.SqlParameter() _
    ) As clsDrpPlayerPositions
        'Declare the return variable
        Dim drSelect As clsDrpPlayerPositions = Nothing

        Try
            'Create an array of the criteria in the WHERE clause
            Dim strWhereParts As New List(Of String) 'Temporary list to fill the WHERE clause
            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If
                ' String values use LIKE, with wildcards supplied by the caller. Other values use
                ' "=".
                If TypeOf spCurrent.Value Is String Then
                    strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " LIKE " & spCurrent.ParameterName)
                Else
                    strWhereParts.Add(GetColumnName(spCurrent.ParameterName) & " = " & spCurrent.ParameterName)
                End If
            Next

            'Create the SELECT statement
            Dim strSELECTSQL As String = _
             "SELECT " & _
             "[PlayerPositionID], " & _
             "[PlayerPositionTitle] " & _
             "FROM [pPlayerPositions]" 'First the SELECT clause (the fields to return)
            If strWhereParts.Count > 0 Then
                'Then the WHERE clause, if there is one (unrestricted views are allowed)
                strSELECTSQL &= " WHERE " & Join(strWhereParts.ToArray(), " AND ")
            End If

            'Create a Command
            Using cmdSELECT As New SqlClient.SqlCommand(strSELECTSQL, scConnection)
                'Set the command timeout
                cmdSELECT.CommandTimeout = 5 'This value seems to be in seconds

                'Add parameters
                cmdSELECT.Parameters.AddRange(aspParams)

                'Create a DataAdapter to fill the DataSet
                Using daCurrent As New SqlClient.SqlDataAdapter(cmdSELECT)
                    'Create a temporary DataTable
                    Using dtSelect As New clsDtpPlayerPositions
                        'Fill the temporary DataTable
                        daCurrent.Fill(dtSelect)
                        ' Only the first match is kept, and without an ORDER BY which one comes
                        ' first is not defined.
                        If dtSelect.Rows.Count > 0 Then
                            drSelect = dtSelect.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch thr As Threading.ThreadAbortException
            ' Rethrown as it is, so a thread abort keeps its own type.
            Throw

        Catch ex As Exception
            'Wrap and rethrow any errors
            Throw New ApplicationException("clsDbpPlayerPositions" & ".GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try
        ' Nothing when no row matches.
        Return drSelect
    End Function

    '''<summary>
    ''' Maps a field or parameter name to the bracketed name of a column in the <c>pPlayerPositions</c> table
    '''</summary>
    Private Shared Function GetColumnName(ByVal strName As String) As String
        ' Trim drops every leading and trailing '@', so "@PlayerPositionTitle" and
        ' "PlayerPositionTitle" both give "PlayerPositionTitle". A sort token such as
        ' "@PlayerPositionID" is therefore accepted too.
        Dim strField As String = strName.Trim(New Char() {"@"c})
        ' The column text in every query built here comes from this list, not from the caller's
        ' string. A column added to the SELECT lists must also be added here, or filtering and
        ' sorting on it will throw.
        For Each strColumn As String In New String() {"PlayerPositionID", "PlayerPositionTitle"}
            ' Ordinal, case-insensitive comparison, so "playerpositionid" matches whatever the
            ' current culture is. The canonical spelling from the list is what gets returned.
            If String.Equals(strColumn, strField, StringComparison.OrdinalIgnoreCase) Then
                Return "[" & strColumn & "]"
            End If
        Next
        ' Thrown for any name outside the list. Every caller reaches this inside its Try, so it
        ' arrives wrapped in a second ApplicationException.
        Throw New ApplicationException("Unknown field in table ""pPlayerPositions"": " & strName)
    End Function

    '''<summary>
    ''' Builds an <c>ORDER BY</c> list of column names of the <c>pPlayerPositions</c> table, each with an optional <c>ASC</c> or <c>DESC</c>
    '''</summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        Dim strTerms As New List(Of String)
        ' Each comma-separated term is checked on its own. Example: "playerpositiontitle desc,
        ' [PlayerPositionID]" becomes "[PlayerPositionTitle] DESC, [PlayerPositionID]".
        For Each strTerm As String In strOrderBy.Split(","c)
            Dim astrTokens As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' Rejects an empty or blank expression and a trailing comma, which leaves an empty
            ' term. Also rejects a term with more than a column and a direction, such as
            ' "PlayerPositionTitle DESC X". A Nothing expression fails on Split instead and is
            ' wrapped by the caller.
            If astrTokens.Length = 0 OrElse astrTokens.Length > 2 Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' Brackets written by the caller are stripped so GetColumnName can match the bare
            ' name; it adds its own brackets back.
            Dim strSortTerm As String = GetColumnName(astrTokens(0).TrimStart("["c).TrimEnd("]"c))
            If astrTokens.Length = 2 Then
                ' Only ASC or DESC may follow the column, in any letter case.
                If String.Equals(astrTokens(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                 String.Equals(astrTokens(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' The direction is normalised to upper case. A term without one gets SQL
                    ' Server's default ascending order.
                    strSortTerm &= " " & astrTokens(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            End If
            strTerms.Add(strSortTerm)
        Next
        ' Terms keep the caller's order and are not de-duplicated.
        Return Join(strTerms.ToArray(), ", ")
    End Function
#End Region

End Class
