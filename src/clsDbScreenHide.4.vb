Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbScreenHide

#Region " Data Retrieval Methods "

    ' Accepts only column names with an optional sort direction, separated by commas.

    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' The sort text goes into the SQL as plain text, not as a parameter, so this pattern is
        ' the only check on it. It accepts one or more names, each optionally in brackets and
        ' followed by ASC or DESC in any case, separated by commas. For example "EndPoint DESC,
        ' [Hidden]" passes. Nothing, an empty string, or text with semicolons, quotes or
        ' parentheses throws.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?\s*(,\s*\[?\w+\]?(\s+(ASC|DESC))?\s*)*$", RegexOptions.IgnoreCase) Then
            ' When strOrderBy is Nothing, the message simply ends after the colon.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' Returned unchanged, so spaces and brackets reach the SQL exactly as the caller typed
        ' them.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Fill opens the connection if it is closed and closes it again afterwards. It leaves an
    ''' already open connection open, so callers may pass either state.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHide
        Try
            ' Build a list of the WHERE clauses that will be used
            ' to filter results

            Dim alstWhere As New List(Of String)

            ' Start with a basic select query

            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            ' Add where clause for all provided parameters, and 
            ' add the parameters to the parameter collection.

            For Each spParam As SqlParameter In aspParams
                ' The leading '@' is required because the same name serves as the SQL placeholder
                ' and, once trimmed, as the column name.
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' The column name is the parameter name with '@' trimmed from both ends, so
                    ' "@Hidden" yields "[Hidden] = @Hidden". The name must therefore match a
                    ' column of ScreenHide, or the query fails when run.
                    alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' All conditions are joined with AND, so every parameter must match. For example,
            ' "@EndPoint" and "@Hidden" give "WHERE [EndPoint] = @EndPoint AND [Hidden] =
            ' @Hidden". With no parameters there is no WHERE clause and every row comes back.
            If alstWhere.Count > 0 Then strSql &= " WHERE " & Join(alstWhere.ToArray, " AND ")

            ' Add the order by clause

            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the new SqlCommand.

            Using scmd As New SqlCommand(strSql, scConnection)

                ' Add all parameters passed in. We allow for the possibility that a default if
                ' desired has already been encoded into the SqlParameter.

                scmd.CommandTimeout = 5
                ' These are the caller's own SqlParameter objects, and ADO.NET lets a parameter
                ' belong to only one command's collection at a time. Pass new parameter objects on
                ' every call rather than reusing ones given to an earlier call.
                scmd.Parameters.AddRange(aspParams)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new strongly typed DataTable.

                    Dim dtScreenHide As New clsDtScreenHide()

                    ' Fill the data table.

                    sdaAdapt.Fill(dtScreenHide)

                    ' Return the resulting DataTable.

                    Return dtScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so the general handler below does not turn it
            ' into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Every failure leaves as an ApplicationException, with the original kept as
            ' InnerException. This includes the '@' check and the ORDER BY check, whose own
            ' messages end up appended to this one.
            Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Filters like the exact-match overloads, except that string values are pattern matches. There
    ''' is no ORDER BY, so row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHide
        Try
            ' Build a list of the WHERE clauses that will be used
            ' to filter results

            Dim alstWhere As New List(Of String)

            ' Start with a basic select query

            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            ' Add where clause for all provided parameters, and 
            ' add the parameters to the parameter collection.

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Only String values are compared with LIKE, so % and _ inside them act as
                    ' wildcards; "Score%" matches every end point starting with "Score". Any other
                    ' value type gets an equality test, including DBNull, and "= NULL" matches no
                    ' rows under standard null handling.
                    If TypeOf spParam.Value Is String Then
                        alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If alstWhere.Count > 0 Then strSql &= " WHERE " & Join(alstWhere.ToArray, " AND ")

            ' Create the new SqlCommand.

            Using scmd As New SqlCommand(strSql, scConnection)

                ' Add all parameters passed in. We allow for the possibility that a default if
                ' desired has already been encoded into the SqlParameter.

                scmd.CommandTimeout = 5
                scmd.Parameters.AddRange(aspParams)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new strongly typed DataTable.

                    Dim dtScreenHide As New clsDtScreenHide()

                    ' Fill the data table.

                    sdaAdapt.Fill(dtScreenHide)

                    ' Return the resulting DataTable.

                    Return dtScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Combines the pattern filtering of GetDataTableLike with a checked ORDER BY placed after the
    ''' WHERE clause, as SQL requires.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHide
        Try
            ' Build a list of the WHERE clauses that will be used
            ' to filter results

            Dim alstWhere As New List(Of String)

            ' Start with a basic select query

            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            ' Add where clause for all provided parameters, and 
            ' add the parameters to the parameter collection.

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' String values use LIKE and all others use "=", the same rule as
                    ' GetDataTableLike.
                    If TypeOf spParam.Value Is String Then
                        alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If alstWhere.Count > 0 Then strSql &= " WHERE " & Join(alstWhere.ToArray, " AND ")

            ' Add the order by clause

            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the new SqlCommand.

            Using scmd As New SqlCommand(strSql, scConnection)

                ' Add all parameters passed in. We allow for the possibility that a default if
                ' desired has already been encoded into the SqlParameter.

                scmd.CommandTimeout = 5
                scmd.Parameters.AddRange(aspParams)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new strongly typed DataTable.

                    Dim dtScreenHide As New clsDtScreenHide()

                    ' Fill the data table.

                    sdaAdapt.Fill(dtScreenHide)

                    ' Return the resulting DataTable.

                    Return dtScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal strEndPoint As String) As clsDtScreenHide
        Try
            ' Create a SQL Command to retrieve the specific records

            Dim strSql As String
            strSql = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] WHERE " & _
                "[EndPoint] = @EndPoint"
            Using scmd As New SqlCommand(strSql, scConnection)

                ' Five seconds instead of the ADO.NET default of thirty. A slower query fails and
                ' is reported through the handler below.
                scmd.CommandTimeout = 5

                ' Add the parameters to the command

                scmd.Parameters.AddWithValue("@EndPoint", strEndPoint)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new strongly typed DataTable.

                    Dim dtScreenHide As New clsDtScreenHide()

                    ' Fill the data table.

                    sdaAdapt.Fill(dtScreenHide)

                    ' Return the resulting DataTable.

                    Return dtScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' The ORDER BY is checked while the SQL string is built, before any command exists, so a
    ''' rejected clause throws without touching the connection.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal strEndPoint As String) As clsDtScreenHide
        Try
            ' Create a SQL Command to retrieve the specific records

            Dim strSql As String
            strSql = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] WHERE " & _
                "[EndPoint] = @EndPoint ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmd As New SqlCommand(strSql, scConnection)

                scmd.CommandTimeout = 5

                ' Add the parameters to the command

                scmd.Parameters.AddWithValue("@EndPoint", strEndPoint)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new strongly typed DataTable.

                    Dim dtScreenHide As New clsDtScreenHide()

                    ' Fill the data table.

                    sdaAdapt.Fill(dtScreenHide)

                    ' Return the resulting DataTable.

                    Return dtScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns an untyped DataSet whose single table is named "ScreenHide", unlike the typed table
    ''' returned by the GetDataTable methods. Callers reach the rows through that table name.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet
        Try
            ' Create a SQL Command to retrieve all records 

            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            Using scmd As New SqlCommand(strSql, scConnection)
                scmd.CommandTimeout = 5

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new data set.

                    Dim dsScreenHide As New DataSet

                    ' Fill the table in the data set with 
                    ' records from the ScreenHide table.

                    sdaAdapt.Fill(dsScreenHide, "ScreenHide")

                    ' Return the resulting DataSet.

                    Return dsScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row, sorted; the sort text goes through CheckOrderBy like every other sorting
    ''' method here.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As DataSet
        Try
            ' Create a SQL Command to retrieve all records 

            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] ORDER BY " & CheckOrderBy(strOrderBy)

            Using scmd As New SqlCommand(strSql, scConnection)
                scmd.CommandTimeout = 5

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new data set.

                    Dim dsScreenHide As New DataSet

                    ' Fill the table in the data set with 
                    ' records from the ScreenHide table.

                    sdaAdapt.Fill(dsScreenHide, "ScreenHide")

                    ' Return the resulting DataSet.

                    Return dsScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' A call with only a connection binds to the overload without filters. A String second
    ''' argument binds to the end point overload, because a String is not a SqlParameter.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            ' Build a list of the WHERE clauses that will be used
            ' to filter results

            Dim alstWhere As New List(Of String)

            ' Start with a basic select query

            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            ' Add where clause for all provided parameters, and 
            ' add the parameters to the parameter collection.

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alstWhere.Count > 0 Then strSql &= " WHERE " & Join(alstWhere.ToArray, " AND ")

            ' Create the new SqlCommand.

            Using scmd As New SqlCommand(strSql, scConnection)

                ' Add all parameters passed in. We allow for the possibility that a default if
                ' desired has already been encoded into the SqlParameter.

                scmd.CommandTimeout = 5
                scmd.Parameters.AddRange(aspParams)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new data set.

                    Dim dsScreenHide As New DataSet

                    ' Fill the table in the data set with 
                    ' records from the ScreenHide table.

                    sdaAdapt.Fill(dsScreenHide, "ScreenHide")

                    ' Return the resulting DataSet.

                    Return dsScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same filtering as the exact-match GetDataSet, with a checked ORDER BY appended after the
    ''' WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            ' Build a list of the WHERE clauses that will be used
            ' to filter results

            Dim alstWhere As New List(Of String)

            ' Start with a basic select query

            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            ' Add where clause for all provided parameters, and 
            ' add the parameters to the parameter collection.

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alstWhere.Count > 0 Then strSql &= " WHERE " & Join(alstWhere.ToArray, " AND ")

            ' Add the order by clause

            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the new SqlCommand.

            Using scmd As New SqlCommand(strSql, scConnection)

                ' Add all parameters passed in. We allow for the possibility that a default if
                ' desired has already been encoded into the SqlParameter.

                scmd.CommandTimeout = 5
                scmd.Parameters.AddRange(aspParams)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new data set.

                    Dim dsScreenHide As New DataSet

                    ' Fill the table in the data set with 
                    ' records from the ScreenHide table.

                    sdaAdapt.Fill(dsScreenHide, "ScreenHide")

                    ' Return the resulting DataSet.

                    Return dsScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' String values become LIKE patterns and other values equality tests, as in GetDataTableLike;
    ''' the rows come back unsorted.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            ' Build a list of the WHERE clauses that will be used
            ' to filter results

            Dim alstWhere As New List(Of String)

            ' Start with a basic select query

            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            ' Add where clause for all provided parameters, and 
            ' add the parameters to the parameter collection.

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf spParam.Value Is String Then
                        alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If alstWhere.Count > 0 Then strSql &= " WHERE " & Join(alstWhere.ToArray, " AND ")

            ' Create the new SqlCommand.

            Using scmd As New SqlCommand(strSql, scConnection)

                ' Add all parameters passed in. We allow for the possibility that a default if
                ' desired has already been encoded into the SqlParameter.

                scmd.CommandTimeout = 5
                scmd.Parameters.AddRange(aspParams)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new data set.

                    Dim dsScreenHide As New DataSet

                    ' Fill the table in the data set with 
                    ' records from the ScreenHide table.

                    sdaAdapt.Fill(dsScreenHide, "ScreenHide")

                    ' Return the resulting DataSet.

                    Return dsScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Pattern filtering as in GetDataSetLike, sorted by a clause that must pass CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            ' Build a list of the WHERE clauses that will be used
            ' to filter results

            Dim alstWhere As New List(Of String)

            ' Start with a basic select query

            Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

            ' Add where clause for all provided parameters, and 
            ' add the parameters to the parameter collection.

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf spParam.Value Is String Then
                        alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        alstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next
            If alstWhere.Count > 0 Then strSql &= " WHERE " & Join(alstWhere.ToArray, " AND ")

            ' Add the order by clause

            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Create the new SqlCommand.

            Using scmd As New SqlCommand(strSql, scConnection)

                ' Add all parameters passed in. We allow for the possibility that a default if
                ' desired has already been encoded into the SqlParameter.

                scmd.CommandTimeout = 5
                scmd.Parameters.AddRange(aspParams)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new data set.

                    Dim dsScreenHide As New DataSet

                    ' Fill the table in the data set with 
                    ' records from the ScreenHide table.

                    sdaAdapt.Fill(dsScreenHide, "ScreenHide")

                    ' Return the resulting DataSet.

                    Return dsScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same rows as GetDataTable with an end point, returned in a plain DataSet under the table
    ''' name "ScreenHide".
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal strEndPoint As String) As DataSet
        Try
            ' Create a SQL Command to retrieve the specific records

            Dim strSql As String
            strSql = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] WHERE " & _
                "[EndPoint] = @EndPoint"
            Using scmd As New SqlCommand(strSql, scConnection)
                scmd.CommandTimeout = 5

                ' Add the parameters to the command

                scmd.Parameters.AddWithValue("@EndPoint", strEndPoint)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new data set.

                    Dim dsScreenHide As New DataSet

                    ' Fill the table in the data set with 
                    ' records from the ScreenHide table.

                    sdaAdapt.Fill(dsScreenHide, "ScreenHide")

                    ' Return the resulting DataSet.

                    Return dsScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal strEndPoint As String) As DataSet
        Try
            ' Create a SQL Command to retrieve the specific records

            Dim strSql As String
            strSql = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] WHERE " & _
                "[EndPoint] = @EndPoint ORDER BY " & CheckOrderBy(strOrderBy)
            Using scmd As New SqlCommand(strSql, scConnection)
                scmd.CommandTimeout = 5

                ' Add the parameters to the command

                scmd.Parameters.AddWithValue("@EndPoint", strEndPoint)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new data set.

                    Dim dsScreenHide As New DataSet

                    ' Fill the table in the data set with 
                    ' records from the ScreenHide table.

                    sdaAdapt.Fill(dsScreenHide, "ScreenHide")

                    ' Return the resulting DataSet.

                    Return dsScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same query as GetDataSet with an end point and differs only in the method name in
    ''' its error message. No match gives a data set with no rows.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal strEndPoint As String) As DataSet
        Try
            ' Create a SQL Command to retrieve the specific records

            Dim strSql As String
            strSql = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] WHERE " & _
               "[EndPoint] = @EndPoint"
            Using scmd As New SqlCommand(strSql, scConnection)
                scmd.CommandTimeout = 5

                ' Add the parameters to the command

                scmd.Parameters.AddWithValue("@EndPoint", strEndPoint)

                ' Create a new data adapter.

                Using sdaAdapt As New SqlDataAdapter(scmd)

                    ' Create a new data set.

                    Dim dsScreenHide As New DataSet

                    ' Fill the table in the data set with 
                    ' records from the ScreenHide table.

                    sdaAdapt.Fill(dsScreenHide, "ScreenHide")

                    ' Return the resulting DataSet.

                    Return dsScreenHide
                End Using
            End Using
        Catch e As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHide.GetRecord: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
        End Try

    End Function

#End Region

End Class
