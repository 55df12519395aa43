Partial Friend NotInheritable Class clsDblLogMatchUps

#Region " Sort Order Check "

    Private Shared Function ValidatedLogMatchUpsOrderBy(ByVal strOrderBy As String) As String
        ' The sort text is joined into the SQL, so it must be one or more comma-separated column
        ' names, each optionally in square brackets and optionally followed by ASC or DESC in any
        ' case. For example "[LogTimestamp] DESC, PlayerID" passes. Nothing, an empty string, a
        ' dotted name, a space inside brackets, or any semicolon or parenthesis throws. Callers
        ' run this inside their own Try, so this exception reaches them wrapped in their
        ' ApplicationException.
        If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?\s*(,\s*\[?\w+\]?(\s+(ASC|DESC))?\s*)*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            Throw New ApplicationException("Invalid sort order: " & strOrderBy)
        End If
        Return strOrderBy
    End Function

#End Region

#Region " Retrieve Data From Database (DTL / DTS)"

#Region " DtlLookup Search (DTL) By Like "

    ''' <summary>
    ''' Returns a DataTable from the "lLogMatchUps" table based on any specified arguments.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the DataSet returned.</param>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <param name="aspParams">Zero or more Sql Parameters to filter the data.</param>
    ''' <returns>clsDtlLogMatchUps</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtlLogMatchUps

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

            For Each _param As SqlClient.SqlParameter In aspParams
                ' The column name is the parameter name with its "@" characters trimmed, and the
                ' same name serves as the placeholder, so "@PlayerID" yields "[PlayerID] =
                ' @PlayerID". A name without the leading "@" is rejected because the placeholder
                ' would not match the parameter.
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)

                If TypeOf _param.Value Is String Then
                    ' A String value turns the condition into LIKE, so the caller supplies any
                    ' wildcards. For example "@LogAction" with value "Pass%" gives "[LogAction]
                    ' LIKE @LogAction" and matches every action starting with "Pass". A string
                    ' without wildcards behaves as an equality test.
                    alstrWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] LIKE " & _param.ParameterName)
                Else
                    ' Every value that is not a String is compared with "=". A DBNull value
                    ' therefore matches no row, since a comparison with NULL is never true under
                    ' SQL Server's default settings.
                    alstrWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE clause and the whole table is returned. Several
            ' parameters are joined with AND, so a row must meet all of them.
            If (alstrWhere.Count > 0) Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            ' The sort is checked while the SQL text is built, before any command is created, so
            ' an invalid sort order fails without a round trip to the server.
            strSQL &= " ORDER BY " & ValidatedLogMatchUpsOrderBy(strOrderBy)

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The timeout is in seconds. A query that runs longer raises a SqlException, which
                ' the handler below wraps in an ApplicationException.
                sqlCom.CommandTimeout = 5
                ' A SqlParameter can belong to only one parameter collection, and disposing the
                ' command does not detach it. Callers must therefore pass new parameter objects on
                ' every call; reusing one from an earlier call throws.
                sqlCom.Parameters.AddRange(aspParams)
                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    ' Fill writes straight into the return value. If Fill throws, the caller gets
                    ' the exception and never a partly filled table.
                    GetDataTableLikeSort = New clsDtlLogMatchUps

                    ' Fill opens the connection if it is closed and closes it again afterwards; an
                    ' open connection is left open. No matching rows yields an empty table, not
                    ' Nothing.
                    sqlDat.Fill(GetDataTableLikeSort)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            ' Rethrown as is, so the general handler below does not wrap it in an
            ' ApplicationException.
            Throw

        Catch ex As Exception

            ' The original exception is kept as InnerException, so the SQL Server error number and
            ' message stay available to callers.
            Throw (New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

#End Region

#Region " DtlLookup Search (DTL) By Equal "

    ''' <summary>
    '''     Returns a DataTable from the "lLogMatchUps" table based on the Primary Key specified.
    ''' </summary>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <returns>A clsDtlLogMatchUps if successful; an ApplicationException is thrown otherwise.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidLogID As Guid) As clsDtlLogMatchUps

        Try
            Dim strSQL As String = "SELECT " & _
                    "[LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] " & _
                    "FROM [lLogMatchUps] " & _
                    "WHERE [LogID] = @LogID"


            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5

                ' The Guid is sent as a uniqueidentifier parameter and is never written into the
                ' SQL text.
                sqlCom.Parameters.AddWithValue("@LogID", guidLogID)

                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetDataTable = New clsDtlLogMatchUps

                    sqlDat.Fill(GetDataTable)

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

#End Region

