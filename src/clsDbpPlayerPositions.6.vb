' Builds and runs SELECT queries against the pPlayerPositions table, returning PlayerPositionID
' and PlayerPositionTitle either in a new clsDtpPlayerPositions or in a new DataSet under a table
' named "pPlayerPositions". Every method follows the same path: compose the SQL text, optionally
' turn caller SqlParameters into a WHERE clause keyed by parameter name, optionally append an
' ORDER BY after passing the text to CheckOrderBy, then fill the result through a SqlDataAdapter
' on a command bound to the caller's connection and transaction. The Like variants compare
' string-valued parameters with LIKE instead of equality, and the Guid overloads filter on
' PlayerPositionID alone. Any failure other than a thread abort reaches the caller as an
' ApplicationException naming the method and table, with the original error as its inner
' exception. The methods share no state between calls, and the connection and transaction stay
' owned by the caller.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpPlayerPositions

#Region "Data Access (Retrieval) Methods"

    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayerPositions

        ' The Try covers the name checks and SQL building as well as the query, so errors from any
        ' of these steps come back through the same handlers.
        Try
            ' Holds one condition per parameter, in the order the caller passed them.
            Dim strWhere As New List(Of String)
            ' The literal has no trailing space because the WHERE clause is appended below with
            ' its own leading space.
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions]"

            Dim dtbTable As clsDtpPlayerPositions

            For Each spParam As SqlParameter In aspParams
                ' The name serves both as the column name and as the placeholder, so it must carry
                ' the '@' that SQL Server requires on a parameter marker.
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    ' This throw sits inside the Try, so the generic handler wraps it again. A
                    ' parameter named "Title" reaches the caller as
                    ' "clsDbpPlayerPositions.GetDataTable: Error retrieving data from table
                    ' "pPlayerPositions": Parameter name missing leading '@'. Parameter: Title",
                    ' with this exception as the inner one.
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' Trim strips '@' from both ends, so "@PlayerPositionID" becomes the bracketed
                ' column [PlayerPositionID]. The parameter name itself stays as the value
                ' placeholder, which keeps the caller's values out of the SQL text.
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next spParam

            ' With two parameters the text gains " WHERE [PlayerPositionID] = @PlayerPositionID
            ' AND [PlayerPositionTitle] = @PlayerPositionTitle". With none, no WHERE is added.
            If (strWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' Passing the transaction binds the command to it. While the caller has a transaction
            ' open on this connection, SqlClient refuses to run a command that lacks it, and a
            ' non-null transaction must belong to this same connection.
            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    ' The timeout is five seconds. A query that runs longer raises a SqlException,
                    ' which the handler below wraps in ApplicationException.
                    .CommandTimeout = 5
                    ' The caller's own SqlParameter objects are attached here. A SqlParameter can
                    ' belong to only one parameter collection, so each call needs parameter
                    ' objects that have not already been added to another command.
                    .Parameters.AddRange(aspParams)
                    ' Fill opens the connection if it is closed and closes it again afterward. A
                    ' connection that is already open is left open.
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            ' A fresh result object is created on every call, so rows never
                            ' accumulate across calls.
                            dtbTable = New clsDtpPlayerPositions
                            .Fill(dtbTable)
                        End With
                    End Using
                End With
            End Using

            Return dtbTable
        Catch ex1 As System.Threading.ThreadAbortException
            ' Rethrowing passes a thread abort on unchanged, instead of wrapping it in
            ' ApplicationException like every other error.
            Throw
        Catch ex As Exception
            ' ex.Message is folded into the new message and ex is kept as InnerException, so the
            ' underlying SQL error details stay reachable.
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataTable: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Builds the same filter as GetDataTable, then appends ORDER BY strOrderBy. The order text
    ''' goes into the SQL as written rather than as a parameter, which is why it is first passed to
    ''' CheckOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayerPositions

        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions]"

            Dim dtbTable As clsDtpPlayerPositions

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next spParam

            If (strWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' The ORDER BY must follow the WHERE clause, so it is added only after the conditions
            ' are joined. CheckOrderBy runs even when the text is blank.
            CheckOrderBy(strOrderBy)
            ' Trim treats Nothing as an empty string, so a blank or Nothing order adds no clause.
            ' Otherwise, for example, " ORDER BY PlayerPositionTitle DESC" is appended.
            If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    .Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtbTable = New clsDtpPlayerPositions
                            .Fill(dtbTable)
                        End With
                    End Using
                End With
            End Using

            Return dtbTable
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataTable: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetDataTableLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayerPositions

        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions]"

            Dim dtbTable As clsDtpPlayerPositions

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' The test looks at the runtime type of Value, not at SqlDbType. A parameter whose
                ' Value is Nothing or DBNull therefore takes the = branch.
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If

            Next spParam

            ' Mixed parameters combine naturally, giving for example " WHERE [PlayerPositionTitle]
            ' LIKE @PlayerPositionTitle AND [PlayerPositionID] = @PlayerPositionID".
            If (strWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    .Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtbTable = New clsDtpPlayerPositions
                            .Fill(dtbTable)
                        End With
                    End Using
                End With
            End Using

            Return dtbTable
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataTable: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Combines the LIKE filtering of GetDataTableLike with the ordering of GetDataTableSort. The
    ''' ORDER BY is added only after the WHERE conditions are complete.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayerPositions

        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions]"

            Dim dtbTable As clsDtpPlayerPositions

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If

            Next spParam

            If (strWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' CheckOrderBy sees the raw text, before any trimming done on the next line.
            CheckOrderBy(strOrderBy)
            If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    .Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtbTable = New clsDtpPlayerPositions
                            .Fill(dtbTable)
                        End With
                    End Using
                End With
            End Using

            Return dtbTable
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataTable: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Filters on PlayerPositionID alone using fixed SQL text, so none of the parameter-name checks
    ''' from the ParamArray overloads apply.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As System.Data.SqlClient.SqlConnection, _
        ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
        ByVal guidPlayerPositionID As System.Guid) As clsDtpPlayerPositions

        Try
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions] " & _
                "WHERE [PlayerPositionID] = @PlayerPositionID"

            Dim dtbTable As clsDtpPlayerPositions

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    ' AddWithValue infers the SQL type from the Guid, so the value is sent as a
                    ' uniqueidentifier.
                    .Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtbTable = New clsDtpPlayerPositions
                            .Fill(dtbTable)
                        End With
                    End Using
                End With
            End Using

            Return dtbTable
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataTable: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' A PlayerPositionID lookup with an optional ordering. The order text is checked and appended
    ''' in the same way as in the ParamArray Sort variants.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As System.Data.SqlClient.SqlConnection, _
        ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
        ByVal guidPlayerPositionID As System.Guid) As clsDtpPlayerPositions

        Try
            ' CheckOrderBy runs before the SQL text is composed, and so ahead of any database
            ' call.
            CheckOrderBy(strOrderBy)
            ' The space after @PlayerPositionID separates it from "ORDER BY". With a blank order,
            ' the text simply ends in a harmless trailing space.
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions] " & _
                "WHERE [PlayerPositionID] = @PlayerPositionID " & _
                If(Trim(strOrderBy) = "", "", "ORDER BY " & strOrderBy)

            Dim dtbTable As clsDtpPlayerPositions

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    .Parameters.AddWithValue("@PlayerPositionID", guidPlayerPositionID)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtbTable = New clsDtpPlayerPositions
                            .Fill(dtbTable)
                        End With
                    End Using
                End With
            End Using

            Return dtbTable
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataTable: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns every row, unfiltered and unordered, in a new DataSet. When called with exactly a
    ''' connection and a transaction, Visual Basic picks this overload over the ParamArray one
    ''' below.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As DataSet

        Try
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions]"

            Dim dtsSet As DataSet

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtsSet = New DataSet
                            ' The rows land in a table named "pPlayerPositions", so callers read
                            ' them through Tables("pPlayerPositions") rather than by position.
                            .Fill(dtsSet, "pPlayerPositions")
                        End With
                    End Using
                End With
            End Using

            Return dtsSet
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataSet: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same as GetDataSet plus an ORDER BY. The trailing space after [pPlayerPositions] keeps the
    ''' table name apart from "ORDER BY".
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As DataSet

        Try
            CheckOrderBy(strOrderBy)
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions] " & _
                If(Trim(strOrderBy) = "", "", "ORDER BY " & strOrderBy)

            Dim dtsSet As DataSet

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtsSet = New DataSet
                            .Fill(dtsSet, "pPlayerPositions")
                        End With
                    End Using
                End With
            End Using

            Return dtsSet
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataSet: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' ParamArray form of GetDataSet. Conditions are built exactly as in GetDataTable, and the
    ''' result goes into a new DataSet table named "pPlayerPositions".
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As DataSet

        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions]"

            Dim dtsSet As DataSet

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next spParam

            If (strWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    ' These are the same parameter objects whose names produced the WHERE clause,
                    ' so every placeholder in the text has a matching value.
                    .Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtsSet = New DataSet
                            .Fill(dtsSet, "pPlayerPositions")
                        End With
                    End Using
                End With
            End Using

            Return dtsSet
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataSet: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Equality filters plus ordering, returned in a DataSet. The WHERE clause is finished before
    ''' the ORDER BY is appended.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As DataSet

        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions]"

            Dim dtsSet As DataSet

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                    "] = " & spParam.ParameterName)
            Next spParam

            If (strWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' The order check comes after the filter loop, so a bad parameter name raises its
            ' error before CheckOrderBy is reached.
            CheckOrderBy(strOrderBy)
            If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    .Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtsSet = New DataSet
                            .Fill(dtsSet, "pPlayerPositions")
                        End With
                    End Using
                End With
            End Using

            Return dtsSet
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataSet: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' DataSet counterpart of GetDataTableLike. String values are compared with LIKE and all other
    ''' values with =.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As DataSet

        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions]"

            Dim dtsSet As DataSet

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                ' The value's type decides the operator. A title passed without wildcards behaves
                ' as an equality match.
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If

            Next spParam

            If (strWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    .Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtsSet = New DataSet
                            .Fill(dtsSet, "pPlayerPositions")
                        End With
                    End Using
                End With
            End Using

            Return dtsSet
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataSet: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' DataSet counterpart of GetDataTableLikeSort. It applies the LIKE-or-equality conditions,
    ''' then the ORDER BY, then fills a table named "pPlayerPositions".
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As DataSet

        Try
            Dim strWhere As New List(Of String)
            Dim strSQL As String = _
                "SELECT [PlayerPositionID], [PlayerPositionTitle] " & _
                "FROM [pPlayerPositions]"

            Dim dtsSet As DataSet

            For Each spParam As SqlParameter In aspParams
                If (spParam.ParameterName.StartsWith("@") = False) Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & _
                        "] = " & spParam.ParameterName)
                End If

            Next spParam

            If (strWhere.Count > 0) Then
                strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            CheckOrderBy(strOrderBy)
            ' Only non-blank order text is appended, so the query ends with either the WHERE
            ' clause or the table name when no order is given.
            If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                With scmCommand
                    .CommandTimeout = 5
                    .Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlDataAdapter(scmCommand)
                        With sdaAdapter
                            dtsSet = New DataSet
                            .Fill(dtsSet, "pPlayerPositions")
                        End With
                    End Using
                End With
            End Using

            Return dtsSet
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The wrapped message names GetDataSet and keeps the original exception as
            ' InnerException, matching the other DataSet methods.
            Throw New ApplicationException( _
                "clsDbpPlayerPositions.GetDataSet: " & _
                "Error retrieving data from table ""pPlayerPositions"": " & _
                ex.Message, ex)
        End Try

    End Function

#End Region

End Class
