Partial Friend NotInheritable Class clsDbpPlayerPositions
#Region "Retrieval"

    ''' <summary>
    ''' Returns Nothing when no row has this id, so callers must test the result before using it. If
    ''' several rows matched, only the first one read would be returned.
    ''' </summary>
    Friend Shared Function GetDataRow(guidPlayerPositionID As System.Guid) As clsDbpPlayerPositions.clsDrpPlayerPositions
        ' **********************************************************************************************************
        ' * GetDataRow
        ' *
        ' * Create a clsDrpPlayerPositions DataRow object for the indicated row.
        ' **********************************************************************************************************

        Dim drpReturn As clsDbpPlayerPositions.clsDrpPlayerPositions = Nothing
        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtpReturn As clsDbpPlayerPositions.clsDtpPlayerPositions

        Try

            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions] " & _
                    "WHERE [PlayerPositionID] = @PlayerPositionID"

            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                ' CommandTimeout counts seconds for running the query only, here and in every
                ' method below. How long Open waits for the server is set by the connection
                ' string, not by this value.
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    ' AddWithValue takes its SQL type from the .NET value, so a Guid goes to the
                    ' server as a uniqueidentifier parameter.
                    cmdSelect.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtpReturn = New clsDbpPlayerPositions.clsDtpPlayerPositions
                        Try
                            ' The connection is already open, so Fill leaves it open. Fill opens
                            ' and closes a connection by itself only when it finds one closed.
                            adpSelect.Fill(dtpReturn)
                            ' An empty result leaves drpReturn as Nothing rather than raising an
                            ' error.
                            If dtpReturn.Rows.Count > 0 Then
                                drpReturn = CType(dtpReturn.Rows(0), clsDbpPlayerPositions.clsDrpPlayerPositions)
                            End If
                        Finally
                            If Not (dtpReturn Is Nothing) Then dtpReturn.Dispose()
                        End Try
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                ' If Open or Fill throws, the Close above is skipped. Dispose here still closes
                ' the connection, so every path releases it.
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            ' This handler must stay after the ThreadAbortException one. Visual Basic runs the
            ' first Catch whose type matches, so moving it up would wrap thread aborts as well.
            ' The original exception is kept as InnerException, and the message adds the method
            ' and table name in front of its text.
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataRow: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        ' Reached only when no exception was raised, because every failure leaves the method
        ' through a Throw above.
        Return drpReturn

    End Function

    ''' <summary>
    ''' Returns every row. With no ORDER BY the server gives no order guarantee, so callers that
    ''' need a stable order should use GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDbpPlayerPositions.clsDtpPlayerPositions
        ' **********************************************************************************************************
        ' * GetDataTable
        ' *
        ' * Create a clsDtpPlayerPositions DataTable object with all table data.
        ' **********************************************************************************************************

        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtpReturn As clsDbpPlayerPositions.clsDtpPlayerPositions

        Try

            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions]"

            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtpReturn = New clsDbpPlayerPositions.clsDtpPlayerPositions
                        adpSelect.Fill(dtpReturn)
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtpReturn

    End Function

    Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDbpPlayerPositions.clsDtpPlayerPositions
        ' **********************************************************************************************************
        ' * GetDataTableSort
        ' *
        ' * Create a clsDtpPlayerPositions DataTable object with columns in a specified sort order.
        ' **********************************************************************************************************

        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtpReturn As clsDbpPlayerPositions.clsDtpPlayerPositions

        Try

            ' Each comma-separated item must be a column name, optionally qualified with periods
            ' and followed by ASC or DESC. For example "[PlayerPositionTitle] DESC, PlayerPositionID"
            ' passes, while anything containing a quote, semicolon, hyphen, parenthesis or other
            ' word fails. Appending "" turns Nothing into an empty string, which passes, and the
            ' ORDER BY is then left out.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy & "", "^\s*(?:(?:\[\w+\]|\w+)(?:\.(?:\[\w+\]|\w+))*(?:\s+(?:ASC|DESC))?(?:\s*,\s*(?:\[\w+\]|\w+)(?:\.(?:\[\w+\]|\w+))*(?:\s+(?:ASC|DESC))?)*)?\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                ' Thrown inside the outer Try, so the Catch below wraps it. Callers receive it as
                ' the InnerException of the retrieval error, not directly.
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' The sort text is placed into the statement as given, so it must name real columns of
            ' the result. An unknown column fails only when the server runs the query.
            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions] " & _
                    If(Trim(strOrderBy) = "", "", "ORDER BY " & strOrderBy)

            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtpReturn = New clsDbpPlayerPositions.clsDtpPlayerPositions
                        adpSelect.Fill(dtpReturn)
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtpReturn

    End Function

    ''' <summary>
    ''' With no parameters, no WHERE clause is added and every row is returned. Each parameter name
    ''' must be a column name with a leading "@", because the same name supplies both the column and
    ''' the placeholder.
    ''' </summary>
    Friend Shared Function GetDataTable(ParamArray aspParams() As SqlClient.SqlParameter) As clsDbpPlayerPositions.clsDtpPlayerPositions
        ' **********************************************************************************************************
        ' * GetDataTable
        ' *
        ' * Create a clsDtpPlayerPositions DataTable object with only the rows meeting the selection criteria,
        ' * in the order specified.
        ' *
        ' * The ParamArray aspParams() SqlParameter() argument provides the ability to pass an arbitrary number of
        ' * parameter Name-Value pairs. These pairs define the selection criteria. Additional parameters can be
        ' * appended to the end of the parameter list to further expand selection criteria without affecting
        ' * existing code.
        ' **********************************************************************************************************

        Dim lstStatements As List(Of String)
        Dim sprmParameter As SqlClient.SqlParameter
        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtpReturn As clsDbpPlayerPositions.clsDtpPlayerPositions

        Try

            ' Initialize the where clause List
            lstStatements = New List(Of String)

            ' Initialize the statement
            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions]"

            ' Build up the where clause based on the argument list
            For Each sprmParameter In aspParams
                ' Checked before any connection is opened, so a bad name costs no server round
                ' trip. A Nothing entry in the array fails here with a NullReferenceException,
                ' which is then wrapped like any other error.
                If Not sprmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprmParameter.ParameterName)
                End If
                ' Trim removes "@" from both ends of the name to get the column. For example
                ' "@PlayerPositionTitle" becomes "[PlayerPositionTitle] = @PlayerPositionTitle".
                lstStatements.Add("[" & sprmParameter.ParameterName.Trim("@"c) & "] = " & sprmParameter.ParameterName)
            Next sprmParameter   ' Next argument
            ' Add a where clause if necessary
            If lstStatements.Count > 0 Then
                ' The conditions are joined with AND only, so a row must meet all of them. Two
                ' parameters give " WHERE [PlayerPositionID] = @PlayerPositionID AND
                ' [PlayerPositionTitle] = @PlayerPositionTitle".
                strSQL &= " WHERE " & Join(lstStatements.ToArray, " AND ")
            End If

            ' Create connection
            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    ' Each SqlParameter becomes a member of this command's collection. ADO.NET
                    ' refuses to add a parameter that already belongs to another collection, so
                    ' callers should pass new parameter objects on every call.
                    cmdSelect.Parameters.AddRange(aspParams)
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtpReturn = New clsDbpPlayerPositions.clsDtpPlayerPositions
                        adpSelect.Fill(dtpReturn)
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtpReturn

    End Function

    ''' <summary>
    ''' Combines the exact-match filter of GetDataTable(ParamArray) with the sort order of
    ''' GetDataTableSort. The same naming rules apply to the parameters and the same character check
    ''' applies to strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, ParamArray aspParams() As SqlClient.SqlParameter) As clsDbpPlayerPositions.clsDtpPlayerPositions
        ' **********************************************************************************************************
        ' * GetDataTableSort
        ' *
        ' * Create a clsDtpPlayerPositions DataTable object with only the rows meeting the selection criteria,
        ' * in the order specified, sorted in a specified sort order.
        ' *
        ' * The ParamArray aspParams() SqlParameter() argument provides the ability to pass an arbitrary number of
        ' * parameter Name-Value pairs. These pairs define the selection criteria. Additional parameters can be
        ' * appended to the end of the parameter list to further expand selection criteria without affecting
        ' * existing code.
        ' **********************************************************************************************************

        Dim lstStatements As List(Of String)
        Dim sprmParameter As SqlClient.SqlParameter
        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtpReturn As clsDbpPlayerPositions.clsDtpPlayerPositions

        Try

            ' Initialize the where clause List
            lstStatements = New List(Of String)

            ' Initialize the statement
            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions]"

            ' Build up the where clause based on the argument list
            For Each sprmParameter In aspParams
                If Not sprmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprmParameter.ParameterName)
                End If
                lstStatements.Add("[" & sprmParameter.ParameterName.Trim("@"c) & "] = " & sprmParameter.ParameterName)
            Next sprmParameter   ' Next argument
            ' Add a where clause if necessary
            If lstStatements.Count > 0 Then
                strSQL &= " WHERE " & Join(lstStatements.ToArray, " AND ")
            End If

            ' Checked after the WHERE clause is built but before the connection is opened. Either
            ' kind of bad input fails without contacting the server.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy & "", "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' Add the sort order
            If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy

            ' Create connection
            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    ' The same collection rule applies as in GetDataTable: parameter objects
                    ' cannot be reused across calls.
                    cmdSelect.Parameters.AddRange(aspParams)
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtpReturn = New clsDbpPlayerPositions.clsDtpPlayerPositions
                        adpSelect.Fill(dtpReturn)
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtpReturn

    End Function

    ''' <summary>
    ''' Any parameter whose Value is a String is matched with LIKE, so "%" and "_" in the value act
    ''' as wildcards. All other values use "=". With no parameters, every row is returned.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlClient.SqlParameter) As clsDbpPlayerPositions.clsDtpPlayerPositions
        ' **********************************************************************************************************
        ' * GetDataTableLike
        ' *
        ' * Create a clsDtpPlayerPositions DataTable object with only the rows meeting the selection criteria,
        ' * in the order specified. This routine uses a LIKE comparison for String selection criteria
        ' * and a = comparison for all other criteria.
        ' *
        ' * The ParamArray aspParams() SqlParameter() argument provides the ability to pass an arbitrary number of
        ' * parameter Name-Value pairs. These pairs define the selection criteria. Additional parameters can be
        ' * appended to the end of the parameter list to further expand selection criteria without affecting
        ' * existing code.
        ' **********************************************************************************************************

        Dim lstStatements As List(Of String)
        Dim sprmParameter As SqlClient.SqlParameter
        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtpReturn As clsDbpPlayerPositions.clsDtpPlayerPositions

        Try

            ' Initialize the where clause List
            lstStatements = New List(Of String)

            ' Initialize the statement
            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions]"

            ' Build up the where clause based on the argument list
            For Each sprmParameter In aspParams
                If Not sprmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprmParameter.ParameterName)
                End If
                ' A Value of DBNull or Nothing is not a String, so it gets "=". Comparing a column
                ' with NULL using "=" matches no rows.
                If TypeOf sprmParameter.Value Is String Then
                    ' The caller supplies any wildcards. "Short%" matches titles beginning with
                    ' "Short". A value with no wildcard behaves like an exact match under the
                    ' column's collation.
                    lstStatements.Add("[" & sprmParameter.ParameterName.Trim("@"c) & "] LIKE " & sprmParameter.ParameterName)
                Else
                    lstStatements.Add("[" & sprmParameter.ParameterName.Trim("@"c) & "] = " & sprmParameter.ParameterName)
                End If
            Next sprmParameter   ' Next argument
            ' Add a where clause if necessary
            If lstStatements.Count > 0 Then
                strSQL &= " WHERE " & Join(lstStatements.ToArray, " AND ")
            End If

            ' Create connection
            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    ' Parameters added here become members of this command, so callers must build
                    ' fresh ones for the next call.
                    cmdSelect.Parameters.AddRange(aspParams)
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtpReturn = New clsDbpPlayerPositions.clsDtpPlayerPositions
                        adpSelect.Fill(dtpReturn)
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtpReturn

    End Function

    ''' <summary>
    ''' Same LIKE and "=" rules as GetDataTableLike, followed by the strOrderBy check and ORDER BY
    ''' from GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(strOrderBy As String, ParamArray aspParams() As SqlClient.SqlParameter) As clsDbpPlayerPositions.clsDtpPlayerPositions
        ' **********************************************************************************************************
        ' * GetDataTableLikeSort
        ' *
        ' * Create a clsDtpPlayerPositions DataTable object with only the rows meeting the selection criteria,
        ' * in the order specified, sorted in a specified sort order.
        ' * This routine uses a LIKE comparison for String selection criteria
        ' * and a = comparison for all other criteria.
        ' *
        ' * The ParamArray aspParams() SqlParameter() argument provides the ability to pass an arbitrary number of
        ' * parameter Name-Value pairs. These pairs define the selection criteria. Additional parameters can be
        ' * appended to the end of the parameter list to further expand selection criteria without affecting
        ' * existing code.
        ' **********************************************************************************************************

        Dim lstStatements As List(Of String)
        Dim sprmParameter As SqlClient.SqlParameter
        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtpReturn As clsDbpPlayerPositions.clsDtpPlayerPositions

        Try

            ' Initialize the where clause List
            lstStatements = New List(Of String)

            ' Initialize the statement
            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions]"

            ' Build up the where clause based on the argument list
            For Each sprmParameter In aspParams
                If Not sprmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprmParameter.ParameterName)
                End If
                If TypeOf sprmParameter.Value Is String Then
                    lstStatements.Add("[" & sprmParameter.ParameterName.Trim("@"c) & "] LIKE " & sprmParameter.ParameterName)
                Else
                    lstStatements.Add("[" & sprmParameter.ParameterName.Trim("@"c) & "] = " & sprmParameter.ParameterName)
                End If
            Next sprmParameter   ' Next argument
            ' Add a where clause if necessary
            If lstStatements.Count > 0 Then
                strSQL &= " WHERE " & Join(lstStatements.ToArray, " AND ")
            End If

            ' Runs only after every parameter name has passed the "@" check, so a bad parameter is
            ' reported before a bad sort order.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy & "", "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            ' Add the sort order
            If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy

            ' Create connection
            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    ' The same parameter ownership rule applies here: pass new SqlParameter
                    ' objects each time.
                    cmdSelect.Parameters.AddRange(aspParams)
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtpReturn = New clsDbpPlayerPositions.clsDtpPlayerPositions
                        adpSelect.Fill(dtpReturn)
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtpReturn

    End Function

    ''' <summary>
    ''' Same query as GetDataRow, but returns the table. When no row matches, the result is an empty
    ''' table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(guidPlayerPositionID As System.Guid) As clsDbpPlayerPositions.clsDtpPlayerPositions
        ' **********************************************************************************************************
        ' * GetDataTable
        ' *
        ' * Create a clsDtpPlayerPositions DataTable object with only the specified row.
        ' **********************************************************************************************************

        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtpReturn As clsDbpPlayerPositions.clsDtpPlayerPositions

        Try

            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions] " & _
                    "WHERE [PlayerPositionID] = @PlayerPositionID"

            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    cmdSelect.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtpReturn = New clsDbpPlayerPositions.clsDtpPlayerPositions
                        adpSelect.Fill(dtpReturn)
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtpReturn

    End Function

    ''' <summary>
    ''' The WHERE clause limits the result to one id, so the sort matters only if more than one row
    ''' shares that id.
    ''' </summary>
    Friend Shared Function GetDataTableSort(strOrderBy As String, guidPlayerPositionID As System.Guid) As clsDbpPlayerPositions.clsDtpPlayerPositions
        ' **********************************************************************************************************
        ' * GetDataTableSort
        ' *
        ' * Create a clsDtpPlayerPositions DataTable object with only the specified row,
        ' * sorted in a specified sort order.
        ' **********************************************************************************************************

        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtpReturn As clsDbpPlayerPositions.clsDtpPlayerPositions

        Try

            ' The same check as GetDataTableSort is made before the statement is built.
            ' An empty or Nothing order passes here and leaves the ORDER BY out.
            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy & "", "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions] " & _
                    "WHERE [PlayerPositionID] = @PlayerPositionID" & If(Trim(strOrderBy) = "", "", " ORDER BY " & strOrderBy)

            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    ' The id is always sent as a parameter; only the sort text is joined into the
                    ' statement.
                    cmdSelect.Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtpReturn = New clsDbpPlayerPositions.clsDtpPlayerPositions
                        adpSelect.Fill(dtpReturn)
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataTable: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtpReturn

    End Function

    ''' <summary>
    ''' Returns all rows wrapped in a new DataSet, in no guaranteed order.
    ''' </summary>
    Friend Shared Function GetDataSet() As System.Data.DataSet
        ' **********************************************************************************************************
        ' * GetDataSet
        ' *
        ' * Create a DataSet object with all table data.
        ' **********************************************************************************************************

        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtsReturn As System.Data.DataSet

        Try

            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions]"

            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtsReturn = New System.Data.DataSet
                        ' Fill creates the table inside the DataSet under the name
                        ' "pPlayerPositions". Callers must look it up by that name, or by index 0.
                        adpSelect.Fill(dtsReturn, "pPlayerPositions")
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtsReturn

    End Function

    ''' <summary>
    ''' Same check and ORDER BY handling as GetDataTableSort. The rows land in the DataSet table
    ''' named "pPlayerPositions".
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String) As System.Data.DataSet
        ' **********************************************************************************************************
        ' * GetDataSetSort
        ' *
        ' * Create a DataSet object with all table data, with rows in a specified sort order.
        ' **********************************************************************************************************

        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtsReturn As System.Data.DataSet

        Try

            If Not Text.RegularExpressions.Regex.IsMatch(strOrderBy & "", "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If

            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions] " & _
                    If(Trim(strOrderBy) = "", "", "ORDER BY " & strOrderBy)

            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtsReturn = New System.Data.DataSet
                        ' The table name here must match the one used by GetDataSet so callers can
                        ' treat both results the same way.
                        adpSelect.Fill(dtsReturn, "pPlayerPositions")
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtsReturn

    End Function

    ''' <summary>
    ''' Same exact-match rules as GetDataTable(ParamArray). Each name is a column with a leading
    ''' "@", conditions are joined with AND, and no parameters means every row.
    ''' </summary>
    Friend Shared Function GetDataSet(ParamArray aspParams() As SqlClient.SqlParameter) As System.Data.DataSet
        ' **********************************************************************************************************
        ' * GetDataSet
        ' *
        ' * Create a DataSet object with only the rows meeting the selection criteria, in the order specified.
        ' *
        ' * The ParamArray aspParams() SqlParameter() argument provides the ability to pass an arbitrary number of
        ' * parameter Name-Value pairs. These pairs define the selection criteria. Additional parameters can be
        ' * appended to the end of the parameter list to further expand selection criteria without affecting
        ' * existing code.
        ' **********************************************************************************************************

        Dim lstStatements As List(Of String)
        Dim sprmParameter As SqlClient.SqlParameter
        Dim strSQL As String
        Dim cnnSQL As SqlClient.SqlConnection
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adpSelect As SqlClient.SqlDataAdapter
        Dim dtsReturn As System.Data.DataSet

        Try

            ' Initialize the where clause List
            lstStatements = New List(Of String)

            ' Initialize the statement
            strSQL = "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                    "FROM [pPlayerPositions]"

            ' Build up the where clause based on the argument list
            For Each sprmParameter In aspParams
                If Not sprmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprmParameter.ParameterName)
                End If
                lstStatements.Add("[" & sprmParameter.ParameterName.Trim("@"c) & "] = " & sprmParameter.ParameterName)
            Next sprmParameter   ' Next argument
            ' Add a where clause if necessary
            If lstStatements.Count > 0 Then
                strSQL &= " WHERE " & Join(lstStatements.ToArray, " AND ")
            End If

            ' Create connection
            cnnSQL = New SqlClient.SqlConnection(g_strConnectionString)
            Try
                cnnSQL.Open()
                cmdSelect = New SqlClient.SqlCommand(strSQL, cnnSQL)
                Try
                    ' Set timeout to shorter period to more quickly determine server connectivity
                    cmdSelect.CommandTimeout = 5
                    ' The parameters now belong to this command and cannot be added to another
                    ' command afterwards.
                    cmdSelect.Parameters.AddRange(aspParams)
                    adpSelect = New SqlClient.SqlDataAdapter(cmdSelect)
                    Try
                        dtsReturn = New System.Data.DataSet
                        ' Even when no row matches, Fill still adds the "pPlayerPositions" table
                        ' to the DataSet, with its columns and no rows.
                        adpSelect.Fill(dtsReturn, "pPlayerPositions")
                    Finally
                        If Not (adpSelect Is Nothing) Then adpSelect.Dispose()
                    End Try
                Finally
                    If Not (cmdSelect Is Nothing) Then cmdSelect.Dispose()
                End Try
                ' Close connection
                cnnSQL.Close()
            Finally
                If Not (cnnSQL Is Nothing) Then cnnSQL.Dispose()
            End Try

        Catch ex As Threading.ThreadAbortException
            ' Do nothing with a Response.Redirect exception
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayerPositions.GetDataSet: Error retrieving data from table ""pPlayerPositions"": " & ex.Message, ex)

        End Try

        Return dtsReturn

    End Function

#End Region

End Class
