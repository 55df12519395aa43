Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblLogRotations

#Region " Constructor "

#End Region

#Region " Public Methods "


    ''' <summary>
    ''' Description: This method returns all records from the table in a DataSet
    '''   that are LIKE the given search parameter(s).
    ''' </summary>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="aspParams">Param array (comma-delimited list) of SqlParameters.</param>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                         ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' Filters the whole table into an untyped DataSet. String parameters are matched with LIKE
        ' and all others with "=".
        Try
            Dim slCriteria As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            For Each spParam As SqlParameter In aspParams
                'Find the name of the column associated with this SqlParameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This throws inside the Try, so the caller receives it wrapped again by the
                    ' general Catch below. Nothing has been sent to the server at this point.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Place the LIKE condition in the field's criteria.
                If TypeOf spParam.Value Is String Then
                    ' A string value is compared with LIKE, so the caller supplies any wildcards.
                    ' For example, "@LogRotationAction" with value "Sub%" becomes
                    ' "[LogRotationAction] LIKE @LogRotationAction" and matches every action
                    ' starting with "Sub". Without a wildcard it acts much like an equality test.
                    slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    ' Every non-string value uses "=", including DBNull.Value. Under SQL Server's
                    ' default ANSI_NULLS setting, "= NULL" matches no row, so a null filter
                    ' returns nothing.
                    slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If slCriteria.Count > 0 Then
                ' Each criterion is joined with AND, so every parameter narrows the result. With
                ' no parameters there is no WHERE clause and the whole table is returned.
                strSQL &= " WHERE " & Join(slCriteria.ToArray(), " AND ")
            End If

            ' This command has no transaction. If the connection has an open local transaction,
            ' SqlClient refuses to run the command. In that case, use one of the overloads that
            ' take a SqlTransaction.
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' Five seconds is much shorter than the ADO.NET default of thirty. A query that
                ' runs longer fails with a timeout, which reaches the caller as the wrapped
                ' ApplicationException.
                cmdSelect.CommandTimeout = 5
                ' AddRange attaches the caller's own SqlParameter objects to this command. ADO.NET
                ' throws if a parameter already belongs to another command's collection, so each
                ' parameter object can be passed to only one call.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dsDataSet As DataSet = New DataSet()
                    ' The result table is named "lLogRotations", so callers can look it up by that
                    ' name in the DataSet's Tables.
                    daDataAdapter.Fill(dsDataSet, "lLogRotations")
                    Return dsDataSet
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so callers still see its own type and it is
            ' not wrapped as a data error.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is appended for
            ' logging.
            Throw New ApplicationException("clsDblLogRotations.GetRecord: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Description: This method returns the first row of all records from the table.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use or <code>null</code> to specify no transaction.</param>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) As clsDrlLogRotations
        ' Stays Nothing when the table is empty, so callers must test for Nothing before using the
        ' row.
        Dim drlLogRotations As clsDrlLogRotations = Nothing
        Try
            ' The whole table is read to return a single row, so the cost grows with the size of
            ' the log.
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            ' When stTransaction is given, it must belong to scConnection, or SqlClient throws
            ' when the command runs.
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Using dtlLogRotations As clsDtlLogRotations = New clsDtlLogRotations()
                        ' Fill opens a closed connection and closes it again afterwards. A
                        ' connection that is already open is left open.
                        daDataAdapter.Fill(dtlLogRotations)
                        If dtlLogRotations.Rows.Count > 0 Then
                            ' There is no ORDER BY, so "first" is whichever row the server returns
                            ' first. When several rows qualify, which one comes back is not fixed.
                            drlLogRotations = CType(dtlLogRotations.Rows(0), clsDrlLogRotations)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataRow: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
        Return drlLogRotations
    End Function

    ''' <summary>
    ''' Description: This method returns the first row of all records from the table.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use or <code>null</code> to specify no transaction.</param>
    ''' <param name="aspParams">Param array (comma-delimited list) of SqlParameters.</param>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDrlLogRotations
        ' Returns one row matching every parameter by equality, or Nothing when none match. Unlike
        ' the Like variants, string values here get "=" as well.
        Dim drlLogRotations As clsDrlLogRotations = Nothing
        Try
            Dim slCriteria As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            For Each spParam As SqlParameter In aspParams
                'Find the name of the column associated with this SqlParameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For example, "@RotationID" becomes "[RotationID] = @RotationID".
                slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next
            If slCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(slCriteria.ToArray(), " AND ")
            End If

            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Using dtlLogRotations As clsDtlLogRotations = New clsDtlLogRotations()
                        daDataAdapter.Fill(dtlLogRotations)
                        If dtlLogRotations.Rows.Count > 0 Then
                            ' If the filters match several rows, only the first one returned by
                            ' the server is kept, and its choice is not fixed.
                            drlLogRotations = CType(dtlLogRotations.Rows(0), clsDrlLogRotations)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataRow: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
        Return drlLogRotations
    End Function

    ''' <summary>
    ''' Description: This method returns the first row of all records from the table
    ''' that are LIKE the passed parameters.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use or <code>null</code> to specify no transaction.</param>
    ''' <param name="aspParams">Param array (comma-delimited list) of SqlParameters.</param>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDrlLogRotations
        ' Returns the first row matching the parameters, using LIKE for strings and "=" for other
        ' values, or Nothing when none match.
        Dim drlLogRotations As clsDrlLogRotations = Nothing
        Try
            Dim slCriteria As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            For Each spParam As SqlParameter In aspParams
                'Find the name of the column associated with this SqlParameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Place the LIKE condition in the field's criteria.
                If TypeOf spParam.Value Is String Then
                    ' A string value is compared with LIKE, so wildcards in the value widen the
                    ' match. Without them the match behaves close to equality.
                    slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If slCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(slCriteria.ToArray(), " AND ")
            End If

            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Using dtlLogRotations As clsDtlLogRotations = New clsDtlLogRotations()
                        daDataAdapter.Fill(dtlLogRotations)
                        If dtlLogRotations.Rows.Count > 0 Then
                            drlLogRotations = CType(dtlLogRotations.Rows(0), clsDrlLogRotations)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataRow: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
        Return drlLogRotations
    End Function


    ''' <summary>
    ''' Description: This method returns the record from the table that matches the
    '''   passed primary key values.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use or <code>null</code> to specify no transaction.</param>
    ''' <param name="guidLogID">Primary key column &lsquo;LogID&rsquo; in table &lsquo;lLogRotations&rsquo;.</param>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal guidLogID As Guid) As clsDrlLogRotations
        ' Looks a row up by its primary key. Since LogID is the key, at most one row can match,
        ' and Nothing means no such LogID exists.
        Dim drlLogRotations As clsDrlLogRotations = Nothing
        Try
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations] WHERE [LogID] = @LogID"
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                ' AddWithValue infers the SQL type from the Guid, so @LogID is sent as a
                ' uniqueidentifier.
                cmdSelect.Parameters.AddWithValue("@LogID", guidLogID)
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Using dtlLogRotations As clsDtlLogRotations = New clsDtlLogRotations()
                        daDataAdapter.Fill(dtlLogRotations)
                        If dtlLogRotations.Rows.Count > 0 Then
                            drlLogRotations = CType(dtlLogRotations.Rows(0), clsDrlLogRotations)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataRow: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
        Return drlLogRotations
    End Function

    ''' <summary>
    ''' Description: This method returns all records from the table in a typed DataTable.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use or <code>null</code> to specify no transaction.</param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction) As clsDtlLogRotations
        ' Returns every row in a typed table. An empty table means the log holds no entries, not
        ' that an error occurred.
        Try
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    ' This table is not in a Using block because it is returned, and the caller
                    ' owns it afterwards.
                    Dim dtlLogRotations As clsDtlLogRotations = New clsDtlLogRotations()
                    daDataAdapter.Fill(dtlLogRotations)
                    Return dtlLogRotations
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Description: This method returns all records from the table in a typed DataTable.
    ''' </summary>
    ''' <param name="strOrderBy">String to use for an SQL ORDER BY clause.</param>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use or <code>null</code> to specify no transaction.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction) As clsDtlLogRotations
        ' Returns every row sorted by strOrderBy.
        Try
            ' strOrderBy is inserted as SQL text, not as a parameter, so it must be a valid ORDER
            ' BY list such as "[LogTimestamp] DESC". An empty or Nothing value leaves a bare
            ' "ORDER BY", which the server rejects.
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations] ORDER BY " & strOrderBy
            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtlLogRotations As clsDtlLogRotations = New clsDtlLogRotations()
                    daDataAdapter.Fill(dtlLogRotations)
                    Return dtlLogRotations
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Description: This method returns all records from the table in a typed DataTable
    ''' that match(es) the given search parameter(s).
    ''' </summary>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use or <code>null</code> to specify no transaction.</param>
    ''' <param name="aspParams">Param array (comma-delimited list) of SqlParameters.</param>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogRotations
        ' Returns all rows whose columns equal every given parameter, in whatever order the server
        ' returns them.
        Try
            Dim slCriteria As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            For Each spParam As SqlParameter In aspParams
                'Find the name of the column associated with this SqlParameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Strings are compared with "=" here too, so a "%" in the value is matched as a
                ' literal character and not as a wildcard.
                slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next
            If slCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(slCriteria.ToArray(), " AND ")
            End If

            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtlLogRotations As clsDtlLogRotations = New clsDtlLogRotations()
                    daDataAdapter.Fill(dtlLogRotations)
                    Return dtlLogRotations
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Description: This method returns all records from the table in a typed DataTable
    ''' that match(es) the given search parameter(s).
    ''' </summary>
    ''' <param name="strOrderBy">String to use for an SQL ORDER BY clause.</param>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use or <code>null</code> to specify no transaction.</param>
    ''' <param name="aspParams">Param array (comma-delimited list) of SqlParameters.</param>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogRotations
        ' Same filtering as GetDataTable with parameters, followed by sorting with strOrderBy.
        Try
            Dim slCriteria As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            For Each spParam As SqlParameter In aspParams
                'Find the name of the column associated with this SqlParameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            Next
            If slCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(slCriteria.ToArray(), " AND ")
            End If
            ' ORDER BY must come after the WHERE clause, so it is appended only once the criteria
            ' are in place.
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtlLogRotations As clsDtlLogRotations = New clsDtlLogRotations()
                    daDataAdapter.Fill(dtlLogRotations)
                    Return dtlLogRotations
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Description: This method returns all records from the table in a typed DataTable
    ''' that are LIKE the passed parameters.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use or <code>null</code> to specify no transaction.</param>
    ''' <param name="aspParams">Param array (comma-delimited list) of SqlParameters.</param>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogRotations
        ' Filters with LIKE for string values and "=" for all others, then returns every matching
        ' row.
        Try
            Dim slCriteria As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            For Each spParam As SqlParameter In aspParams
                'Find the name of the column associated with this SqlParameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Place the LIKE condition in the field's criteria.
                If TypeOf spParam.Value Is String Then
                    ' A string value is compared with LIKE, so wildcards in the value widen the
                    ' match. Without them the match behaves close to equality.
                    slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If slCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(slCriteria.ToArray(), " AND ")
            End If

            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtlLogRotations As clsDtlLogRotations = New clsDtlLogRotations()
                    daDataAdapter.Fill(dtlLogRotations)
                    Return dtlLogRotations
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Description: This method returns all records from the table in a typed DataTable
    ''' that are LIKE the passed parameters.
    ''' </summary>
    ''' <param name="strOrderBy">String to use for an SQL ORDER BY clause.</param>
    ''' <param name="scConnection">SQL Connection to use.</param>
    ''' <param name="stTransaction">Transaction to use or <code>null</code> to specify no transaction.</param>
    ''' <param name="aspParams">Param array (comma-delimited list) of SqlParameters.</param>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDtlLogRotations
        ' Same filtering as GetDataTableLike, then sorted by strOrderBy. The order text goes into
        ' the SQL as written.
        Try
            Dim slCriteria As List(Of String) = New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [RotationID], [LogRotationRow], [LogRotationCol], [LogRotationAction] FROM [lLogRotations]"
            For Each spParam As SqlParameter In aspParams
                'Find the name of the column associated with this SqlParameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Place the LIKE condition in the field's criteria.
                If TypeOf spParam.Value Is String Then
                    slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
                Else
                    slCriteria.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
                End If
            Next

            If slCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(slCriteria.ToArray(), " AND ")
            End If
            ' This must stay after the WHERE clause. strOrderBy must be non-empty SQL text naming
            ' the columns to sort by.
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdSelect As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.CommandTimeout = 5
                cmdSelect.Parameters.AddRange(aspParams)
                Using daDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelect)
                    Dim dtlLogRotations As clsDtlLogRotations = New clsDtlLogRotations()
                    daDataAdapter.Fill(dtlLogRotations)
                    Return dtlLogRotations
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDblLogRotations.GetDataTable: Error retrieving data from table ""lLogRotations"": " & ex.Message, ex)
        End Try
    End Function


#End Region

End Class
