' Reads rows of the ScreenHideItems table, always selecting the same four columns, and returns
' them either as a DataSet whose table is named ScreenHideItems or as a single row typed as
' clsDrScreenHideItems. The ParamArray methods turn each SqlParameter name into a condition on the
' column of the same name, join the conditions with AND, and bind the parameter objects themselves
' so their values are passed as parameters rather than pasted into the SQL. The Like variants
' compare string values with LIKE, and the Sort variants append a caller-supplied ORDER BY clause.
' The DataSet methods open their own connection from modGlobals.g_strConnectionString, while
' GetDataRow runs on a connection the caller passes in. Every method rethrows ThreadAbortException
' unchanged and wraps any other failure in an ApplicationException that carries the original as
' InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbScreenHideItems

    Friend Shared Function GetDataSet( _
        ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
    ) As System.Data.DataSet

        ' ds is only assigned just before Fill, and every failure is rethrown, so a value that
        ' reaches Return is never Nothing.
        Dim ds As System.Data.DataSet = Nothing

        Try

            Dim lst As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            ' Each parameter name doubles as the column name, so it must match a column of
            ' ScreenHideItems. An unknown name only fails when the server runs the query, and that
            ' failure is wrapped by the handler below.
            For Each p As System.Data.SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    ' This is thrown inside the Try, so the generic handler below catches it and
                    ' wraps it again. The caller therefore sees the table error text followed by
                    ' this message, with this exception as InnerException.
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If
                ' Trim("@"c) strips @ from both ends of the name, so "@EndPoint" becomes
                ' "[EndPoint] = @EndPoint". The right side keeps the @ so that it binds to the
                ' same parameter object that AddRange attaches below.
                lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & _
                    p.ParameterName)
            Next
            ' Without this guard an empty list would leave a bare " WHERE " and the SQL would not
            ' parse.
            If lst.Count > 0 Then
                strSql &= " WHERE " & System.String.Join(" AND ", lst.ToArray)
            End If

            ' Each call opens and disposes its own connection, so modGlobals.g_strConnectionString
            ' must already be set before the first call.
            Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSql, scConnection)
                    ' The timeout is five seconds. A slower query raises a timeout SqlException,
                    ' which surfaces as the wrapped ApplicationException.
                    scCommand.CommandTimeout = 5
                    ' These are the caller's own parameter objects. They supply the values for the
                    ' placeholders built from the same array above, so names and values stay
                    ' paired.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)
                        ds = New System.Data.DataSet
                        ' The result table is named ScreenHideItems, and callers must look it up
                        ' in ds.Tables by that name.
                        sdaAdapter.Fill(ds, "ScreenHideItems")
                    End Using
                End Using
                ' Disposing the connection at End Using would also close it, so this only makes
                ' the release explicit.
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrowing here keeps ThreadAbortException out of the generic handler below, so it
            ' is never turned into an ApplicationException.
            Throw
        Catch ex As System.Exception
            ' Every other failure is wrapped, including connection errors, SQL errors and the
            ' missing-@ check. The original exception is kept as InnerException for diagnosis.
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetDataSet: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return ds

    End Function
    ''' <summary>
    ''' Applies the same equality filter as the ParamArray GetDataSet, then appends strOrderBy
    ''' verbatim after ORDER BY. For example, "[TemplateID], [ItemID] DESC" sorts by template and
    ''' then by descending item. An empty string leaves "ORDER BY " with nothing after it, which the
    ''' server rejects, and that rejection surfaces as the wrapped exception.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
    ) As System.Data.DataSet

        Dim ds As System.Data.DataSet = Nothing

        Try

            Dim lst As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each p As System.Data.SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If
                lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & _
                    p.ParameterName)
            Next
            If lst.Count > 0 Then
                strSql &= " WHERE " & System.String.Join(" AND ", lst.ToArray)
            End If
            ' ORDER BY must follow WHERE in SQL, so it is appended only after the filter has been
            ' joined.
            strSql &= " ORDER BY " & strOrderBy

            Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSql, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)
                        ds = New System.Data.DataSet
                        sdaAdapter.Fill(ds, "ScreenHideItems")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetDataSet: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Chooses the comparison for each parameter from the runtime type of its Value rather than
    ''' from its name, so the same column can be matched either way depending on what the caller
    ''' passes.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
        ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
    ) As System.Data.DataSet

        Dim ds As System.Data.DataSet = Nothing

        Try

            Dim lst As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each p As System.Data.SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If
                ' A String value gets LIKE. For example, @EndPoint = "abc%" yields "[EndPoint]
                ' LIKE @EndPoint" and matches values starting with abc, and a string without % or
                ' _ behaves like an equality match. Any other value, such as a Guid, a Boolean,
                ' Nothing or DBNull, is not a String and falls through to "=".
                If TypeOf p.Value Is String Then
                    lst.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & _
                        p.ParameterName)
                Else
                    lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & _
                        p.ParameterName)
                End If
            Next
            If lst.Count > 0 Then
                strSql &= " WHERE " & System.String.Join(" AND ", lst.ToArray)
            End If

            Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSql, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)
                        ds = New System.Data.DataSet
                        sdaAdapter.Fill(ds, "ScreenHideItems")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetDataSet: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return ds

    End Function
    ''' <summary>
    ''' Combines the per-type LIKE or "=" filter of GetDataSetLike with the verbatim ORDER BY of
    ''' GetDataSetSort, in that order.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
        ByVal strOrderBy As String, _
        ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
    ) As System.Data.DataSet

        Dim ds As System.Data.DataSet = Nothing

        Try

            Dim lst As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each p As System.Data.SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If
                If TypeOf p.Value Is String Then
                    lst.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & _
                        p.ParameterName)
                Else
                    lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & _
                        p.ParameterName)
                End If
            Next
            If lst.Count > 0 Then
                strSql &= " WHERE " & System.String.Join(" AND ", lst.ToArray)
            End If
            ' This is appended after the optional WHERE, so sorting works with or without filters.
            strSql &= " ORDER BY " & strOrderBy

            Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSql, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)
                        ds = New System.Data.DataSet
                        sdaAdapter.Fill(ds, "ScreenHideItems")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetDataSet: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return ds

    End Function
    ''' <summary>
    ''' Fetches rows by ItemID with a fixed query that has one placeholder. AddWithValue infers the
    ''' SQL type from the Guid argument, and the DataSet may hold zero or more rows depending on
    ''' what the table contains for that ID.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal guidItemID As System.Guid _
    ) As System.Data.DataSet

        Dim ds As System.Data.DataSet = Nothing

        Try

            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] " & _
                "WHERE [ItemID] = @ItemID"

            Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New System.Data.SqlClient.SqlCommand( _
                    strSql, scConnection)
                    scCommand.CommandTimeout = 5
                    ' The placeholder name in strSql and this name must match exactly, or the
                    ' server reports an undeclared @ItemID.
                    scCommand.Parameters.AddWithValue("@ItemID", _
                        guidItemID)
                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter( _
                        scCommand)
                        ds = New System.Data.DataSet
                        sdaAdapter.Fill(ds, "ScreenHideItems")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetDataSet: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return ds

    End Function
    ''' <summary>
    ''' Same fixed ItemID filter as GetDataSet(Guid), with strOrderBy appended verbatim after it.
    ''' Overload resolution picks this method over the ParamArray GetDataSetSort when the second
    ''' argument is a Guid.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal guidItemID As System.Guid _
    ) As System.Data.DataSet

        Dim ds As System.Data.DataSet = Nothing

        Try

            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] " & _
                "WHERE [ItemID] = @ItemID ORDER BY " & strOrderBy

            Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New System.Data.SqlClient.SqlCommand( _
                    strSql, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddWithValue("@ItemID", _
                        guidItemID)
                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter( _
                        scCommand)
                        ds = New System.Data.DataSet
                        sdaAdapter.Fill(ds, "ScreenHideItems")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetDataSet: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Runs the same SQL with the same single parameter as GetDataSet(Guid). Despite returning a
    ''' "record", the result is a DataSet that can contain every row matching the ItemID, not just
    ''' the first one.
    ''' </summary>
    Friend Shared Function GetRecord( _
        ByVal guidItemID As System.Guid _
    ) As System.Data.DataSet

        Dim ds As System.Data.DataSet = Nothing

        Try

            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems] " & _
                "WHERE [ItemID] = @ItemID"

            Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New System.Data.SqlClient.SqlCommand( _
                    strSql, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddWithValue("@ItemID", _
                        guidItemID)
                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter( _
                        scCommand)
                        ds = New System.Data.DataSet
                        sdaAdapter.Fill(ds, "ScreenHideItems")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetRecord: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return ds

    End Function
    ''' <summary>
    ''' Builds the equality filter exactly as the ParamArray GetDataSet does. No TOP is added, so
    ''' all matching rows are returned, and an empty ParamArray returns the whole table.
    ''' </summary>
    Friend Shared Function GetRecord( _
        ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
    ) As System.Data.DataSet

        Dim ds As System.Data.DataSet = Nothing

        Try

            Dim lst As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each p As System.Data.SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If
                lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & _
                    p.ParameterName)
            Next
            If lst.Count > 0 Then
                strSql &= " WHERE " & System.String.Join(" AND ", lst.ToArray)
            End If

            Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSql, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)
                        ds = New System.Data.DataSet
                        sdaAdapter.Fill(ds, "ScreenHideItems")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetRecord: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Uses the per-parameter LIKE or "=" choice of GetDataSetLike and returns all matching rows in
    ''' a DataSet.
    ''' </summary>
    Friend Shared Function GetRecordLike( _
        ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
    ) As System.Data.DataSet

        Dim ds As System.Data.DataSet = Nothing

        Try

            Dim lst As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each p As System.Data.SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If
                If TypeOf p.Value Is String Then
                    lst.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & _
                        p.ParameterName)
                Else
                    lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & _
                        p.ParameterName)
                End If
            Next
            If lst.Count > 0 Then
                strSql &= " WHERE " & System.String.Join(" AND ", lst.ToArray)
            End If

            Using scConnection As New System.Data.SqlClient.SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand( _
                    strSql, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter( _
                        scCommand)
                        ds = New System.Data.DataSet
                        sdaAdapter.Fill(ds, "ScreenHideItems")
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetRecord: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Returns the first row of the unfiltered, unsorted table as the server delivers it, or
    ''' Nothing when the table is empty. The caller's connection is neither opened nor closed here;
    ''' SqlDataAdapter.Fill opens a closed connection and closes it again afterwards, and leaves an
    ''' already open one open.
    ''' </summary>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As System.Data.SqlClient.SqlConnection _
    ) As clsDrScreenHideItems

        Dim drRecord As clsDrScreenHideItems = Nothing

        Try

            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"
            Using scCommand As New SqlClient.SqlCommand( _
                strSql, scConnection)
                scCommand.CommandTimeout = 5
                Using sdaAdapter As New SqlClient.SqlDataAdapter( _
                    scCommand)
                    ' Filling the typed table lets row 0 be cast directly to clsDrScreenHideItems.
                    ' All rows are read, but only the first is kept.
                    Using dt As New clsDtScreenHideItems
                        sdaAdapter.Fill(dt)
                        ' With zero rows drRecord stays Nothing, so callers must test the result
                        ' before using it.
                        If dt.Rows.Count > 0 Then
                            drRecord = DirectCast(dt.Rows(0),  _
                                clsDrScreenHideItems)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetDataRow: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return drRecord

    End Function

    Friend Shared Function GetDataRow( _
        ByVal scConnection As System.Data.SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter _
    ) As clsDrScreenHideItems

        Dim drRecord As clsDrScreenHideItems = Nothing

        Try

            Dim lst As New System.Collections.Generic.List(Of String)
            Dim strSql As String = "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] FROM [ScreenHideItems]"

            For Each p As System.Data.SqlClient.SqlParameter In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        p.ParameterName)
                End If
                lst.Add("[" & p.ParameterName.Trim("@"c) & "] = " & _
                    p.ParameterName)
            Next
            If lst.Count > 0 Then
                strSql &= " WHERE " & System.String.Join(" AND ", lst.ToArray)
            End If

            Using scCommand As New SqlClient.SqlCommand( _
                strSql, scConnection)
                scCommand.CommandTimeout = 5
                ' The placeholders built above resolve to these parameter objects. If none were
                ' passed, the range is empty and the query returns the first row of the whole
                ' table.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter( _
                    scCommand)
                    Using dt As New clsDtScreenHideItems
                        ' Fill uses the connection state rule described for the unfiltered
                        ' overload, so an open caller connection stays open after this call.
                        sdaAdapter.Fill(dt)
                        If dt.Rows.Count > 0 Then
                            drRecord = DirectCast(dt.Rows(0),  _
                                clsDrScreenHideItems)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As System.Exception
            Throw New System.ApplicationException( _
                "clsDbScreenHideItems.GetDataRow: " & _
                "Error retrieving data from table ""ScreenHideItems"": " & _
                ex.Message, ex)
        End Try

        Return drRecord

    End Function

End Class
