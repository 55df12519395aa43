Partial Friend NotInheritable Class clsDbScreenHide

#Region "Get Methods"
    ''' <summary>
    ''' Returns a DataSet filled by the ScreenHide table based on the WHERE clause
    ''' being filtered by the indicated parameters. The LIKE operator is used in the
    ''' WHERE clause if a string value is provided.
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY field(s) and sort direction</param>
    ''' <param name="aspParams">Array of param names and strings.</param>
    ''' <returns>DataSet filled with rows from the ScreenHide table that
    ''' meet the filter criteria.</returns>
    ''' <remarks>The LIKE and = operators are used in the WHERE clause depending
    ''' on the parameter value type passed in.</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        Dim dsReturn As DataSet
        Dim alstWhere As New List(Of String)
        Dim strSQL As String = "SELECT [EndPoint], [Hidden] " & _
        "FROM [ScreenHide]"
        ' Failures from validation, opening the connection or running the query all surface as an
        ' ApplicationException naming the table, with the original as InnerException.
        ' ThreadAbortException is caught first so it is rethrown as is instead of being wrapped.
        ' Its catch must stay ahead of the general one.
        Try
            ' Build the WHERE clause, adding parameters as requested
            For Each sp As SqlClient.SqlParameter In aspParams
                ' Each parameter name doubles as the column name, so "@Hidden" becomes "[Hidden] =
                ' @Hidden". A name without the leading '@' would not match its placeholder, so it
                ' is rejected before any SQL is sent. Trim strips every leading and trailing '@'.
                ' The text left must be a column of ScreenHide, or the server rejects the query.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Only String values get LIKE, so % and _ in the value act as wildcards. A Boolean
                ' or DBNull value gets =. Example: @EndPoint = "Lobby%" and @Hidden = True give
                ' "WHERE [EndPoint] LIKE @EndPoint AND [Hidden] = @Hidden".
                If TypeOf sp.Value Is String Then
                    ' Use LIKE if we are dealing with string values
                    alstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    alstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' With no parameters, no WHERE is added and every row is returned. With several, all
            ' conditions must hold because they are joined by AND.
            If alstWhere.Count > 0 Then strSQL += " WHERE " & Join(alstWhere.ToArray, " AND ")
            ' The ORDER BY text is spliced into the SQL, not passed as a parameter, so it is
            ' checked by IsSafeOrderBy before the query runs. This exception is thrown inside the
            ' Try, so the caller gets it wrapped in the outer ApplicationException, with this one
            ' as InnerException.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            strSQL += " ORDER BY " & strOrderBy
            ' The connection is opened and disposed within this method, so it is released on
            ' leaving the Using even when an exception is thrown.
            Using cnMain As New SqlClient.SqlConnection(g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSQL, cnMain)
                    ' The five-second limit applies to each query. A timeout raises SqlException,
                    ' which the catch wraps like any other failure.
                    cmdMain.CommandTimeout = 5
                    ' The SqlParameter objects that shaped the WHERE text are attached here, so
                    ' names and values line up one to one. A SqlParameter can belong to only one
                    ' parameter collection at a time, so the same instances should not be handed
                    ' to another command while this one holds them.
                    cmdMain.Parameters.AddRange(aspParams)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        ' Fill the dataset
                        dsReturn = New DataSet
                        ' The filled table is named "ScreenHide", so callers reach it by that name
                        ' in the DataSet.
                        daMain.Fill(dsReturn, "ScreenHide")
                    End Using ' daMain
                End Using ' cmdMain
                cnMain.Close()
            End Using ' cnMain
        Catch excThread As Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table """ & _
                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return dsReturn
    End Function 'GetDataSetLikeSort


    ''' <summary>
    ''' Exact match on EndPoint, with a connection opened and closed here. All matching rows come
    ''' back in the DataSet. When nothing matches, the DataSet holds no rows.
    ''' </summary>
    Friend Shared Function GetDataSet( _
            ByVal strEndPoint As String) As DataSet

        Dim dsReturn As DataSet
        Dim strSQL As String = _
            "SELECT [EndPoint], [Hidden] " & _
            "FROM [ScreenHide] " & _
            "WHERE [EndPoint] = @EndPoint"

        Try
            Using cnMain As New SqlClient.SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmdMain As New SqlClient.SqlCommand(strSQL, cnMain)
                    cmdMain.CommandTimeout = 5
                    ' If strEndPoint is Nothing, the parameter carries no value and SqlClient
                    ' fails the call. That failure arrives wrapped in ApplicationException.
                    cmdMain.Parameters.AddWithValue("@EndPoint", strEndPoint)

                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        ' Fill the dataset
                        dsReturn = New DataSet
                        daMain.Fill(dsReturn, "ScreenHide")
                    End Using ' daMain
                End Using ' cmdMain

                cnMain.Close()
            End Using ' cnMain
        Catch excThread As Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table """ & _
                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return dsReturn
    End Function 'GetDataSet

    ''' <summary>
    ''' Overloaded. Returns a DataSet filled with all rows from the ScreenHide table
    ''' that matches the passed EndPoint, sorted by the passed ORDER BY clause.
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY field(s) and sort direction.</param>
    ''' <param name="strEndPoint">Passed string is used
    ''' to filter the records to matching records in the WHERE clause.</param>
    ''' <returns>DataSet filled with rows from the ScreenHide table that
    ''' meet the filter criteria.</returns>
    ''' <remarks>The = operator is used on the WHERE clause.</remarks>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal strEndPoint As String _
            ) As DataSet

        ' Exact match on EndPoint like GetDataSet, but sorted by a caller-supplied ORDER BY that
        ' must pass IsSafeOrderBy.
        Dim dsReturn As DataSet
        Dim strSQL As String = _
            "SELECT [EndPoint], [Hidden] " & _
            "FROM [ScreenHide] " & _
            "WHERE [EndPoint] = @EndPoint" & _
            " ORDER BY " & strOrderBy

        Try
            ' strSQL already holds strOrderBy at this point, but nothing reaches the server until
            ' this check passes.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            Using cnMain As New SqlClient.SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmdMain As New SqlClient.SqlCommand(strSQL, cnMain)
                    cmdMain.CommandTimeout = 5
                    cmdMain.Parameters.AddWithValue("@EndPoint", strEndPoint)

                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        ' Fill the dataset
                        dsReturn = New DataSet
                        daMain.Fill(dsReturn, "ScreenHide")
                    End Using ' daMain
                End Using ' cmdMain

                cnMain.Close()
            End Using ' cnMain
        Catch excThread As Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table """ & _
                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return dsReturn
    End Function 'GetDataSetSort

    ''' <summary>
    ''' Overloaded. Returns a DataSet filled with all rows from the ScreenHide table
    ''' that matches the passed EndPoint.
    ''' </summary>
    ''' <param name="strEndPoint">Passed string is used
    ''' to filter the records to matching records in the WHERE clause.</param>
    ''' <returns>DataSet filled with rows from the ScreenHide table that
    ''' meet the filter criteria.</returns>
    ''' <remarks>The = operator is used on the WHERE clause.</remarks>
    Friend Shared Function GetRecord( _
            ByVal strEndPoint As String) As DataSet

        ' Same query as GetDataSet(strEndPoint). It returns every matching row in a DataSet, not a
        ' single row. For one typed row over an open connection, use GetDataRow.
        Dim dsReturn As DataSet
        Dim strSQL As String = _
            "SELECT [EndPoint], [Hidden] " & _
            "FROM [ScreenHide] " & _
            "WHERE [EndPoint] = @EndPoint"

        Try
            Using cnMain As New SqlClient.SqlConnection(g_strConnectionString)
                cnMain.Open()

                Using cmdMain As New SqlClient.SqlCommand(strSQL, cnMain)
                    cmdMain.CommandTimeout = 5
                    cmdMain.Parameters.AddWithValue("@EndPoint", strEndPoint)

                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        ' Fill the dataset
                        dsReturn = New DataSet
                        daMain.Fill(dsReturn, "ScreenHide")
                    End Using ' daMain
                End Using ' cmdMain

                cnMain.Close()
            End Using ' cnMain
        Catch excThread As Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetRecord: Error retrieving data from table """ & _
                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return dsReturn
    End Function 'GetRecord
    
    ''' <summary>
    ''' Returns a DataSet containing the rows from the ScreenHide table
    ''' based on the WHERE clause being filtered by the indicated parameters. The =
    ''' operator is used in the WHERE clause.
    ''' The logical operator in the WHERE clause will be =.
    ''' </summary>
    ''' <param name="aspParams">Array of param names and strings.</param>
    ''' <returns>DataSet filled with rows from the ScreenHide table that
    ''' meet the filter criteria.</returns>
    ''' <remarks>The = operator is used on the WHERE clause.</remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        ' Filters with = only and opens its own connection. With no parameters, every row is
        ' returned.
        Dim dsReturn As DataSet
        Dim alstWhere As New List(Of String)
        Dim strSQL As String = "SELECT [EndPoint], [Hidden] " & _
        "FROM [ScreenHide]"
        Try
            ' Build the WHERE clause, adding parameters as requested
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Unlike GetRecordLike, strings are compared with = here, so % and _ in a value
                ' are literal characters.
                alstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If alstWhere.Count > 0 Then strSQL += " WHERE " & Join(alstWhere.ToArray, " AND ")
            Using cnMain As New SqlClient.SqlConnection(g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSQL, cnMain)
                    cmdMain.CommandTimeout = 5
                    cmdMain.Parameters.AddRange(aspParams)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        ' Fill the dataset
                        dsReturn = New DataSet
                        daMain.Fill(dsReturn, "ScreenHide")
                    End Using ' daMain
                End Using ' cmdMain
                cnMain.Close()
            End Using ' cnMain
        Catch excThread As Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetRecord: Error retrieving data from table """ & _
                                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return dsReturn
    End Function 'GetRecord - false

    ''' <summary>
    ''' Returns a DataSet containing the rows from the ScreenHide table
    ''' based on the WHERE clause being filtered by the indicated parameters. The 
    ''' LIKE operator is used in the WHERE clause if a string value is provided.
    ''' </summary>
    ''' <param name="aspParams">Array of param names and strings.</param>
    ''' <returns>DataSet filled with rows from the ScreenHide table that
    ''' meet the filter criteria.</returns>
    ''' <remarks>The LIKE and = operators are used in the WHERE clause depending
    ''' on the parameter value type passed in.</remarks>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet
        ' Same WHERE building as GetDataSetLikeSort, but unsorted, and rows come back in whatever
        ' order the server returns them.
        Dim dsReturn As DataSet
        Dim alstWhere As New List(Of String)
        Dim strSQL As String = "SELECT [EndPoint], [Hidden] " & _
        "FROM [ScreenHide]"
        Try
            ' Build the WHERE clause, adding parameters as requested
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                If TypeOf sp.Value Is String Then
                    ' Use LIKE if we are dealing with string values
                    alstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    alstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If alstWhere.Count > 0 Then strSQL += " WHERE " & Join(alstWhere.ToArray, " AND ")
            Using cnMain As New SqlClient.SqlConnection(g_strConnectionString)
                cnMain.Open()
                Using cmdMain As New SqlClient.SqlCommand(strSQL, cnMain)
                    cmdMain.CommandTimeout = 5
                    cmdMain.Parameters.AddRange(aspParams)
                    Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                        ' Fill the dataset
                        dsReturn = New DataSet
                        daMain.Fill(dsReturn, "ScreenHide")
                    End Using ' daMain
                End Using ' cmdMain
                cnMain.Close()
            End Using ' cnMain
        Catch excThread As Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetRecord: Error retrieving data from table """ & _
                                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return dsReturn
    End Function 'GetRecord - true

    ''' <summary>
    ''' Returns the first data row of the ScreenHide table.
    ''' </summary>
    ''' <param name="scConnection">Existing and open SqlConnection.</param>
    ''' <returns>clsDrScreenHide or Nothing if the table has no rows.</returns>
    ''' <remarks>No WHERE clause is used in the query.</remarks>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlClient.SqlConnection _
            ) As clsDbScreenHide.clsDrScreenHide

        ' Works on the caller's connection and returns at most one typed row, or Nothing when the
        ' table is empty.
        Dim drReturn As clsDbScreenHide.clsDrScreenHide = Nothing
        Dim strSQL As String = _
            "SELECT [EndPoint], [Hidden] " & _
            "FROM [ScreenHide]"

        Try
            ' The caller owns scConnection: it is neither opened nor closed here, so it stays
            ' usable for later calls. If it is closed, Fill opens it and closes it again.
            Using cmdMain As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdMain.CommandTimeout = 5

                Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                    Using dtMain As New clsDbScreenHide.clsDtScreenHide

                        ' Fill the data row
                        daMain.Fill(dtMain)
                        If dtMain.Rows.Count > 0 Then
                            ' Without ORDER BY the server decides which row comes first. With more
                            ' than one row, this returns any one of them.
                            drReturn = CType(dtMain.Rows(0), clsDbScreenHide.clsDrScreenHide)
                        End If
                    End Using ' dtMain
                End Using ' daMain
            End Using ' cmdMain
        Catch excThread As Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table """ & _
                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return drReturn
    End Function 'GetDataRow

    ''' <summary>
    ''' Returns a populated data row based on the WHERE clause being
    ''' filtered by the indicated parameters. This overload uses the = operators to 
    ''' compare to the parameters passed in.
    ''' The logical operator in the WHERE clause will be =, all parameters
    ''' will be tied with AND.
    ''' </summary>
    ''' <param name="scConnection">Existing and open SqlConnection.</param>
    ''' <param name="aspParams">Array of param names and strings.</param>
    ''' <returns>clsDrScreenHide based on the filter parameters.</returns>
    ''' <remarks>The = operator is used on the WHERE clause.</remarks>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
            ) As clsDbScreenHide.clsDrScreenHide

        ' Returns Nothing when no row matches. With no parameters, it returns an unspecified row
        ' from the whole table.
        Dim drReturn As clsDbScreenHide.clsDrScreenHide = Nothing
        ' Build the WHERE clause, adding parameters as requested
        Dim alstWhere As New List(Of String)
        Dim strSQL As String = _
            "SELECT [EndPoint], [Hidden] " & _
            "FROM [ScreenHide]"

        Try
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Strings are compared with =, so wildcards in a value are not expanded here.
                ' GetDataRowLike is the LIKE variant.
                alstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If alstWhere.Count > 0 Then strSQL += " WHERE " & Join(alstWhere.ToArray, " AND ")

            ' The caller's connection is used as given. Its state after the call is the same as
            ' before it.
            Using cmdMain As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdMain.CommandTimeout = 5
                cmdMain.Parameters.AddRange(aspParams)

                Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                    Using dtMain As New clsDbScreenHide.clsDtScreenHide

                        ' Fill the data row
                        daMain.Fill(dtMain)
                        If dtMain.Rows.Count > 0 Then
                            ' When several rows match, only the first returned is kept, and no
                            ' ORDER BY fixes which one that is.
                            drReturn = CType(dtMain.Rows(0), clsDbScreenHide.clsDrScreenHide)
                        End If
                    End Using ' dtMain
                End Using ' daMain
            End Using ' cmdMain
        Catch excThread As System.Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table """ & _
                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return drReturn
    End Function 'GetDataRow


    ''' <summary>
    ''' Returns a populated data row based on the WHERE clause being
    ''' filtered by the indicated parameters.
    ''' The logical operator in the WHERE clause will be LIKE, all parameters will be 
    ''' tied with AND.
    ''' </summary>
    ''' <param name="scConnection">Existing and open SqlConnection.</param>
    ''' <param name="aspParams">Array of param names and strings.</param>
    ''' <returns>clsDrScreenHide based on the filter parameters.</returns>
    ''' <remarks>The LIKE and = operators are used in the WHERE clause depending
    ''' on the parameter value type passed in.</remarks>
    Friend Shared Function GetDataRowLike( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
            ) As clsDbScreenHide.clsDrScreenHide

        ' Strings match with LIKE and other values with =. Only the first matching row is
        ' returned, or Nothing.
        Dim drReturn As clsDbScreenHide.clsDrScreenHide = Nothing
        ' Build the WHERE clause, adding parameters as requested
        Dim alstWhere As New List(Of String)
        Dim strSQL As String = _
            "SELECT [EndPoint], [Hidden] " & _
            "FROM [ScreenHide]"

        Try
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                If TypeOf sp.Value Is String Then
                    ' Use LIKE if we are dealing with string values
                    alstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    alstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If alstWhere.Count > 0 Then strSQL += " WHERE " & Join(alstWhere.ToArray, " AND ")

            Using cmdMain As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdMain.CommandTimeout = 5
                cmdMain.Parameters.AddRange(aspParams)

                Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                    Using dtMain As New clsDbScreenHide.clsDtScreenHide

                        ' Fill the data row
                        daMain.Fill(dtMain)
                        If dtMain.Rows.Count > 0 Then
                            ' Wildcards can match several rows. The rest are dropped, and their
                            ' order is up to the server.
                            drReturn = CType(dtMain.Rows(0), clsDbScreenHide.clsDrScreenHide)
                        End If
                    End Using ' dtMain
                End Using ' daMain
            End Using ' cmdMain
        Catch excThread As System.Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table """ & _
                            "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return drReturn
    End Function 'GetDataRowLike

    ''' <summary>
    ''' Returns a populated data row based on the WHERE clause being
    ''' filtered by the indicated key values.
    ''' </summary>
    ''' <param name="scConnection">Existing and open SqlConnection.</param>
    ''' <param name="strEndPoint">Passed value is used in the WHERE clause to find 
    ''' a matching EndPoint.</param>
    ''' <returns>clsDrScreenHide or Nothing based on the filter parameters.</returns>
    ''' <remarks>The = operator is used on the WHERE clause.</remarks>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal strEndPoint As String) _
            As clsDbScreenHide.clsDrScreenHide

        ' Looks up by EndPoint with =, on the caller's connection. Nothing means no such EndPoint.
        Dim drReturn As clsDbScreenHide.clsDrScreenHide = Nothing
        Dim strSQL As String = _
            "SELECT [EndPoint], [Hidden] " & _
            "FROM [ScreenHide] " & _
            "WHERE [EndPoint] = @EndPoint"

        Try
            Using cmdMain As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdMain.CommandTimeout = 5
                ' A Nothing strEndPoint makes the call fail inside the Try, so the caller sees the
                ' wrapped ApplicationException.
                cmdMain.Parameters.AddWithValue("@EndPoint", strEndPoint)

                Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                    Using dtMain As New clsDbScreenHide.clsDtScreenHide

                        ' Fill the data row
                        daMain.Fill(dtMain)
                        If dtMain.Rows.Count > 0 Then
                            drReturn = CType(dtMain.Rows(0), clsDbScreenHide.clsDrScreenHide)
                        End If
                    End Using ' dtMain
                End Using ' daMain
            End Using ' cmdMain
        Catch excThread As System.Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetDataRow: Error retrieving data from table """ & _
                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return drReturn
    End Function 'GetDataRow - specific parameters

    ''' <summary>
    ''' Returns a generic DataTable containing all the records
    ''' form the table ScreenHide.
    ''' </summary>
    ''' <param name="scConnection">Existing and open SqlConnection.</param>
    ''' <returns>clsDtScreenHide filled with all rows from the ScreenHide table.
    ''' If no rows are returned, the DataTable will have no rows.</returns>
    ''' <remarks>No WHERE, ORDER BY, etc. clauses used in the query.</remarks>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlClient.SqlConnection _
            ) As clsDbScreenHide.clsDtScreenHide

        ' Every row, unfiltered and unsorted, read over the caller's connection. An empty table
        ' gives a table with no rows, not Nothing.
        Dim dtReturn As clsDbScreenHide.clsDtScreenHide
        Dim strSQL As String = _
            "SELECT [EndPoint], [Hidden] " & _
            "FROM [ScreenHide]"

        Try
            Using cmdMain As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdMain.CommandTimeout = 5

                Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                    ' Fill the dataset
                    dtReturn = New clsDbScreenHide.clsDtScreenHide
                    daMain.Fill(dtReturn)
                End Using ' daMain
            End Using ' cmtMain
        Catch excThread As System.Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table """ & _
                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return dtReturn
    End Function 'GetDataTable

    ''' <summary>
    ''' Returns a generic DataTable containing all the records
    ''' form the table ScreenHide.
    ''' </summary>
    ''' <param name="scConnection">Existing and open SqlConnection.</param>
    ''' <param name="strOrderBy">ORDER BY field(s) and sort direction.</param>
    ''' <returns>clsDtScreenHide filled with all rows from the ScreenHide table.
    ''' If no rows are returned, the DataTable will have no rows.</returns>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection _
        ) As clsDbScreenHide.clsDtScreenHide

        ' Every row, sorted by a caller-supplied ORDER BY. A Nothing or malformed clause throws
        ' instead of returning unsorted rows.
        Dim dtReturn As clsDbScreenHide.clsDtScreenHide
        Dim strSQL As String = _
            "SELECT [EndPoint], [Hidden] " & _
            "FROM [ScreenHide] " & _
            "ORDER BY " & strOrderBy

        Try
            ' As in GetDataSetSort, strSQL already holds strOrderBy, but it is only executed after
            ' this check.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            Using cmdMain As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdMain.CommandTimeout = 5

                Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                    ' Fill the dataset
                    dtReturn = New clsDbScreenHide.clsDtScreenHide
                    daMain.Fill(dtReturn)
                End Using ' daMain
            End Using ' cmtMain
        Catch excThread As System.Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table """ & _
                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return dtReturn
    End Function 'GetDataTableSort

    ''' <summary>
    ''' Returns a DataTable filled by the ScreenHide table based on the WHERE clause
    ''' being filtered by the indicated parameters. The = operator is used in the 
    ''' WHERE clause for all comparisons.
    ''' </summary>
    ''' <param name="scConnection">Existing and open SqlConnection.</param>
    ''' <param name="aspParams">Array of param names and strings.</param>
    ''' <returns>clsDtScreenHide filled with rows from the ScreenHide table that
    ''' meet the filter criteria.</returns>
    ''' <remarks>The = operator is used on the WHERE clause.</remarks>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
            ) As clsDbScreenHide.clsDtScreenHide

        ' Filters with = only, joined by AND. With no parameters it behaves like
        ' GetDataTable(scConnection).
        Dim dtReturn As clsDbScreenHide.clsDtScreenHide
        Dim alstWhere As New List(Of String)
        Dim strSQL As String = _
            "SELECT [EndPoint], [Hidden] " & _
            "FROM [ScreenHide]"

        Try
            ' Build the WHERE clause, adding parameters as requested
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' As in GetRecord, % and _ in a string value are compared literally.
                alstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If alstWhere.Count > 0 Then strSQL += " WHERE " & Join(alstWhere.ToArray, " AND ")

            Using cmdMain As New SqlClient.SqlCommand(strSQL, scConnection)
                cmdMain.CommandTimeout = 5
                ' These parameters now belong to this command's collection. The same instances
                ' should not be attached to another command while this one holds them.
                cmdMain.Parameters.AddRange(aspParams)

                Using daMain As New SqlClient.SqlDataAdapter(cmdMain)
                    ' Fill the dataset
                    dtReturn = New clsDbScreenHide.clsDtScreenHide
                    daMain.Fill(dtReturn)
                End Using ' daMain
            End Using ' cmdMain
        Catch excThread As Threading.ThreadAbortException
            ' Don't do anything
            Throw
        Catch excAny As Exception
            ' Rethrow to calling function
            Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table """ & _
                "ScreenHide" & """: " & excAny.Message, excAny)
        End Try

        Return dtReturn
    End Function 'GetDataTable

    ''' <summary>
    ''' Checks that an ORDER BY clause only names columns of the ScreenHide table,
    ''' each optionally followed by ASC or DESC.
    ''' </summary>
    Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
        ' A missing ORDER BY is rejected, not defaulted, so callers of the sort methods must
        ' always pass one.
        If strOrderBy Is Nothing Then Return False
        ' Accepts one or more column names, with or without square brackets, each with an optional
        ' ASC or DESC, separated by commas. Case is ignored. "Hidden DESC, [EndPoint]" passes. An
        ' empty string, "Name" or any extra token fails.
        Return Text.RegularExpressions.Regex.IsMatch(strOrderBy, _
            "^\s*\[?(EndPoint|Hidden)\]?(\s+(ASC|DESC))?(\s*,\s*\[?(EndPoint|Hidden)\]?(\s+(ASC|DESC))?)*\s*$", _
            Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function 'IsSafeOrderBy

#End Region 'Get Methods

End Class 'clsDbScreenHide
