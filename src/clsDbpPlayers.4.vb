' Reads rows of the pPlayers table from SQL Server into ADO.NET containers through several shared
' functions that differ only in filter, sort order and the kind of container returned. Each
' function builds a SELECT over the same seventeen columns. It may add a WHERE clause, either a
' single PlayerID match or one condition per SqlParameter the caller supplies, and it may add an
' ORDER BY taken verbatim from the caller. It then opens a fresh connection from
' g_strConnectionString, fills the result with a SqlDataAdapter and disposes everything. No state
' is kept between calls, so the functions can be called in any order, and any failure other than a
' thread abort reaches the caller as an ApplicationException holding the original as
' InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpPlayers
#Region "Public Procedures"

    ''' <summary>
    ''' Return a strongly typed data table.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidPlayerID As Guid) As clsDtpPlayers
        Try
            Dim strSQL As String
            ' The ORDER BY text is appended exactly as given, after the WHERE, so strOrderBy must
            ' be a valid SQL Server sort list such as "[PlayerFullName] ASC"; an empty string
            ' leaves a bare ORDER BY, which the server rejects, and that surfaces as the
            ' ApplicationException below.
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers] " & _
                     "WHERE [PlayerID] = @PlayerID " & _
                     "ORDER BY " & strOrderBy

            ' Each call opens its own connection, and the nested Using blocks dispose adapter,
            ' command and connection in reverse order of creation.
            Using cnn As New SqlConnection(g_strConnectionString)
                ' Opened explicitly before Fill; SqlDataAdapter leaves an already open connection
                ' open, so closing is left to the Close call and the Using block.
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' Five seconds, shorter than the ADO.NET default of 30; a query running longer
                    ' raises a SqlException, which the general handler below wraps.
                    cmd.CommandTimeout = 5
                    ' AddWithValue infers the UniqueIdentifier type from the Guid, so the ID
                    ' travels as a typed parameter rather than as text inside the SQL.
                    cmd.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                    Using da As New SqlDataAdapter(cmd)
                        ' Assigning to the function name sets the return value; the table is
                        ' created before Fill so that Fill adds rows into it, and if Fill throws
                        ' the caller never receives this partly filled table.
                        GetDataTableSort = New clsDtpPlayers
                        ' Fill maps result columns onto the typed table's columns by name; an ID
                        ' with no matching row gives an empty table, not an error.
                        da.Fill(GetDataTableSort)
                    End Using 'da
                End Using 'cmd
                ' Runs only on the success path; when Open or Fill throws, the Using block's
                ' Dispose closes the connection instead.
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it is not wrapped in
            ' ApplicationException by the general handler below.
            Throw
        Catch ex As Exception
            ' Every other failure, including a SqlException from opening, timing out or malformed
            ' SQL, is wrapped with the table name and keeps the original as InnerException, which
            ' is where the server's own message is found.
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'GetDataTableSort

    ''' <summary>
    ''' Return an untyped dataset.
    ''' </summary>
    Friend Shared Function GetDataSet() As DataSet
        Try
            Dim strSQL As String
            ' No WHERE or ORDER BY: every row of pPlayers comes back, whatever its PlayerDeleted
            ' or PlayerActive values, in whatever order the server chooses.
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers]"

            Using cnn As New SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.CommandTimeout = 5
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSet = New DataSet
                        ' The table created inside the new DataSet is named "pPlayers", and every
                        ' DataSet-returning function here uses that same name, so callers reach
                        ' the rows through Tables("pPlayers").
                        da.Fill(GetDataSet, "pPlayers")
                    End Using 'da
                End Using 'cmd
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSet

    ''' <summary>
    ''' Return an untyped dataset.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet
        Try
            Dim strSQL As String
            ' Same query as the parameterless GetDataSet plus the caller's sort list; for example
            ' strOrderBy = "[ClubID], [PlayerGuernseyNum]" ends the statement with "ORDER BY
            ' [ClubID], [PlayerGuernseyNum]".
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers] " & _
                     "ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.CommandTimeout = 5
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetSort = New DataSet
                        da.Fill(GetDataSetSort, "pPlayers")
                    End Using 'da
                End Using 'cmd
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetSort

    ''' <summary>
    ''' Return a filtered, untyped dataset based upon a list of parameters.
    ''' </summary>
    Friend Shared Function GetDataSet(ParamArray ByVal aspParams() As SqlParameter) As DataSet
        Try
            ' Holds one condition per parameter; they are later joined with AND, so a row is
            ' returned only when every supplied condition holds.
            Dim alFields As New List(Of String)

            Dim strSQL As String
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers]"

            ' Column names are taken from the parameter names, so each ParameterName must be "@"
            ' followed by an exact pPlayers column name or the server reports an unknown column.
            For Each spParam As SqlParameter In aspParams
                ' Checked before any connection is opened, so a badly named parameter fails
                ' without contacting the server; the ApplicationException thrown here is itself
                ' caught by the general handler and rewrapped under the retrieval message.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes "@" from both ends of the name to form the column; for example
                ' "@ClubID" becomes "[ClubID] = @ClubID".
                alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' With no parameters the WHERE clause is left out and the whole table is returned,
            ' giving the same result as the parameterless GetDataSet.
            If alFields.Count > 0 Then
                ' Example: parameters @ClubID and @PlayerActive append " WHERE [ClubID] = @ClubID
                ' AND [PlayerActive] = @PlayerActive".
                strSQL = strSQL & " WHERE " & Join(alFields.ToArray, " AND ")
            End If

            Using cnn As New SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.CommandTimeout = 5
                    ' The caller's SqlParameter objects supply the values for the placeholders
                    ' built above; ADO.NET lets a parameter belong to only one command's
                    ' collection at a time, so each call needs parameter objects not already added
                    ' to another command.
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSet = New DataSet
                        da.Fill(GetDataSet, "pPlayers")
                    End Using 'da
                End Using 'cmd
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSet

    ''' <summary>
    ''' Return a filtered, untyped dataset based upon a list of parameters.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ParamArray ByVal aspParams() As SqlParameter) As DataSet
        Try
            Dim alFields As New List(Of String)

            Dim strSQL As String
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers]"

            ' Name validation and condition building match the filtered GetDataSet; only the ORDER
            ' BY appended afterwards differs.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            If alFields.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alFields.ToArray, " AND ")
            End If

            ' The sort goes after the optional WHERE, so with no parameters the statement becomes
            ' "FROM [pPlayers] ORDER BY ..." and still sorts the full table.
            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetSort = New DataSet
                        da.Fill(GetDataSetSort, "pPlayers")
                    End Using 'da
                End Using 'cmd
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetSort

    ''' <summary>
    ''' Return a filtered, untyped dataset based upon a list of 'like' parameters.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ParamArray ByVal aspParams() As SqlParameter) As DataSet
        Try
            Dim alFields As New List(Of String)

            Dim strSQL As String
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The operator is chosen from the runtime type of Value: String values are
                ' compared with LIKE, while anything else, such as a Guid, Boolean, number or
                ' DBNull, uses equality.
                If TypeOf spParam.Value Is String Then
                    ' LIKE treats the value as the pattern, so any wildcards must already be in
                    ' the value; for example Value = "Sm%" on @PlayerFullName gives
                    ' "[PlayerFullName] LIKE @PlayerFullName" and matches names starting with Sm,
                    ' while a value with no wildcard behaves much like equality.
                    alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Example: a Guid on @ClubID gives "[ClubID] = @ClubID", so pattern and exact
                    ' filters can be mixed in one call and are still joined with AND.
                    alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If alFields.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alFields.ToArray, " AND ")
            End If

            Using cnn As New SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetLike = New DataSet
                        da.Fill(GetDataSetLike, "pPlayers")
                    End Using 'da
                End Using 'cmd
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetLike

    ''' <summary>
    ''' Return a filtered, untyped dataset based upon a list of 'like' parameters.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ParamArray ByVal aspParams() As SqlParameter) As DataSet
        Try
            Dim alFields As New List(Of String)

            Dim strSQL As String
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Same rule as GetDataSetLike, decided separately for each parameter, so a call
                ' may mix pattern and exact conditions.
                If TypeOf spParam.Value Is String Then
                    alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If alFields.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(alFields.ToArray, " AND ")
            End If

            ' The sort list follows the mixed WHERE; for example a single string filter on
            ' @PlayerFullName with strOrderBy "[PlayerFullName]" ends the statement with "WHERE
            ' [PlayerFullName] LIKE @PlayerFullName ORDER BY [PlayerFullName]".
            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetLikeSort = New DataSet
                        da.Fill(GetDataSetLikeSort, "pPlayers")
                    End Using 'da
                End Using 'cmd
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetLikeSort

    ''' <summary>
    ''' Return an untyped dataset.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal guidPlayerID As Guid) As DataSet
        Try
            Dim strSQL As String
            ' Returns every row whose PlayerID equals the argument; an unknown ID yields an empty
            ' "pPlayers" table rather than an exception.
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers] " & _
                     "WHERE [PlayerID] = @PlayerID"

            Using cnn As New SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSet = New DataSet
                        da.Fill(GetDataSet, "pPlayers")
                    End Using 'da
                End Using 'cmd
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'Overloaded GetDataSet

    ''' <summary>
    ''' Return a filtered dataset by primary key.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidPlayerID As Guid) As DataSet
        Try
            Dim strSQL As String
            ' Same filter and sort as GetDataTableSort, but the rows go into an untyped DataSet
            ' table named "pPlayers" instead of the typed table.
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers] " & _
                     "WHERE [PlayerID] = @PlayerID " & _
                     "ORDER BY " & strOrderBy

            Using cnn As New SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                    Using da As New SqlDataAdapter(cmd)
                        GetDataSetSort = New DataSet
                        da.Fill(GetDataSetSort, "pPlayers")
                    End Using 'da
                End Using 'cmd
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'GetDataSetSort

    ''' <summary>
    ''' Return a single record (set of fields).
    ''' </summary>
    Friend Shared Function GetRecord(ByVal guidPlayerID As Guid) As DataSet
        Try
            Dim strSQL As String
            ' Same statement and parameter as GetDataSet(Guid); the record is reached as the first
            ' row of the returned "pPlayers" table, which is empty when no row matches.
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers] " & _
                     "WHERE [PlayerID] = @PlayerID"

            Using cnn As New SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                    Using da As New SqlDataAdapter(cmd)
                        GetRecord = New DataSet
                        da.Fill(GetRecord, "pPlayers")
                    End Using 'da
                End Using 'cmd
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetRecord: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'GetRecord

    ''' <summary>
    ''' Return a filtered record (set of field) based upon a list of parameters.
    ''' </summary>
    Friend Shared Function GetRecord(ParamArray ByVal aspParams() As SqlParameter) As DataSet
        Try
            Dim alFields As New List(Of String)

            Dim strSQL As String
            ' Conditions here are equality only, as in the filtered GetDataSet, so string values
            ' are matched exactly rather than as patterns.
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], " & _
                     "[PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], " & _
                     "[PlayerIsInjured], [PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], " & _
                     "[PlayerTag], [PlayerDeleted] " & _
                     "FROM [pPlayers]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            If alFields.Count > 0 Then
                ' Nothing limits the result to one row, so when the conditions match several
                ' players all of them come back in the "pPlayers" table.
                strSQL = strSQL & " WHERE " & Join(alFields.ToArray, " AND ")
            End If

            Using cnn As New SqlConnection(g_strConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.CommandTimeout = 5
                    cmd.Parameters.AddRange(aspParams)
                    Using da As New SqlDataAdapter(cmd)
                        GetRecord = New DataSet
                        da.Fill(GetRecord, "pPlayers")
                    End Using 'da
                End Using 'cmd
                cnn.Close()
            End Using 'cnn
        Catch thrEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetRecord: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Function 'GetRecord

#End Region

End Class
