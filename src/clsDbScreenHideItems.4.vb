Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbScreenHideItems

    ''' <summary>
    ''' Accepts one or more comma-separated column names, case-insensitive. Each name may be in
    ''' square brackets and may be followed by ASC or DESC. For example "TemplateID DESC,
    ''' [EndPoint]" matches, while "ItemID;" and "LEN(ItemID)" do not. An empty or all-blank
    ''' string fails too, because at least one word character is required. The clause is pasted
    ''' into the SQL text as is, so this pattern is the only check made on it.
    ''' </summary>
    Private Shared ReadOnly rxOrderBy As New Regex( _
        "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", _
        RegexOptions.IgnoreCase)

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Checks that an ORDER BY clause holds only column names and sort directions.
    ''' </summary>
    '''---------------------------------------------------------------------------------------
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Nothing is rejected here as well, rather than producing "ORDER BY " with nothing
        ' after it. Callers invoke this inside their Try, so the ApplicationException thrown
        ' here reaches their caller wrapped in a second ApplicationException that carries the
        ' table error prefix.
        If strOrderBy Is Nothing OrElse Not rxOrderBy.IsMatch(strOrderBy) Then _
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        ' Returned unchanged, neither trimmed nor re-bracketed. A word that passes the pattern
        ' but is not a column of ScreenHideItems still passes here and fails only when the
        ' query runs.
        Return strOrderBy
    End Function 'CheckOrderBy

#Region "  Select Methods  "

#Region "      Data Row        "

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a single <see cref="clsDrScreenHideItems" />, 
    '''     retrieved by any Columns or Values using "like" comparisons. 
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <param name="aspParams">
    '''     Params of <see cref="SqlParameter" /> which are 
    '''     the "like" value to retrieve by..
    ''' </param>
    ''' <returns>
    '''     A <see cref="clsDrScreenHideItems" /> or null if not found.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''     A parameter name lacks the leading '@' or the query failed.
    ''' </exception>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams As SqlParameter()) _
                                  As _
                                          clsDbScreenHideItems.clsDrScreenHideItems
        ' Stays Nothing when no row matches. A miss is not an exception, so callers must test
        ' for Nothing.
        Dim drScreenHideItems As clsDbScreenHideItems.clsDrScreenHideItems = Nothing
        Try
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems]"
            ' Each parameter name doubles as the column name. The conditions are joined with
            ' AND, so a row must satisfy every parameter. Passing Nothing instead of an array
            ' fails in this loop and surfaces as ApplicationException.
            For Each spWhere As SqlParameter In aspParams
                If (Not spWhere.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                ' Only String values get LIKE, so a caller can use the % and _ wildcards on
                ' text columns. Without wildcards the pattern must match the whole text. Guid,
                ' Boolean and all other values, including Nothing and DBNull, get "=". The
                ' test looks at the value's runtime type, not the parameter's SqlDbType.
                If TypeOf (spWhere.Value) Is String Then
                    ' Trim removes '@' from both ends of the name, so "@Hidden" with a String
                    ' value becomes "[Hidden] LIKE @Hidden".
                    alsWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] LIKE " & spWhere.ParameterName)
                Else
                    alsWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE clause and every row qualifies.
            If alsWhere.Count > 0 Then _
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                ' Five seconds. A slower query raises a SqlException, which the Catch below
                ' turns into an ApplicationException.
                scmdGet.CommandTimeout = 5
                ' The caller's SqlParameter objects are attached to this command. A
                ' SqlParameter can belong to only one parameter collection at a time, so pass
                ' new parameter objects on each call instead of ones already added to another
                ' command.
                scmdGet.Parameters.AddRange(aspParams)
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    Using dt As New clsDtScreenHideItems
                        ' Fill opens the connection if it is closed and closes it again
                        ' afterward. An already open connection is left open.
                        sdaGet.Fill(dt)
                        ' Only the first row is kept. When several rows match, or no
                        ' parameters were given, the query has no ORDER BY, so which row comes
                        ' first is up to the server.
                        If (dt.Rows.Count > 0) Then _
                            drScreenHideItems = dt.Rows(0)
                    End Using
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            ' Rethrown as is, so a thread abort is not wrapped into an ApplicationException.
            ' This Catch must stay ahead of the general one, because the first matching Catch
            ' wins.
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            ' Every other failure reaches the caller as ApplicationException with the original
            ' exception as InnerException. That includes a missing '@', an unknown column name
            ' and a SQL error.
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataRow: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return drScreenHideItems
    End Function 'GetDataRowLike

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a single <see cref="clsDrScreenHideItems" />, 
    '''     retrieved by the Primary Key Value(s).
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <param name="guidItemID">
    '''     The <see cref="System.Guid" /> of the ItemID 
    '''     to query by.
    ''' </param>
    ''' <returns>
    '''     A <see cref="clsDrScreenHideItems" /> or null if not found.
    ''' </returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal guidItemID As System.Guid _
        ) As clsDbScreenHideItems.clsDrScreenHideItems
        ' Looks up by ItemID only. The Guid is bound as a parameter and never placed in the
        ' SQL text.
        Dim drScreenHideItems As clsDbScreenHideItems.clsDrScreenHideItems = Nothing
        Try
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems] " & _
                "WHERE [ItemID] = @ItemID"
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                ' AddWithValue infers the SQL type from the .NET type, here a uniqueidentifier
                ' from the Guid.
                scmdGet.Parameters.AddWithValue("@ItemID", guidItemID)
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    Using dt As New clsDtScreenHideItems
                        sdaGet.Fill(dt)
                        ' If more than one row shared this ItemID, only the first would be
                        ' returned.
                        If (dt.Rows.Count > 0) Then _
                            drScreenHideItems = dt.Rows(0)
                    End Using
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataRow: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return drScreenHideItems
    End Function 'GetDataRow


#End Region 'Data Row

#Region "      Data Table      "

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="clsDtScreenHideItems"/> containing
    '''     all Rows in the table.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <returns>A <see cref="clsDtScreenHideItems"/> with the rows found.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) _
        As clsDbScreenHideItems.clsDtScreenHideItems
        ' Not initialized: every path through the Try either assigns it or throws, so Nothing
        ' is never returned. An empty table, not Nothing, means no rows matched.
        Dim dtScreenHideItems As clsDbScreenHideItems.clsDtScreenHideItems
        Try
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems]"
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dtScreenHideItems = New clsDbScreenHideItems.clsDtScreenHideItems()
                    ' A failed Fill throws into the Catch, so a partly filled table is never
                    ' returned.
                    sdaGet.Fill(dtScreenHideItems)
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dtScreenHideItems
    End Function

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="clsDtScreenHideItems"/> containing
    '''     all Rows in the table.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <returns>A <see cref="clsDtScreenHideItems"/> with the rows found.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection) _
        As clsDbScreenHideItems.clsDtScreenHideItems
        ' The order clause is checked while the SQL text is built, before any command is
        ' created, so a rejected clause never reaches the server.
        Dim dtScreenHideItems As clsDbScreenHideItems.clsDtScreenHideItems
        Try
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems] " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dtScreenHideItems = New clsDbScreenHideItems.clsDtScreenHideItems()
                    sdaGet.Fill(dtScreenHideItems)
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dtScreenHideItems
    End Function

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="clsDtScreenHideItems"/> 
    '''     using the given <see cref="SqlParameter" />s to retrieve the values.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <param name="aspParams">
    '''     Params of <see cref="SqlParameter" /> to query by.
    ''' </param>
    ''' <returns>A <see cref="clsDtScreenHideItems"/> with the rows found.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                           ByVal ParamArray aspParams As SqlParameter()) _
        As clsDbScreenHideItems.clsDtScreenHideItems
        Dim dtScreenHideItems As clsDbScreenHideItems.clsDtScreenHideItems
        Try
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems]"
            For Each spWhere As SqlParameter In aspParams
                If (Not spWhere.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                ' Unlike the Like overloads, every value here is compared with "=", so % and _
                ' inside a string are matched literally.
                alsWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
            Next
            If alsWhere.Count > 0 Then _
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")

            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                ' Same rule as in GetDataRowLike: these parameter objects must not already
                ' belong to another command.
                scmdGet.Parameters.AddRange(aspParams)
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dtScreenHideItems = New clsDbScreenHideItems.clsDtScreenHideItems()
                    sdaGet.Fill(dtScreenHideItems)
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dtScreenHideItems
    End Function

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="clsDtScreenHideItems"/> 
    '''     using the given <see cref="SqlParameter" />s to retrieve the values.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <param name="aspParams">
    '''     Params of <see cref="SqlParameter" /> to query by.
    ''' </param>
    ''' <returns>A <see cref="clsDtScreenHideItems"/> with the rows found.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams As SqlParameter()) _
        As clsDbScreenHideItems.clsDtScreenHideItems
        Dim dtScreenHideItems As clsDbScreenHideItems.clsDtScreenHideItems
        Try
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems]"
            For Each spWhere As SqlParameter In aspParams
                If (Not spWhere.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                alsWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
            Next
            If alsWhere.Count > 0 Then _
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            ' ORDER BY must follow the WHERE clause. Its check runs after the parameter-name
            ' loop, so a bad parameter name is reported before a bad order clause.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                scmdGet.Parameters.AddRange(aspParams)
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dtScreenHideItems = New clsDbScreenHideItems.clsDtScreenHideItems()
                    sdaGet.Fill(dtScreenHideItems)
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dtScreenHideItems
    End Function

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="clsDtScreenHideItems"/> 
    '''     using the given <see cref="SqlParameter" />s to retrieve the values using "like" comparisons.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <param name="aspParams">
    '''     Params of <see cref="SqlParameter" /> to query by.
    ''' </param>
    ''' <returns>A <see cref="clsDtScreenHideItems"/> with the rows found.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams As SqlParameter()) _
        As clsDbScreenHideItems.clsDtScreenHideItems
        Dim dtScreenHideItems As clsDbScreenHideItems.clsDtScreenHideItems
        Try
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems]"
            For Each spWhere As SqlParameter In aspParams
                If (Not spWhere.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                ' Same rule as GetDataRowLike: String values use LIKE and everything else uses
                ' "=".
                If TypeOf (spWhere.Value) Is String Then
                    alsWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] LIKE " & spWhere.ParameterName)
                Else
                    alsWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
                End If
            Next
            ' With no parameters this returns every row, the same as
            ' GetDataTable(scConnection).
            If alsWhere.Count > 0 Then _
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                scmdGet.Parameters.AddRange(aspParams)
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dtScreenHideItems = New clsDbScreenHideItems.clsDtScreenHideItems()
                    sdaGet.Fill(dtScreenHideItems)
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dtScreenHideItems
    End Function

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="clsDtScreenHideItems"/> 
    '''     using the given <see cref="SqlParameter" />s to retrieve the values using "like" comparisons.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <param name="aspParams">
    '''     Params of <see cref="SqlParameter" /> to query by.
    ''' </param>
    ''' <returns>A <see cref="clsDtScreenHideItems"/> with the rows found.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal ParamArray aspParams As SqlParameter()) _
        As clsDbScreenHideItems.clsDtScreenHideItems
        Dim dtScreenHideItems As clsDbScreenHideItems.clsDtScreenHideItems
        Try
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems]"
            For Each spWhere As SqlParameter In aspParams
                If (Not spWhere.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                If TypeOf (spWhere.Value) Is String Then
                    alsWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] LIKE " & spWhere.ParameterName)
                Else
                    alsWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
                End If
            Next
            If alsWhere.Count > 0 Then _
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            ' As in GetDataTableSort, ORDER BY comes after WHERE and is checked only after
            ' every parameter name has passed.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                scmdGet.Parameters.AddRange(aspParams)
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dtScreenHideItems = New clsDbScreenHideItems.clsDtScreenHideItems()
                    sdaGet.Fill(dtScreenHideItems)
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dtScreenHideItems
    End Function


    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="clsDtScreenHideItems" />,
    '''     retrieved by the parameter(s).
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <param name="guidItemID">
    '''     The <see cref="System.Guid" /> of the ItemID
    '''     to query by.
    ''' </param>
    ''' <returns>A <see cref="clsDtScreenHideItems"/> with the rows found.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal guidItemID As System.Guid) _
        As clsDbScreenHideItems.clsDtScreenHideItems
        Dim dtScreenHideItems As clsDbScreenHideItems.clsDtScreenHideItems
        Try
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems] " & _
                "WHERE [ItemID] = @ItemID"
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                ' Returns a table instead of a row, so a miss gives an empty table rather than
                ' Nothing.
                scmdGet.Parameters.AddWithValue("@ItemID", guidItemID)
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dtScreenHideItems = New clsDbScreenHideItems.clsDtScreenHideItems()
                    sdaGet.Fill(dtScreenHideItems)
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dtScreenHideItems
    End Function

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="clsDtScreenHideItems" />,
    '''     retrieved by the parameter(s).
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <param name="guidItemID">
    '''     The <see cref="System.Guid" /> of the ItemID
    '''     to query by.
    ''' </param>
    ''' <returns>A <see cref="clsDtScreenHideItems"/> with the rows found.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal guidItemID As System.Guid) _
        As clsDbScreenHideItems.clsDtScreenHideItems
        Dim dtScreenHideItems As clsDbScreenHideItems.clsDtScreenHideItems
        Try
            ' The order only affects the result when several rows share this ItemID.
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems] " & _
                "WHERE [ItemID] = @ItemID ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                scmdGet.Parameters.AddWithValue("@ItemID", guidItemID)
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dtScreenHideItems = New clsDbScreenHideItems.clsDtScreenHideItems()
                    sdaGet.Fill(dtScreenHideItems)
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataTable: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dtScreenHideItems
    End Function


#End Region 'Data Table

#Region "       Data Set        "

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="DataSet" /> 
    '''     with a table containing all Rows in the table.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <returns>A <see cref="DataSet" /> with a "ScreenHideItems" table.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As Data.DataSet
        Dim dsScreenHideItems As System.Data.DataSet
        Try
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems]"
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dsScreenHideItems = New Data.DataSet()
                    ' The DataTable inside the DataSet is named "ScreenHideItems"; without the
                    ' name, Fill would call it "Table". Its columns come from the query
                    ' result, not from clsDtScreenHideItems.
                    sdaGet.Fill(dsScreenHideItems, "ScreenHideItems")
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataSet: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dsScreenHideItems
    End Function

    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="DataSet" /> 
    '''     with a table containing all Rows in the table.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <returns>A <see cref="DataSet" /> with a "ScreenHideItems" table.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection) As Data.DataSet
        Dim dsScreenHideItems As System.Data.DataSet
        Try
            ' A rejected order clause throws while this string is built, so no command is
            ' created.
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems] " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dsScreenHideItems = New Data.DataSet()
                    sdaGet.Fill(dsScreenHideItems, "ScreenHideItems")
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataSet: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dsScreenHideItems
    End Function


    '''---------------------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a <see cref="System.Data.DataSet"/> 
    '''     using the given <see cref="SqlParameter" />s to retrieve the values.
    ''' </summary>
    ''' <param name="scConnection">
    '''     The <see cref="SqlConnection" /> to execute the query against.
    ''' </param>
    ''' <param name="aspParams">
    '''     Params of <see cref="SqlParameter" /> to query by.
    ''' </param>
    ''' <returns>A <see cref="DataSet" /> with a "ScreenHideItems" table.</returns>
    '''---------------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                             ByVal ParamArray aspParams As SqlParameter()) _
        As Data.DataSet
        Dim dsScreenHideItems As System.Data.DataSet
        Try
            Dim alsWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems]"
            For Each spWhere As SqlParameter In aspParams
                If (Not spWhere.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & spWhere.ParameterName)
                ' Every value, including strings, is compared with "=" as in GetDataTable,
                ' with no LIKE matching.
                alsWhere.Add("[" & spWhere.ParameterName.Trim("@"c) & "] = " & spWhere.ParameterName)
            Next
            If alsWhere.Count > 0 Then _
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")

            Using scmdGet As New SqlCommand(strSQL, scConnection)
                scmdGet.CommandTimeout = 5
                scmdGet.Parameters.AddRange(aspParams)
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    dsScreenHideItems = New Data.DataSet()
                    sdaGet.Fill(dsScreenHideItems, "ScreenHideItems")
                End Using
            End Using
        Catch thrEx As Threading.ThreadAbortException
            Throw
            'Ignore thread aborts
        Catch exp As Exception
            Throw New ApplicationException( _
                "clsDbScreenHideItems.GetDataSet: Error retrieving data from table ""ScreenHideItems"": " & exp.Message, _
                exp)
        End Try
        Return dsScreenHideItems
    End Function

#End Region 'Data Set

#End Region 'Select Methods



End Class 'clsDbScreenHideItems
