' Reads rows from the ScreenHideTemplates table over a SqlConnection the caller supplies, always
' selecting the same three columns: TemplateID, TemplateName and TemplateSortOrder. Every method
' builds one SELECT, sets a 5-second command timeout and fills either a new
' clsDtScreenHideTemplates or an untyped DataSet through a SqlDataAdapter. The overloads differ in
' how they filter and order the rows. Some look up a single TemplateID GUID. Others turn a list of
' SqlParameters into an AND-joined WHERE clause, using LIKE for string values in the Like
' variants, and the Sort variants append caller-supplied ORDER BY text. The methods are Shared and
' share no state, so they can be called in any order. Any failure other than a thread abort
' reaches the caller as an ApplicationException that wraps the original error.
Imports System.Data.SqlTypes

Partial Friend NotInheritable Class clsDbScreenHideTemplates

#Region "Manual Code"



#End Region

    ''' <summary>
    ''' Get a table row in a DataTable from the table.
    ''' </summary>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataTable row or Nothing if not found.</returns>
    ''' <remarks>If more than one row matches the criteria, only one row is returned.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidTemplateID As System.Guid) As clsDrScreenHideTemplates

        ' Stays Nothing unless the query returns a row, and that Nothing is the not-found result
        ' handed back to the caller.
        Dim drRow As clsDrScreenHideTemplates = Nothing

        Try
            ' The key is passed as the @TemplateID parameter rather than pasted into the SQL text,
            ' so any Guid value yields the same query shape.
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                ' In seconds. A query that runs longer raises a SqlException, which the general
                ' handler below wraps like any other error.
                scCommand.CommandTimeout = 5

                ' AddWithValue infers the SQL type from the .NET value, so a Guid is sent as
                ' uniqueidentifier.
                scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' The table is disposed when this block ends, and only the reference to its
                    ' first row leaves the method.
                    Using dtTable As New clsDtScreenHideTemplates()

                        sdaAdapter.Fill(dtTable)

                        ' With zero rows the result stays Nothing. With several matches the first
                        ' is taken, and because the query has no ORDER BY, the server decides
                        ' which row comes first.
                        If dtTable.Rows.Count > 0 Then
                            drRow = dtTable.Rows(0)
                        End If

                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort surfaces as itself instead of being
            ' wrapped by the general handler below.
            Throw
        Catch ex As System.Exception
            ' Prefixes the method and table name to the message and keeps the original exception
            ' as InnerException, so the SqlException details stay reachable.
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return drRow

    End Function

    ''' <summary>
    ''' Get a full table in a DataTable from the table.
    ''' </summary>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataTable.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtScreenHideTemplates

        ' Assigned only inside the Try. Every failure path throws, so the Return is reached only
        ' after Fill has run.
        Dim dtTable As clsDtScreenHideTemplates

        Try
            ' No WHERE and no ORDER BY, so every row comes back in whatever order the server
            ' chooses.
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtTable = New clsDtScreenHideTemplates()

                    ' If the connection is closed, Fill opens it and closes it again afterward. An
                    ' already open connection is left open, so the caller owns its lifetime.
                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dtTable

    End Function


    ''' <summary>
    ''' Get a full table in a DataTable from the table, allowing sort order to be specified.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause contents.</param>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataTable.</returns>
    ''' <remarks>Do not include "ORDER BY".</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtScreenHideTemplates

        Dim dtTable As clsDtScreenHideTemplates

        Try
            ' strOrderBy is inserted verbatim after the keywords, so it must be valid ORDER BY
            ' contents, for example "[TemplateSortOrder], [TemplateName]". An empty string leaves
            ' a bare ORDER BY and the query fails.
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtTable = New clsDtScreenHideTemplates()

                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            ' Wrapped the same way as in the other methods, with the message text naming
            ' GetDataTable.
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Get a table in a DataTable, filtered from the table.
    ''' </summary>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataTable.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtScreenHideTemplates

        Dim dtTable As clsDtScreenHideTemplates

        Try
            ' Holds one condition per parameter. The conditions are joined with AND, so a row must
            ' satisfy all of them.
            Dim alsCriteria As New List(Of String)
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

            ' An empty ParamArray skips the loop and adds no WHERE clause, which gives the same
            ' full-table result as the unfiltered overload.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The parameter name doubles as the column name. It is thrown inside the Try, so
                ' the caller receives it wrapped in a second ApplicationException from the general
                ' handler.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Trim removes every leading and trailing '@'. For "@TemplateName" this yields
                ' "[TemplateName] = @TemplateName", so the name must match a column of the table.
                alsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If alsCriteria.Count > 0 Then
                ' For the parameters "@TemplateName" and "@TemplateSortOrder", the SQL gains "
                ' WHERE [TemplateName] = @TemplateName AND [TemplateSortOrder] =
                ' @TemplateSortOrder".
                strSql &= " WHERE " & Join(alsCriteria.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                ' The same parameter objects named in the WHERE text are attached here. An
                ' SqlParameter already held by another command's collection is rejected, so each
                ' call needs fresh parameter objects.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtTable = New clsDtScreenHideTemplates()

                    ' A parameter whose value is DBNull produces an "= NULL" comparison, which
                    ' under the default ANSI_NULLS setting matches no rows.
                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dtTable

    End Function


    ''' <summary>
    ''' Get a table in a DataTable, filtered from the table, with sort order.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause contents.</param>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataTable.</returns>
    ''' <remarks>Do not include "ORDER BY".</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtScreenHideTemplates

        Dim dtTable As clsDtScreenHideTemplates

        Try
            Dim alsCriteria As New List(Of String)
            ' The filter is built exactly as in the unsorted overload. Only the ORDER BY suffix
            ' differs.
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Same name-to-column mapping: "@TemplateID" becomes "[TemplateID] = @TemplateID".
                alsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If alsCriteria.Count > 0 Then
                ' The WHERE clause must be added before the ORDER BY below, because SQL requires
                ' that clause order.
                strSql &= " WHERE " & Join(alsCriteria.ToArray(), " AND ")
            End If

            ' Appended after any WHERE clause. With no parameters the result is the plain SELECT
            ' followed by ORDER BY and the caller's text.
            strSql &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                ' Filter values travel only as parameters. Only the names and strOrderBy become
                ' part of the SQL text.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtTable = New clsDtScreenHideTemplates()

                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Get a table in a DataTable, filtered from the table, using LIKE comparison.
    ''' </summary>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataTable.</returns>
    ''' <remarks>Note that this function is only likely to be useful for tables with string keys.</remarks>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtScreenHideTemplates

        Dim dtTable As clsDtScreenHideTemplates

        Try
            Dim alsCriteria As New List(Of String)
            ' Same base query. Only the comparison operator chosen per parameter differs from
            ' GetDataTable.
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The choice depends on the runtime type of Value. A String gets LIKE, while a
                ' Guid, a number or a value left as Nothing gets equality.
                If TypeOf spParam.Value Is String Then
                    ' Wildcards come from the value itself. "Main%" for @TemplateName matches
                    ' names starting with "Main", and a value without % or _ behaves like an
                    ' equality test.
                    alsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' For example, a Guid value for @TemplateID yields "[TemplateID] =
                    ' @TemplateID", the same as in the non-Like methods.
                    alsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If alsCriteria.Count > 0 Then
                strSql &= " WHERE " & Join(alsCriteria.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                ' Attached after the SQL text is complete, with each name matching a placeholder
                ' created in the loop above.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtTable = New clsDtScreenHideTemplates()

                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dtTable

    End Function


    ''' <summary>
    ''' Get a table in a DataTable, filtered from the table using LIKE comparison, with sort order.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause contents.</param>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataTable.</returns>
    ''' <remarks>Use only filters on tables with string keys.</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtScreenHideTemplates

        Dim dtTable As clsDtScreenHideTemplates

        Try
            Dim alsCriteria As New List(Of String)
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

            ' Validation and the LIKE or equality choice mirror GetDataTableLike. Only the ORDER
            ' BY suffix is added.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    ' A String value gets LIKE, so a value of "%Hide%" matches any name containing
                    ' "Hide".
                    alsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Any value that is not a String is compared with equality.
                    alsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If alsCriteria.Count > 0 Then
                strSql &= " WHERE " & Join(alsCriteria.ToArray(), " AND ")
            End If

            ' Sorting is applied after LIKE filtering, so the wildcard matches come back in the
            ' caller's order.
            strSql &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtTable = New clsDtScreenHideTemplates()

                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dtTable

    End Function

    ''' <summary>
    ''' Get a table in a DataTable, filtered from the table.
    ''' </summary>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataTable.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidTemplateID As System.Guid) As clsDtScreenHideTemplates

        Dim dtTable As clsDtScreenHideTemplates

        Try
            ' The same query as GetDataRow, but all matches are returned as a table. No match
            ' gives an empty table rather than Nothing.
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtTable = New clsDtScreenHideTemplates()

                    ' The table is not disposed here, because ownership passes to the caller.
                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dtTable

    End Function
    ''' <summary>
    ''' Get a table in a DataTable, filtered from the table, with sort order.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause contents.</param>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataTable.</returns>
    ''' <remarks>Do not include "ORDER BY".</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidTemplateID As System.Guid) As clsDtScreenHideTemplates

        Dim dtTable As clsDtScreenHideTemplates

        Try
            ' Filters to a single TemplateID before sorting, so strOrderBy only orders the rows
            ' that share that ID.
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                ' Added after the ORDER BY text has been concatenated. The @TemplateID placeholder
                ' appears before it in the SQL.
                scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtTable = New clsDtScreenHideTemplates()

                    sdaAdapter.Fill(dtTable)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dtTable

    End Function
    ''' <summary>
    ''' Populate a DataSet with all rows from the table.
    ''' </summary>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As DataSet

        ' Returns an untyped DataSet instead of the typed table that the GetDataTable methods
        ' produce.
        Dim dsDataSet As DataSet

        Try
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsDataSet = New DataSet()

                    ' The table name argument names the filled DataTable, so callers read it as
                    ' Tables("ScreenHideTemplates").
                    sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Populate DataSet with all rows from the table, with sort order.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause contents.</param>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataSet.</returns>
    ''' <remarks>Do not include "ORDER BY".</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As DataSet

        Dim dsDataSet As DataSet

        Try
            ' strOrderBy follows the keywords directly, as in GetDataTableSort.
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsDataSet = New DataSet()

                    ' The named table in the DataSet holds the rows in the requested order.
                    sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Get a table in a DataSet, filtered from the table.
    ''' </summary>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataSet.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Dim dsDataSet As DataSet

        Try
            ' The WHERE clause is built exactly as in the ParamArray GetDataTable overload, but
            ' the result is a DataSet.
            Dim alsCriteria As New List(Of String)
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Each name without its '@' is treated as a column. A name that matches no column
                ' makes the query fail, and the error is wrapped below.
                alsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If alsCriteria.Count > 0 Then
                strSql &= " WHERE " & Join(alsCriteria.ToArray(), " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                ' Parameter ownership moves to this command, so the same SqlParameter objects
                ' cannot be passed to another call.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsDataSet = New DataSet()

                    ' With no parameters this fills the DataSet with every row, the same as the
                    ' unfiltered GetDataSet.
                    sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dsDataSet

    End Function
    ''' <summary>
    ''' Get a table in a DataSet, filtered from the table, with sort order.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause contents.</param>
    ''' <param name="scConnection">An SqlConnection for the transaction.</param>
    ''' <returns>A DataSet.</returns>
    ''' <remarks>Do not include "ORDER BY".</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Dim dsDataSet As DataSet

        Try
            Dim alsCriteria As New List(Of String)
            ' Combines the equality filter of GetDataSet with the ORDER BY suffix of
            ' GetDataSetSort.
            Dim strSql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                alsCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If alsCriteria.Count > 0 Then
                strSql &= " WHERE " & Join(alsCriteria.ToArray(), " AND ")
            End If

            ' Added after the WHERE clause, which must come first in the SQL.
            strSql &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                scCommand.CommandTimeout = 5

                ' These parameters supply the values for the placeholders built in the loop above.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsDataSet = New DataSet()

                    ' The rows land in the DataTable named "ScreenHideTemplates", filtered and
                    ' then sorted.
                    sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & ex.Message, ex)
        End Try

        Return dsDataSet

    End Function


End Class