#Region " DtlLookup Search (DTL) By Equal and Sort "

    ''' <summary>
    '''     Returns a DataTable from the "lLogMatchUps" table based on the Primary Key specified.
    ''' </summary>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <returns>A clsDtlLogMatchUps if successful; an ApplicationException is thrown otherwise.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidLogID As Guid) As clsDtlLogMatchUps

        Try
            Dim strSQL As String = "SELECT " & _
                    "[LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] " & _
                    "FROM [lLogMatchUps] " & _
                    "WHERE [LogID] = @LogID" & _
                    " ORDER BY " & ValidatedLogMatchUpsOrderBy(strOrderBy)

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5

                sqlCom.Parameters.AddWithValue("@LogID", guidLogID)

                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetDataTableSort = New clsDtlLogMatchUps

                    sqlDat.Fill(GetDataTableSort)

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetDataTable: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

#End Region

#End Region

#Region " Retrieve Data From Database (DS) "

#Region " DataSet Search (DS) with no arguments "

    ''' <summary>
    '''     Returns a DataSet from the "lLogMatchUps" table.
    ''' </summary>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <returns>A DataSet if successful; an ApplicationException is thrown otherwise.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As DataSet

        Try
            Dim strSQL As String = "SELECT " & _
                    "[LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] " & _
                    "FROM [lLogMatchUps]"

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5

                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetDataSet = New DataSet

                    ' The table is named "lLogMatchUps" so callers find it under that name in
                    ' Tables; without a name Fill would call it "Table".
                    sqlDat.Fill(GetDataSet, "lLogMatchUps")

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

    ''' <summary>
    '''     Returns a DataSet from the "lLogMatchUps" table in the specified sort order.
    ''' </summary>
    ''' <param name="strOrderBy">Comma delimited list of Columns and sort order for the DataSet returned.</param>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <returns>A DataSet if successful; an ApplicationException is thrown otherwise.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As DataSet

        Try
            Dim strSQL As String = "SELECT " & _
                    "[LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] " & _
                    "FROM [lLogMatchUps]" & _
                    " ORDER BY " & ValidatedLogMatchUpsOrderBy(strOrderBy)

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5

                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetDataSetSort = New DataSet

                    sqlDat.Fill(GetDataSetSort, "lLogMatchUps")

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

#End Region

#Region " DataSet Search (DS) By Equal "

    ''' <summary>
    '''     Returns a DataSet from the "lLogMatchUps" table based on any specified arguments.
    ''' </summary>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <param name="aspParams">Zero or more Sql Parameters to filter the data.</param>
    ''' <returns>A DataSet if successful; an ApplicationException is thrown otherwise.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

            For Each _param As SqlClient.SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                ' Unlike the LIKE variants, string values here are also compared with "=", so "%"
                ' and "_" in a value are matched literally.
                alstrWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
            Next
            If (alstrWhere.Count > 0) Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5
                ' Parameter objects are attached to this command, so each call needs new ones.
                sqlCom.Parameters.AddRange(aspParams)
                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetDataSet = New DataSet

                    sqlDat.Fill(GetDataSet, "lLogMatchUps")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

#End Region

#Region " DataSet Search (DS) By Equal and Sort "

    ''' <summary>
    '''     Returns a DataSet from the "lLogMatchUps" table based on any specified arguments.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the DataSet returned.</param>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <param name="aspParams">Zero or more Sql Parameters to filter the data.</param>
    ''' <returns>A DataSet if successful; an ApplicationException is thrown otherwise.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

            For Each _param As SqlClient.SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                ' String values are compared with "=" here too, so wildcard characters are matched
                ' literally.
                alstrWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
            Next
            If (alstrWhere.Count > 0) Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            strSQL &= " ORDER BY " & ValidatedLogMatchUpsOrderBy(strOrderBy)

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5
                ' Parameter objects are attached to this command, so each call needs new ones.
                sqlCom.Parameters.AddRange(aspParams)
                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetDataSetSort = New DataSet

                    sqlDat.Fill(GetDataSetSort, "lLogMatchUps")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

#End Region

#Region " DataSet Search (DS) By Like "

    ''' <summary>
    '''     Returns a DataSet from the "lLogMatchUps" table based on any specified arguments.
    ''' </summary>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <param name="aspParams">Zero or more Sql Parameters to filter the data.</param>
    ''' <returns>A DataSet if successful; an ApplicationException is thrown otherwise.</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                         ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

            For Each _param As SqlClient.SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)

                ' String values use LIKE with caller-supplied wildcards; all other values, DBNull
                ' included, use "=".
                If TypeOf _param.Value Is String Then
                    alstrWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] LIKE " & _param.ParameterName)
                Else
                    alstrWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
                End If
            Next
            If (alstrWhere.Count > 0) Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5
                ' Parameter objects are attached to this command, so each call needs new ones.
                sqlCom.Parameters.AddRange(aspParams)
                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetDataSetLike = New DataSet

                    sqlDat.Fill(GetDataSetLike, "lLogMatchUps")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

#End Region

#Region " DataSet Search (DS) By Like and Sort "

    ''' <summary>
    '''     Returns a DataSet from the "lLogMatchUps" table based on any specified arguments.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the DataSet returned.</param>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <param name="aspParams">Zero or more Sql Parameters to filter the data.</param>
    ''' <returns>A DataSet if successful; an ApplicationException is thrown otherwise.</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlClient.SqlConnection, _
                                              ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

            For Each _param As SqlClient.SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)

                ' String values use LIKE with caller-supplied wildcards; all other values, DBNull
                ' included, use "=".
                If TypeOf _param.Value Is String Then
                    alstrWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] LIKE " & _param.ParameterName)
                Else
                    alstrWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
                End If
            Next
            If (alstrWhere.Count > 0) Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            ' The sort is checked after the WHERE clause is built but before the command is
            ' created; an invalid sort still fails without reaching the server.
            strSQL &= " ORDER BY " & ValidatedLogMatchUpsOrderBy(strOrderBy)

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5
                ' Parameter objects are attached to this command, so each call needs new ones.
                sqlCom.Parameters.AddRange(aspParams)
                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetDataSetLikeSort = New DataSet

                    sqlDat.Fill(GetDataSetLikeSort, "lLogMatchUps")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

