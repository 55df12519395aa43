' Reads rows of the pPlayCall table through ADO.NET and returns them as a single typed row, a
' typed clsDtpPlayCall table or an untyped DataSet. Each method builds a SELECT of the same four
' columns, opens its own connection from g_strConnectionString, runs the query with a five-second
' timeout and fills a new container. Filtering comes either from a PlayCallID Guid or from
' SqlParameter objects, where each parameter's name becomes both a column name and its
' placeholder. Sort expressions pass through SafeOrderBy before they are appended. Any failure
' except a thread abort is rethrown as an ApplicationException that names the table and keeps the
' original as the inner exception.
Partial Friend NotInheritable Class clsDbpPlayCall

#Region " Select Methods "

    ''' <summary>
    ''' Selects a single record from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDrpPlayCall

        ' Stays Nothing when the query returns no rows, so the caller gets Nothing for no match
        ' rather than an exception.
        Dim drData As clsDrpPlayCall = Nothing

        ' The Try also covers building the query, so the missing-'@' exception thrown in the loop
        ' reaches the caller wrapped by the general Catch below, with the table-error prefix on
        ' its message.
        Try

            ' Holds one condition per parameter, in the order the parameters were passed; they are
            ' joined with AND further down.
            Dim aList As New List(Of String)

            Dim sbSelect As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall]"

            ' Parse the parameters into a WHERE clause

            For Each sp As SqlClient.SqlParameter In aspParams

                ' Each parameter name serves as both the column name and the placeholder in the
                ' SQL text, so a name without '@' could not act as a placeholder.
                If (Not sp.ParameterName.StartsWith("@")) Then

                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)

                End If

                ' The value's runtime type chooses the operator, so the same column can be matched
                ' by pattern or by equality depending on what the caller passes.
                If (TypeOf sp.Value Is String) Then

                    ' Trim("@") strips '@' from both ends, so "@PlayCallDescription" with the
                    ' value "Run%" becomes "[PlayCallDescription] LIKE @PlayCallDescription" and
                    ' matches descriptions starting with "Run". The value acts as the pattern, so
                    ' '%' and '_' in it are wildcards.
                    aList.Add("[" & sp.ParameterName.Trim("@") & "] LIKE " & sp.ParameterName)

                Else

                    ' Guid, Boolean and other non-string values are compared with '='. A DBNull
                    ' value also lands here, and under SQL Server's default null handling "= NULL"
                    ' matches no row.
                    aList.Add("[" & sp.ParameterName.Trim("@") & "] = " & sp.ParameterName)

                End If

            Next

            ' With no parameters there is no WHERE clause and every row is read, so the method
            ' then returns whichever row comes first.
            If (aList.Count > 0) Then

                sbSelect &= " WHERE " & Join(aList.ToArray, " AND ")

            End If

            ' Each call opens and disposes its own connection; the Using closes it even when an
            ' exception leaves the block early.
            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSelect, cn)

                    ' A query that runs longer than five seconds raises a SqlException, which the
                    ' general Catch wraps.
                    cm.CommandTimeout = 5
                    ' The placeholders in the text and the names in the collection both come from
                    ' the same ParameterName values, so they always match one to one.
                    cm.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cm)
                        Using dt As New clsDtpPlayCall

                            ' The connection is already open, so Fill leaves it open and the Close
                            ' below ends it.
                            da.Fill(dt)

                            ' When several rows match, only the first is kept, and with no ORDER
                            ' BY the server decides which one that is.
                            If (dt.Rows.Count > 0) Then

                                ' The cast relies on clsDtpPlayCall producing rows of type
                                ' clsDrpPlayCall; any other row type fails here and is wrapped by
                                ' the Catch.
                                drData = CType(dt.Rows(0), clsDrpPlayCall)

                            End If

                        End Using
                    End Using
                End Using

                ' If an exception skips this call, leaving the Using block still closes the
                ' connection.
                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            ' A bare Throw keeps the original stack trace. Catching ThreadAbortException first
            ' stops the general Catch from wrapping a thread abort in an ApplicationException.
            Throw

        Catch ex As Exception

            ' Every other failure, including SQL errors, timeouts and the missing-'@' check,
            ' reaches the caller as an ApplicationException whose inner exception is the original.
            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataRow: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (drData)

    End Function

    ''' <summary>
    ''' Selects a single record from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal guidPlayCallID As System.Guid) As clsDrpPlayCall

        ' Nothing is returned when no row has the given PlayCallID.
        Dim drData As clsDrpPlayCall = Nothing

        Try

            ' The Guid is passed as a parameter and never joined into the SQL text.
            Dim sbSQL As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID"

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSQL, cn)

                    cm.CommandTimeout = 5
                    ' AddWithValue infers the SQL type from the Guid, which maps to
                    ' uniqueidentifier.
                    cm.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

                    Using da As New SqlClient.SqlDataAdapter(cm)
                        Using dt As New clsDtpPlayCall

                            da.Fill(dt)

                            If (dt.Rows.Count > 0) Then

                                ' If more than one row carried the same PlayCallID, only the first
                                ' would be returned.
                                drData = CType(dt.Rows(0), clsDrpPlayCall)

                            End If

                        End Using
                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataRow: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (drData)

    End Function

    ''' <summary>
    ''' Selects multiple records from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDtpPlayCall

        ' Assigned only inside the Using blocks; any failure before that leaves through a Throw,
        ' so the Return never sees it unset.
        Dim dtData As clsDtpPlayCall

        Try

            ' No WHERE and no ORDER BY, so every row comes back in whatever order the server uses.
            Dim sbSQL As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall]"

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSQL, cn)

                    cm.CommandTimeout = 5

                    Using da As New SqlClient.SqlDataAdapter(cm)

                        ' A new typed table is created on each call, so separate callers never
                        ' share the same result object.
                        dtData = New clsDtpPlayCall
                        da.Fill(dtData)


                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (dtData)

    End Function

    ''' <summary>
    ''' Selects multiple records from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtpPlayCall

        Dim dtData As clsDtpPlayCall

        Try

            ' Trim of Nothing or of whitespace gives "", which leaves out the ORDER BY. Otherwise
            ' SafeOrderBy validates the text: "PlayCallDescription DESC" gives "... FROM
            ' [pPlayCall] ORDER BY PlayCallDescription DESC", while an invalid expression throws,
            ' and the Catch wraps that exception.
            Dim sbSQL As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall]" & If(Trim(strOrderBy) = "", "", " ORDER BY " & SafeOrderBy(strOrderBy))

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSQL, cn)

                    cm.CommandTimeout = 5

                    Using da As New SqlClient.SqlDataAdapter(cm)

                        dtData = New clsDtpPlayCall
                        da.Fill(dtData)


                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (dtData)

    End Function

    ''' <summary>
    ''' Selects multiple records from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtpPlayCall

        Dim dtData As clsDtpPlayCall

        Try

            ' One condition per parameter, joined with AND later.
            Dim aList As New List(Of String)

            Dim sbSelect As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall]"

            ' Parse the parameters into a WHERE clause

            For Each sp As SqlClient.SqlParameter In aspParams

                If (Not sp.ParameterName.StartsWith("@")) Then

                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)

                End If

                ' Unlike the Like variants, every value is compared with '=', strings included, so
                ' "Run%" matches only a description that is literally "Run%".
                aList.Add("[" & sp.ParameterName.Trim("@") & "] = " & sp.ParameterName)

            Next

            If (aList.Count > 0) Then

                ' For "@PlayCallIsActive" and "@PlayCallIsCurrent" this gives "WHERE
                ' [PlayCallIsActive] = @PlayCallIsActive AND [PlayCallIsCurrent] =
                ' @PlayCallIsCurrent"; with no parameters the whole table is returned.
                sbSelect &= " WHERE " & Join(aList.ToArray, " AND ")

            End If

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSelect, cn)

                    cm.CommandTimeout = 5
                    cm.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cm)

                        dtData = New clsDtpPlayCall
                        da.Fill(dtData)


                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (dtData)

    End Function

    ''' <summary>
    ''' Selects multiple records from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtpPlayCall

        Dim dtData As clsDtpPlayCall

        Try

            ' Conditions are built the same way as in the equality-only GetDataTable overload.
            Dim aList As New List(Of String)

            Dim sbSelect As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall]"

            ' Parse the parameters into a WHERE clause

            For Each sp As SqlClient.SqlParameter In aspParams

                If (Not sp.ParameterName.StartsWith("@")) Then

                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)

                End If

                ' Every value is compared with '=', strings included.
                aList.Add("[" & sp.ParameterName.Trim("@") & "] = " & sp.ParameterName)

            Next

            If (aList.Count > 0) Then

                sbSelect &= " WHERE " & Join(aList.ToArray, " AND ")

            End If

            ' ORDER BY has to follow WHERE in SQL, so it is appended only after the WHERE clause
            ' is complete. A blank or Nothing sort string adds nothing.
            If Trim(strOrderBy) <> "" Then sbSelect &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSelect, cn)

                    cm.CommandTimeout = 5
                    cm.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cm)

                        dtData = New clsDtpPlayCall
                        da.Fill(dtData)


                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (dtData)

    End Function

    ''' <summary>
    ''' Selects multiple records from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtpPlayCall

        Dim dtData As clsDtpPlayCall

        Try

            ' Conditions are gathered here and then joined with AND.
            Dim aList As New List(Of String)

            Dim sbSelect As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall]"

            ' Parse the parameters into a WHERE clause

            For Each sp As SqlClient.SqlParameter In aspParams

                If (Not sp.ParameterName.StartsWith("@")) Then

                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)

                End If

                ' Strings are matched by pattern and every other type by equality, as in
                ' GetDataRowLike, but every matching row is kept.
                If (TypeOf sp.Value Is String) Then

                    aList.Add("[" & sp.ParameterName.Trim("@") & "] LIKE " & sp.ParameterName)

                Else

                    aList.Add("[" & sp.ParameterName.Trim("@") & "] = " & sp.ParameterName)

                End If

            Next

            If (aList.Count > 0) Then

                ' A string "@PlayCallDescription" of "%Blitz%" with a Boolean "@PlayCallIsActive"
                ' gives "WHERE [PlayCallDescription] LIKE @PlayCallDescription AND
                ' [PlayCallIsActive] = @PlayCallIsActive".
                sbSelect &= " WHERE " & Join(aList.ToArray, " AND ")

            End If

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSelect, cn)

                    cm.CommandTimeout = 5
                    cm.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cm)

                        dtData = New clsDtpPlayCall
                        da.Fill(dtData)


                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (dtData)

    End Function

    ''' <summary>
    ''' Selects multiple records from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtpPlayCall

        Dim dtData As clsDtpPlayCall

        Try

            ' Same condition building as GetDataTableLike, with sorting added after it.
            Dim aList As New List(Of String)

            Dim sbSelect As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall]"

            ' Parse the parameters into a WHERE clause

            For Each sp As SqlClient.SqlParameter In aspParams

                If (Not sp.ParameterName.StartsWith("@")) Then

                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)

                End If

                ' Strings are matched with LIKE, so their values act as patterns; every other type
                ' uses '='.
                If (TypeOf sp.Value Is String) Then

                    aList.Add("[" & sp.ParameterName.Trim("@") & "] LIKE " & sp.ParameterName)

                Else

                    aList.Add("[" & sp.ParameterName.Trim("@") & "] = " & sp.ParameterName)

                End If

            Next

            If (aList.Count > 0) Then

                sbSelect &= " WHERE " & Join(aList.ToArray, " AND ")

            End If

            ' The sort is appended after the WHERE clause, because SQL requires that order.
            If Trim(strOrderBy) <> "" Then sbSelect &= " ORDER BY " & SafeOrderBy(strOrderBy)

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSelect, cn)

                    cm.CommandTimeout = 5
                    cm.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cm)

                        dtData = New clsDtpPlayCall
                        da.Fill(dtData)


                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (dtData)

    End Function

    ''' <summary>
    ''' Selects multiple records from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal guidPlayCallID As System.Guid) As clsDtpPlayCall

        Dim dtData As clsDtpPlayCall

        Try

            ' Returns a table rather than a row, so no match gives an empty table instead of
            ' Nothing.
            Dim sbSQL As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID"

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSQL, cn)

                    cm.CommandTimeout = 5
                    cm.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

                    Using da As New SqlClient.SqlDataAdapter(cm)

                        dtData = New clsDtpPlayCall
                        da.Fill(dtData)


                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (dtData)

    End Function

    ''' <summary>
    ''' Selects multiple records, in a specified sort order, from the
    ''' pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal guidPlayCallID As System.Guid) As clsDtpPlayCall

        Dim dtData As clsDtpPlayCall

        Try

            ' The optional ORDER BY comes after the fixed WHERE on PlayCallID, following the same
            ' blank-string rule as the other Sort methods.
            Dim sbSQL As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID" & If(Trim(strOrderBy) = "", "", " ORDER BY " & SafeOrderBy(strOrderBy))

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSQL, cn)

                    cm.CommandTimeout = 5
                    cm.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)

                    Using da As New SqlClient.SqlDataAdapter(cm)

                        dtData = New clsDtpPlayCall
                        da.Fill(dtData)


                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataTable: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (dtData)

    End Function

    ''' <summary>
    ''' Selects all records from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataSet() As DataSet

        Dim dsData As DataSet

        Try

            Dim sbSQL As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall]"

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSQL, cn)

                    cm.CommandTimeout = 5

                    Using da As New SqlClient.SqlDataAdapter(cm)

                        dsData = New DataSet
                        ' The table inside the DataSet is named "pPlayCall", so callers read it as
                        ' Tables("pPlayCall"). It is untyped, with its columns created from the
                        ' query's result schema.
                        da.Fill(dsData, "pPlayCall")

                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataSet: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (dsData)

    End Function

    ''' <summary>
    ''' Selects all records from the pPlayCall table.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet

        Dim dsData As DataSet

        Try

            Dim sbSQL As String = _
                "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] " & _
                "FROM [pPlayCall]" & If(Trim(strOrderBy) = "", "", " ORDER BY " & SafeOrderBy(strOrderBy))

            Using cn As New SqlClient.SqlConnection(g_strConnectionString)

                cn.Open()

                Using cm As New SqlClient.SqlCommand(sbSQL, cn)

                    cm.CommandTimeout = 5

                    Using da As New SqlClient.SqlDataAdapter(cm)

                        dsData = New DataSet
                        ' Same as GetDataSet, with the validated ORDER BY added when the sort
                        ' string is not blank.
                        da.Fill(dsData, "pPlayCall")

                    End Using
                End Using

                cn.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New System.ApplicationException( _
                "clsDbpPlayCall.GetDataSet: Error retrieving data from table ""pPlayCall"": " & _
                ex.Message, ex)

        End Try

        Return (dsData)

    End Function

    ''' <summary>
    ''' Ensures a sort expression holds only column names, separators and sort keywords.
    ''' </summary>
    Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String

        ' Nothing becomes an empty string, and the callers then leave the ORDER BY out.
        If (strOrderBy Is Nothing) Then

            Return String.Empty

        End If

        ' Only comma-separated column names, each optionally followed by ASC or DESC,
        ' pass. "[PlayCallDescription] DESC, PlayCallID" passes;
        ' "LEN(PlayCallDescription)" fails because of the parentheses. The empty string also
        ' passes, since the pattern allows zero characters.
        If (Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then

            ' The ApplicationException raised here reaches the caller wrapped by the calling
            ' method's general Catch.
            Throw New System.ApplicationException("Invalid sort expression: " & strOrderBy)

        End If

        ' The input is returned unchanged, surrounding whitespace included. Because matching
        ' ignores case, "desc" passes as well as "DESC", and dotted names such as "p.PlayCallID"
        ' also pass.
        Return strOrderBy

    End Function

#End Region

End Class
