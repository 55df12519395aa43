' Reads rows from the pClubs table, either into the typed table clsDtpClubs (or one clsDrpClubs
' row) or into an untyped DataSet. The overloads differ only in how they filter and sort. Each one
' builds a SELECT over the same twelve columns, may add a WHERE clause built from SqlParameter
' names or a ClubID, and may add an ORDER BY clause vetted by CheckOrderBy. It then fills the
' result through a SqlDataAdapter on the caller's connection with a 5-second command timeout.
' Every failure except ThreadAbortException is rethrown as an ApplicationException that carries
' the original as its inner exception.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbpClubs
    ''' <summary>
    ''' Screens caller-supplied ORDER BY text before it is pasted into SQL, because it cannot be
    ''' sent as a parameter. The pattern accepts a comma-separated list of items,
    ''' case-insensitively. Each item is a word-character name with optional square brackets and an
    ''' optional "prefix." qualifier, followed by an optional ASC or DESC. For example, "[ClubName]
    ''' DESC, ClubID" passes, but "ClubName; DELETE" fails on the semicolon, and an empty string
    ''' fails because at least one name is required. The text is returned unchanged, spacing
    ''' included.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        Dim strPattern As String = "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?)*\s*$"
        ' The Nothing test comes first so Regex.IsMatch never receives a null input. A null clause
        ' therefore reports as "Invalid ORDER BY clause: " with nothing after the colon.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, strPattern, RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        Return strOrderBy
    End Function
    ''' <summary>
    ''' Looks up a single club by its ClubID and returns the first matching row cast to clsDrpClubs.
    ''' It returns Nothing when no row matches, so callers must test for Nothing before reading
    ''' fields.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                          ByVal guidClubID As Guid) As clsDbpClubs.clsDrpClubs
        Dim drData As clsDbpClubs.clsDrpClubs = Nothing
        Try
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs] WHERE [ClubID] = @ClubID"
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                ' Five seconds is the limit for the server to return results. A slower query
                ' raises a SqlException, which the general catch below wraps.
                sqCommand.CommandTimeout = 5
                ' AddWithValue infers the SQL type from the Guid, so the comparison with ClubID
                ' runs as a uniqueidentifier comparison rather than as text.
                sqCommand.Parameters.AddWithValue("@ClubID", guidClubID)
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    Using dtData As New clsDbpClubs.clsDtpClubs
                        sdaAdapter.Fill(dtData)
                        ' Only row 0 is taken, so if several rows somehow shared the ClubID, the
                        ' rest would be silently ignored. The cast assumes clsDtpClubs produces
                        ' clsDrpClubs rows. Otherwise an InvalidCastException would be wrapped by
                        ' the catch below.
                        If dtData.Rows.Count > 0 Then drData = DirectCast(dtData.Rows(0), clsDbpClubs.clsDrpClubs)
                    End Using
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            ' The wrapper adds the method and table names to the message and keeps the original
            ' exception as InnerException, so SqlException details stay reachable.
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return drData
    End Function
    ''' <summary>
    ''' Returns every club in whatever order the server produces. The result is an empty typed
    ''' table, not Nothing, when pClubs has no rows.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbpClubs.clsDtpClubs
        Dim dtData As clsDbpClubs.clsDtpClubs
        Try
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dtData = New clsDbpClubs.clsDtpClubs
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function
    ''' <summary>
    ''' Returns all clubs sorted by the caller's ORDER BY text. CheckOrderBy runs inside the Try
    ''' while the string is built, so a rejected clause reaches the caller wrapped in this method's
    ''' ApplicationException, with the "Invalid ORDER BY clause" text inside its message.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection) As clsDbpClubs.clsDtpClubs
        Dim dtData As clsDbpClubs.clsDtpClubs
        Try
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs] ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dtData = New clsDbpClubs.clsDtpClubs
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDbpClubs.clsDtpClubs
        Dim dtData As clsDbpClubs.clsDtpClubs
        Try
            Dim aList As New List(Of String)
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
            For Each spParam As SqlParameter In aspParams
                ' The leading "@" is required because the same name serves as both the SQL
                ' placeholder and, once trimmed, the column name. Checking it up front gives a
                ' clear message instead of a server syntax error.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                                        "Parameter name missing leading '@'. Parameter: " & _
                                        spParam.ParameterName)
                End If
                ' Trim removes "@" from both ends of the name, so "@ClubName" becomes
                ' "[ClubName]".
                aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' The conditions are joined with AND only, so a row must satisfy every parameter.
            ' Without at least one condition, the WHERE keyword is left out entirely.
            If aList.Count > 0 Then strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                ' The caller's own SqlParameter objects are attached to this command. A
                ' SqlParameter can belong to only one parameter collection, so the same instances
                ' cannot be passed to a second call. Each call needs fresh parameters.
                sqCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dtData = New clsDbpClubs.clsDtpClubs
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function
    ''' <summary>
    ''' This combines the equality filter of the ParamArray overload with a validated sort. The
    ''' WHERE clause must be appended before ORDER BY for the statement to be valid SQL.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDbpClubs.clsDtpClubs
        Dim dtData As clsDbpClubs.clsDtpClubs
        Try
            Dim aList As New List(Of String)
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
            For Each spParam As SqlParameter In aspParams
                ' This is the same "@" check as the unsorted overload, written as a single-line
                ' If.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & _
                    spParam.ParameterName)
                aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If aList.Count > 0 Then strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            ' ORDER BY is appended whether or not a WHERE clause was added. With no parameters,
            ' this behaves like the sort-only overload.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                sqCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dtData = New clsDbpClubs.clsDtpClubs
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDbpClubs.clsDtpClubs
        Dim dtData As clsDbpClubs.clsDtpClubs
        Try
            Dim aList As New List(Of String)
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                                        "Parameter name missing leading '@'. Parameter: " & _
                                        spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value, not the parameter's SqlDbType.
                ' A parameter declared as text but holding Nothing or DBNull therefore falls back
                ' to "=".
                If TypeOf spParam.Value Is String Then
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If aList.Count > 0 Then strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                sqCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dtData = New clsDbpClubs.clsDtpClubs
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function
    ''' <summary>
    ''' This combines the LIKE-for-strings filter with a validated ORDER BY appended after the WHERE
    ''' clause. It behaves like the sort-only overload when no parameters are passed.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                    ByVal scConnection As SqlConnection, _
                                                    ByVal ParamArray aspParams() As SqlParameter) As clsDbpClubs.clsDtpClubs
        Dim dtData As clsDbpClubs.clsDtpClubs
        Try
            Dim aList As New List(Of String)
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                                        "Parameter name missing leading '@'. Parameter: " & _
                                        spParam.ParameterName)
                End If
                ' As in GetDataTableLike, only a String Value gets LIKE. Any other value type,
                ' including a date or number, is compared with "=".
                If TypeOf spParam.Value Is String Then
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If aList.Count > 0 Then strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            ' CheckOrderBy runs after the parameter names are checked. A bad "@" name is therefore
            ' reported before a bad sort clause.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                sqCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dtData = New clsDbpClubs.clsDtpClubs
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function
    ''' <summary>
    ''' Runs the same ClubID query as GetDataRow but returns the whole typed table: zero rows when
    ''' the ID is absent, and every match otherwise. Callers can then test Rows.Count instead of
    ''' checking for Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                           ByVal guidClubID As Guid) As clsDbpClubs.clsDtpClubs
        Dim dtData As clsDbpClubs.clsDtpClubs
        Try
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs] WHERE [ClubID] = @ClubID"
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                ' The parameter is created here from the Guid, so callers need no SqlParameter of
                ' their own for this lookup.
                sqCommand.Parameters.AddWithValue("@ClubID", guidClubID)
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dtData = New clsDbpClubs.clsDtpClubs
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function
    ''' <summary>
    ''' Filters by ClubID and sorts by the vetted clause. This is mainly useful if the ID can match
    ''' more than one row, since a single row needs no ordering.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                         ByVal scConnection As SqlConnection, _
                         ByVal guidClubID As Guid) As clsDbpClubs.clsDtpClubs
        Dim dtData As clsDbpClubs.clsDtpClubs
        Try
            ' The ORDER BY clause follows the fixed WHERE text directly. CheckOrderBy runs during
            ' string building, inside the Try, so its rejection is wrapped like any other error.
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs] WHERE [ClubID] = @ClubID ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                sqCommand.Parameters.AddWithValue("@ClubID", guidClubID)
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dtData = New clsDbpClubs.clsDtpClubs
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function
    ''' <summary>
    ''' Returns every club in a new untyped DataSet whose only table is named "pClubs". Callers read
    ''' it through Tables("pClubs"), with column types inferred by the adapter rather than taken
    ''' from clsDtpClubs.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet
        Dim dsData As DataSet
        Try
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dsData = New DataSet
                    ' Naming the table in Fill gives callers a stable key instead of the adapter's
                    ' default name "Table".
                    sdaAdapter.Fill(dsData, "pClubs")
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' This is the DataSet counterpart of the sort-only GetDataTableSort, with the same ORDER BY
    ''' validation and wrapping rules.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlConnection) As DataSet
        Dim dsData As DataSet
        Try
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs] ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dsData = New DataSet
                    sdaAdapter.Fill(dsData, "pClubs")
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' This is the DataSet counterpart of the equality-filter overload. Parameter names become
    ''' column names, conditions are joined with AND, and no parameters means no WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsData As DataSet
        Try
            Dim aList As New List(Of String)
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                                        "Parameter name missing leading '@'. Parameter: " & _
                                        spParam.ParameterName)
                End If
                ' The bracketed column text comes from the caller's parameter name, so the name's
                ' spelling decides which column is filtered.
                aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If aList.Count > 0 Then strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                ' As with the typed-table overloads, these parameter instances become owned by
                ' this command's collection and cannot be reused in a later call.
                sqCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dsData = New DataSet
                    sdaAdapter.Fill(dsData, "pClubs")
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dsData
    End Function
    ''' <summary>
    ''' This is the DataSet counterpart of the filtered and sorted typed-table overload. It builds
    ''' the equality WHERE clause first and appends the vetted ORDER BY last.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsData As DataSet
        Try
            Dim aList As New List(Of String)
            Dim strSelect As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] FROM [pClubs]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                                        "Parameter name missing leading '@'. Parameter: " & _
                                        spParam.ParameterName)
                End If
                aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If aList.Count > 0 Then strSelect &= " WHERE " & Join(aList.ToArray, " AND ")
            ' The ORDER BY clause is added after any WHERE clause. An empty parameter list
            ' therefore yields a plain sorted SELECT.
            strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)
            Using sqCommand As New SqlCommand(strSelect, scConnection)
                sqCommand.CommandTimeout = 5
                sqCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(sqCommand)
                    dsData = New DataSet
                    ' The table is again named "pClubs", so this method and the other DataSet
                    ' overloads all expose their rows under the same key.
                    sdaAdapter.Fill(dsData, "pClubs")
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                                "clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)
        End Try
        Return dsData
    End Function
End Class
