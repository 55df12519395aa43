' Reads rows of the ScreenHideTemplates table through a family of shared query methods that always
' select TemplateID, TemplateName and TemplateSortOrder, and that differ only in how the WHERE and
' ORDER BY clauses are formed and in what they return. The SqlParameter overloads turn each
' parameter's name, minus its '@', into a column test and join the tests with AND, so the caller's
' parameter names decide which columns are filtered; the Like variants compare string values with
' LIKE and all other values with =. The DataSet methods open their own connection from the shared
' g_strConnectionString, fill a table named ScreenHideTemplates, and dispose the adapter, command
' and connection in reverse order of creation. The GetDataRow methods instead run on a connection
' the caller owns and return only the first typed row, or Nothing. Every failure except a thread
' abort reaches the caller as an ApplicationException wrapping the original exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbScreenHideTemplates

    ''' <summary>
    ''' Returns a DataSet of the rows whose columns equal the given parameters, ordered by the
    ''' caller's sort text. The filter is built and checked before the sort text is validated, and
    ''' both happen before any connection is opened, so a bad parameter name or sort string costs no
    ''' database round trip.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams As SqlParameter()) As DataSet

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        ' dsDataSet is assigned only inside the innermost Try, so the Return at the end is reached
        ' only when Fill completed; any earlier failure leaves through the Catch blocks instead.
        Dim dsDataSet As DataSet

        Try

            Dim alsWhere As List(Of String)
            Dim scParam As SqlParameter

            ' Collects one "[column] = @name" condition per parameter; the conditions are joined
            ' into a single WHERE clause after the loop.
            alsWhere = New List(Of String)
            strSQL = "SELECT" & _
                    " [TemplateID]" & _
                    ", [TemplateName]" & _
                    ", [TemplateSortOrder]" & _
                    " FROM [ScreenHideTemplates]"
            ' With no parameters the loop does nothing, no WHERE is added and every row of the
            ' table is returned. A ParamArray called with no arguments arrives as an empty array,
            ' while an explicit Nothing makes the For Each fail, and that failure is reported
            ' through the outer Catch.
            For Each scParam In aspParams
                ' The name is both the column source and the SQL placeholder, so it must be a
                ' valid placeholder. This exception is thrown inside the outer Try, so the caller
                ' receives it wrapped in the generic "Error retrieving data" ApplicationException,
                ' with this one as the InnerException.
                If scParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ' Trim("@"c) strips '@' from both ends of the name to form the column. For
                ' example, a parameter "@TemplateName" yields "[TemplateName] = @TemplateName".
                alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next
            If alsWhere.Count > 0 Then
                ' Two parameters "@TemplateName" and "@TemplateSortOrder" give " WHERE
                ' [TemplateName] = @TemplateName AND [TemplateSortOrder] = @TemplateSortOrder", so
                ' a row must satisfy every condition.
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If
            ' The sort text is spliced into the SQL rather than passed as a parameter, so it may
            ' hold only column names, each optionally followed by ASC or DESC, separated by commas.
            ' For example "[TemplateSortOrder] DESC, [TemplateName]" passes, while text with
            ' a quote, semicolon, dash, parenthesis or other word throws before a connection is opened.
            ' Appending "" lets a Nothing sort string reach the match as an empty string.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy & "", "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' Trim of Nothing gives an empty string in Visual Basic, so a Nothing or blank sort
            ' adds no ORDER BY and the rows come back in whatever order the server returns them.
            If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy

            ' The connection is created before the Try but opened inside it, so Dispose in the
            ' Finally runs even when Open itself throws.
            scConnection = New SqlConnection(g_strConnectionString)
            Try
                scConnection.Open()

                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    ' Each query gets five seconds to run; a slower query raises a timeout that
                    ' reaches the caller as the wrapped ApplicationException.
                    scCommand.CommandTimeout = 5
                    ' The same parameter objects whose names produced the WHERE placeholders are
                    ' added here, so every placeholder in the SQL has a matching value.
                    scCommand.Parameters.AddRange(aspParams)

                    sdaDataAdapter = New SqlDataAdapter(scCommand)
                    Try
                        dsDataSet = New DataSet
                        ' The filled table is named ScreenHideTemplates rather than the default
                        ' "Table", so callers look it up by that name; an empty result still
                        ' yields that table with no rows.
                        sdaDataAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                ' This Close runs only on the success path; Dispose in the Finally below also
                ' closes the connection, so a failed Fill does not leave it open.
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped so callers see the real abort rather than an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' Any other failure, including the validation exceptions thrown above, becomes an
            ' ApplicationException whose message carries the original text and whose
            ' InnerException keeps the original exception and stack.
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Returns a DataSet filtered by pattern for string-valued parameters and by equality for all
    ''' others, with no ORDER BY. It follows the same build, open, fill and dispose sequence as
    ''' GetDataSetSort.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams As SqlParameter()) As DataSet

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dsDataSet As DataSet

        Try

            Dim alsWhere As List(Of String)
            Dim scParam As SqlParameter

            alsWhere = New List(Of String)
            strSQL = "SELECT" & _
                    " [TemplateID]" & _
                    ", [TemplateName]" & _
                    ", [TemplateSortOrder]" & _
                    " FROM [ScreenHideTemplates]"
            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ' The test is on the parameter's runtime Value, not its SqlDbType. A value "Std%"
                ' for "@TemplateName" gives "[TemplateName] LIKE @TemplateName", while an integer
                ' 3 for "@TemplateSortOrder" gives "[TemplateSortOrder] = @TemplateSortOrder". The
                ' caller supplies any % or _ wildcards; a string with none matches only that text,
                ' under the column's collation.
                If TypeOf scParam.Value Is String Then
                    alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            ' Mixed conditions are joined with AND, so a LIKE on the name and an equality on the
            ' sort order must both hold.
            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            scConnection = New SqlConnection(g_strConnectionString)
            Try
                scConnection.Open()

                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.CommandTimeout = 5
                    ' The parameters are handed to the command only after their names have been
                    ' validated and turned into conditions.
                    scCommand.Parameters.AddRange(aspParams)

                    sdaDataAdapter = New SqlDataAdapter(scCommand)
                    Try
                        dsDataSet = New DataSet
                        sdaDataAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equals filter of GetDataSetLike with the validated sort text of
    ''' GetDataSetSort. Parameter names are checked first and the sort text second, both before the
    ''' connection is opened.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
            ByVal ParamArray aspParams As SqlParameter()) As DataSet

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dsDataSet As DataSet

        Try

            Dim alsWhere As List(Of String)
            Dim scParam As SqlParameter

            alsWhere = New List(Of String)
            strSQL = "SELECT" & _
                    " [TemplateID]" & _
                    ", [TemplateName]" & _
                    ", [TemplateSortOrder]" & _
                    " FROM [ScreenHideTemplates]"
            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                If TypeOf scParam.Value Is String Then
                    alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If
            ' The sort text is checked only after the WHERE clause is built. For example,
            ' "TemplateName desc" passes because matching ignores case, and "[Template Name] ASC"
            ' passes because bracketed names may hold spaces. "TemplateName DESC;" fails on its
            ' semicolon and throws before any connection exists.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy & "", "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' A blank or Nothing sort leaves the SQL without ORDER BY; otherwise the validated
            ' text is appended exactly as given.
            If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy

            scConnection = New SqlConnection(g_strConnectionString)
            Try
                scConnection.Open()

                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)

                    sdaDataAdapter = New SqlDataAdapter(scCommand)
                    Try
                        dsDataSet = New DataSet
                        sdaDataAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Returns a DataSet holding the rows whose TemplateID equals the given Guid. The SQL is fixed
    ''' text with a single placeholder, so no name or sort validation is needed.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal guidTemplateID As System.Guid) As DataSet

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dsDataSet As DataSet

        Try
            ' The placeholder @TemplateID here must match the name passed to AddWithValue below.
            strSQL = "SELECT" & _
                " [TemplateID]" & _
                ", [TemplateName]" & _
                ", [TemplateSortOrder]" & _
                " FROM [ScreenHideTemplates]" & _
                " WHERE [TemplateID] = @TemplateID"

            scConnection = New SqlConnection(g_strConnectionString)
            Try
                scConnection.Open()

                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.CommandTimeout = 5
                    ' AddWithValue infers the parameter type from the Guid, so the value is sent
                    ' as a uniqueidentifier.
                    scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)
                    sdaDataAdapter = New SqlDataAdapter(scCommand)
                    Try
                        dsDataSet = New DataSet
                        sdaDataAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                ' Closed on success; the Finally below disposes the connection on every path.
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Same TemplateID filter as GetDataSet(Guid), plus an optional caller-supplied sort. Unlike
    ''' the parameter overloads, this one validates the sort text first, because it has no parameter
    ''' names to check.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
            ByVal guidTemplateID As System.Guid) As DataSet

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dsDataSet As DataSet

        Try
            ' Same sort-text rule as in GetDataSetSort: only column names, each optionally followed
            ' by ASC or DESC, separated by commas.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy & "", "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' The inline If appends ORDER BY only for non-blank sort text, so a Nothing or blank
            ' sort gives the same SQL as GetDataSet(Guid).
            strSQL = "SELECT" & _
                " [TemplateID]" & _
                ", [TemplateName]" & _
                ", [TemplateSortOrder]" & _
                " FROM [ScreenHideTemplates]" & _
                " WHERE [TemplateID] = @TemplateID" & _
                If(Trim(strOrderBy) = "", "", " ORDER BY " & strOrderBy)

            scConnection = New SqlConnection(g_strConnectionString)
            Try
                scConnection.Open()

                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.CommandTimeout = 5
                    ' The Guid is passed as a value, never spliced into the SQL; only the
                    ' validated sort text is spliced.
                    scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)
                    sdaDataAdapter = New SqlDataAdapter(scCommand)
                    Try
                        dsDataSet = New DataSet
                        sdaDataAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Builds the same query as GetDataSet(Guid) and differs only in the method name carried by its
    ''' error message. It still returns a whole DataSet, so callers must check the row count of the
    ''' ScreenHideTemplates table rather than expect a single row.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal guidTemplateID As System.Guid) As DataSet

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dsDataSet As DataSet

        Try
            strSQL = "SELECT" & _
                " [TemplateID]" & _
                ", [TemplateName]" & _
                ", [TemplateSortOrder]" & _
                " FROM [ScreenHideTemplates]" & _
                " WHERE [TemplateID] = @TemplateID"

            scConnection = New SqlConnection(g_strConnectionString)
            Try
                scConnection.Open()

                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.CommandTimeout = 5
                    ' A Guid that matches nothing produces an empty ScreenHideTemplates table, not
                    ' an exception.
                    scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)
                    sdaDataAdapter = New SqlDataAdapter(scCommand)
                    Try
                        dsDataSet = New DataSet
                        sdaDataAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetRecord: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Equality filter over the given parameters, built exactly as in GetDataSetSort, with no ORDER
    ''' BY; the result is a DataSet that may hold any number of rows.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams As SqlParameter()) As DataSet

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dsDataSet As DataSet

        Try

            Dim alsWhere As List(Of String)
            Dim scParam As SqlParameter

            alsWhere = New List(Of String)
            strSQL = "SELECT" & _
                    " [TemplateID]" & _
                    ", [TemplateName]" & _
                    ", [TemplateSortOrder]" & _
                    " FROM [ScreenHideTemplates]"
            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ' Example: a single parameter "@TemplateID" yields "[TemplateID] = @TemplateID",
                ' which reproduces the query of GetRecord(Guid).
                alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next
            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            scConnection = New SqlConnection(g_strConnectionString)
            Try
                scConnection.Open()

                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)

                    sdaDataAdapter = New SqlDataAdapter(scCommand)
                    Try
                        dsDataSet = New DataSet
                        sdaDataAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetRecord: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Same LIKE-or-equals filter as GetDataSetLike, with no sort; it differs from GetDataSetLike
    ''' only in the method name carried by its error message.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams As SqlParameter()) As DataSet

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dsDataSet As DataSet

        Try

            Dim alsWhere As List(Of String)
            Dim scParam As SqlParameter

            alsWhere = New List(Of String)
            strSQL = "SELECT" & _
                    " [TemplateID]" & _
                    ", [TemplateName]" & _
                    ", [TemplateSortOrder]" & _
                    " FROM [ScreenHideTemplates]"
            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ' Only a String value switches the test to LIKE; a Guid or number still uses
                ' equality.
                If TypeOf scParam.Value Is String Then
                    alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            scConnection = New SqlConnection(g_strConnectionString)
            Try
                scConnection.Open()

                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)

                    sdaDataAdapter = New SqlDataAdapter(scCommand)
                    Try
                        dsDataSet = New DataSet
                        sdaDataAdapter.Fill(dsDataSet, "ScreenHideTemplates")
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetRecord: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return dsDataSet

    End Function

    ''' <summary>
    ''' Returns the first row of the whole table as a typed row, or Nothing when the table is empty.
    ''' It works on a connection the caller owns: the method never opens, closes or disposes it, and
    ''' unlike the DataSet methods it does not read g_strConnectionString.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbScreenHideTemplates.clsDrScreenHideTemplates

        Dim drDataRow As clsDbScreenHideTemplates.clsDrScreenHideTemplates
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dtDataTable As clsDbScreenHideTemplates.clsDtScreenHideTemplates

        ' Starts as Nothing so that an empty result returns Nothing instead of throwing.
        drDataRow = Nothing

        Try
            strSQL = "SELECT" & _
                " [TemplateID]" & _
                ", [TemplateName]" & _
                ", [TemplateSortOrder]" & _
                " FROM [ScreenHideTemplates]"

            ' When the caller's connection is closed, Fill opens it and closes it again
            ' afterwards; an already open connection is left open, so a caller holding a
            ' connection across several calls keeps it.
            scCommand = New SqlCommand(strSQL, scConnection)
            Try
                scCommand.CommandTimeout = 5
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try
                    ' Filling the typed table makes the adapter create rows of that table's own
                    ' row type, which the cast below relies on.
                    dtDataTable = New clsDbScreenHideTemplates.clsDtScreenHideTemplates
                    Try
                        sdaDataAdapter.Fill(dtDataTable)
                        ' The query has no ORDER BY, so which row comes first is decided by the
                        ' server; with more than one row, only that first one is returned.
                        If dtDataTable.Rows.Count > 0 Then
                            ' CType throws if the row is not a clsDrScreenHideTemplates, and the
                            ' Catch below reports that as the wrapped ApplicationException.
                            drDataRow = CType(dtDataTable.Rows(0), clsDbScreenHideTemplates.clsDrScreenHideTemplates)
                        End If
                    Finally
                        If Not dtDataTable Is Nothing Then
                            dtDataTable.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaDataAdapter Is Nothing Then
                        sdaDataAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The caller's connection is not touched in this handler, so after a failure its state
            ' is whatever Fill left it in.
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return drDataRow

    End Function

    ''' <summary>
    ''' Returns the first typed row whose columns equal all the given parameters, or Nothing when
    ''' none match. It uses the caller's connection as the other GetDataRow overload does, and
    ''' builds the WHERE clause as GetDataSetSort does.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams As SqlParameter()) As clsDbScreenHideTemplates.clsDrScreenHideTemplates

        Dim drDataRow As clsDbScreenHideTemplates.clsDrScreenHideTemplates
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dtDataTable As clsDbScreenHideTemplates.clsDtScreenHideTemplates

        ' Kept as Nothing unless at least one row matches.
        drDataRow = Nothing

        Try

            Dim alsWhere As List(Of String)
            Dim scParam As SqlParameter

            alsWhere = New List(Of String)
            strSQL = "SELECT" & _
                    " [TemplateID]" & _
                    ", [TemplateName]" & _
                    ", [TemplateSortOrder]" & _
                    " FROM [ScreenHideTemplates]"
            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
            Next
            If alsWhere.Count > 0 Then
                ' With no parameters this overload behaves like GetDataRow(scConnection) and
                ' returns the first row of the whole table.
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            scCommand = New SqlCommand(strSQL, scConnection)
            Try
                scCommand.CommandTimeout = 5
                ' The validated parameters become the command's values, matching the placeholders
                ' just written into the WHERE clause.
                scCommand.Parameters.AddRange(aspParams)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtDataTable = New clsDbScreenHideTemplates.clsDtScreenHideTemplates
                    Try
                        sdaDataAdapter.Fill(dtDataTable)
                        ' Filtering on a single TemplateID, as in "@TemplateID", gives at most the
                        ' rows holding that Guid; the first of them is returned.
                        If dtDataTable.Rows.Count > 0 Then
                            drDataRow = CType(dtDataTable.Rows(0), clsDbScreenHideTemplates.clsDrScreenHideTemplates)
                        End If
                    Finally
                        If Not dtDataTable Is Nothing Then
                            dtDataTable.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaDataAdapter Is Nothing Then
                        sdaDataAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return drDataRow

    End Function

    ''' <summary>
    ''' Pattern version of GetDataRow: string-valued parameters use LIKE and all others use
    ''' equality, on the caller's connection, and the first matching typed row or Nothing is
    ''' returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams As SqlParameter()) As clsDbScreenHideTemplates.clsDrScreenHideTemplates

        Dim drDataRow As clsDbScreenHideTemplates.clsDrScreenHideTemplates
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dtDataTable As clsDbScreenHideTemplates.clsDtScreenHideTemplates

        drDataRow = Nothing

        Try
            Dim alsWhere As List(Of String)
            Dim scParam As SqlParameter

            alsWhere = New List(Of String)
            strSQL = "SELECT" & _
                    " [TemplateID]" & _
                    ", [TemplateName]" & _
                    ", [TemplateSortOrder]" & _
                    " FROM [ScreenHideTemplates]"
            For Each scParam In aspParams
                If scParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
                ' A pattern such as "Std%" can match many templates; because the query has no
                ' ORDER BY, the row returned is whichever one the server yields first.
                If TypeOf scParam.Value Is String Then
                    alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
                Else
                    alsWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
                End If
            Next
            If alsWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(alsWhere.ToArray, " AND ")
            End If

            scCommand = New SqlCommand(strSQL, scConnection)
            Try
                scCommand.CommandTimeout = 5
                ' Parameters are added after the WHERE text is complete, so every placeholder has
                ' its value before Fill runs.
                scCommand.Parameters.AddRange(aspParams)

                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try
                    dtDataTable = New clsDbScreenHideTemplates.clsDtScreenHideTemplates
                    Try
                        ' Fill leaves the caller's connection in the open or closed state it had
                        ' before the call.
                        sdaDataAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            drDataRow = CType(dtDataTable.Rows(0), clsDbScreenHideTemplates.clsDrScreenHideTemplates)
                        End If
                    Finally
                        If Not dtDataTable Is Nothing Then
                            dtDataTable.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaDataAdapter Is Nothing Then
                        sdaDataAdapter.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wrapping keeps the original exception as InnerException, so a timeout or a bad
            ' column name from the parameter names can still be told apart by the caller.
            Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: " & _
                    "Error retrieving data from table ""ScreenHideTemplates"": " & _
                    ex.Message, ex)
        End Try

        Return drDataRow

    End Function

End Class