#End Region

#Region " DataSet Search (DS) By Equal "

    ''' <summary>
    '''     Returns a DataSet from the "lLogMatchUps" table based on the Primary Key specified.
    ''' </summary>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <returns>A DataSet if successful; an ApplicationException is thrown otherwise.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection,
                                      ByVal guidLogID As Guid) As DataSet

        Try
            Dim strSQL As String = "SELECT " & _
                    "[LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] " & _
                    "FROM [lLogMatchUps] " & _
                    "WHERE [LogID] = @LogID"

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5

                sqlCom.Parameters.AddWithValue("@LogID", guidLogID)

                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetDataSet = New DataSet

                    sqlDat.Fill(GetDataSet, "lLogMatchUps")

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

#End Region

#Region " DataSet Search (DS) By Equal and Sort "

    ''' <summary>
    '''     Returns a DataSet from the "lLogMatchUps" table based on the Primary Key specified.
    ''' </summary>
    ''' <param name="scConnection">A valid SqlConnection that will be used in retrieving the data.</param>
    ''' <returns>A DataSet if successful; an ApplicationException is thrown otherwise.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String,
                                          ByVal scConnection As SqlClient.SqlConnection,
                                          ByVal guidLogID As Guid) As DataSet

        Try
            Dim strSQL As String = "SELECT " & _
                    "[LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] " & _
                    "FROM [lLogMatchUps] " & _
                    "WHERE [LogID] = @LogID" & _
                    " ORDER BY " & ValidatedLogMatchUpsOrderBy(strOrderBy)

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5

                sqlCom.Parameters.AddWithValue("@LogID", guidLogID)

                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetDataSetSort = New DataSet

                    sqlDat.Fill(GetDataSetSort, "lLogMatchUps")

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetDataSet: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try

    End Function

#End Region

#End Region

#Region " Record Search "

    ''' <summary>
    ''' Fetches the rows whose LogID equals the given Guid into a DataSet table named
    ''' "lLogMatchUps". It runs the same query as the Guid overload of GetDataSet but names
    ''' GetRecord in its error message.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal guidLogID As Guid) As DataSet
        Try
            Dim strSQL As String = "SELECT " & _
                    "[LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] " & _
                    "FROM [lLogMatchUps] " & _
                    "WHERE [LogID] = @LogID"

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5

                sqlCom.Parameters.AddWithValue("@LogID", guidLogID)

                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetRecord = New DataSet

                    sqlDat.Fill(GetRecord, "lLogMatchUps")

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetRecord: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try
    End Function

    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As DataSet

        Try
            Dim alstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction] FROM [lLogMatchUps]"

            For Each _param As SqlClient.SqlParameter In aspParams
                If Not _param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _param.ParameterName)
                ' String values are compared with "=", so wildcard characters are matched
                ' literally.
                alstrWhere.Add("[" & _param.ParameterName.Trim("@"c) & "] = " & _param.ParameterName)
            Next
            If (alstrWhere.Count > 0) Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            Using sqlCom As New SqlClient.SqlCommand(strSQL, scConnection)
                sqlCom.CommandTimeout = 5
                ' Parameter objects are attached to this command, so each call needs new ones.
                sqlCom.Parameters.AddRange(aspParams)
                Using sqlDat As New SqlClient.SqlDataAdapter(sqlCom)

                    GetRecord = New DataSet

                    sqlDat.Fill(GetRecord, "lLogMatchUps")

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw (New ApplicationException("clsDblLogMatchUps.GetRecord: Error retrieving data from table ""lLogMatchUps"": " & ex.Message, ex))
        End Try
    End Function

#End Region

End Class
