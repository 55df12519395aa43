' Reads and deletes rows of the lLogTimeOnGround table through ADO.NET, and every read selects the
' same sixteen columns. GetDataTableSort fills a clsDtlLogTimeOnGround instance; every other read
' returns a new DataSet holding a table named lLogTimeOnGround. The read methods take the caller's
' connection and optional transaction, build the SQL text, attach parameters, and let a
' SqlDataAdapter run the query with a five-second timeout. Filters come from a single LogID GUID
' or from a ParamArray of SqlParameters; each parameter's name, without its @, doubles as the
' column name, and the Like variants compare String values with LIKE. Any sort text must pass
' IsSafeOrderBy before it is concatenated, because ORDER BY cannot be sent as a parameter. Delete
' alone opens its own connection from g_strConnectionString.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Drawing

Partial Friend NotInheritable Class clsDblLogTimeOnGround

#Region "GetDataTable"
    ''' <summary>
    ''' Returns the rows whose LogID equals guidLogID, optionally sorted by strOrderBy, in a new
    ''' clsDtlLogTimeOnGround that the adapter fills directly. A null or empty sort adds no ORDER
    ''' BY, so row order is then whatever the server returns. When no row matches, an empty table
    ''' comes back rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidLogID As Guid) As clsDblLogTimeOnGround.clsDtlLogTimeOnGround
        Dim sSQL As String
        Dim dtlLogTimeOnGround As clsDblLogTimeOnGround.clsDtlLogTimeOnGround

        Try
            ' The sort text is checked before it reaches the SQL string. The exception thrown here
            ' is caught by the general handler below and wrapped again, so callers find this
            ' message as the InnerException.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' Collect the records for the GUID passed in
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID ORDER BY 
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID" & If(String.IsNullOrEmpty(strOrderBy), "", " ORDER BY " & strOrderBy)
            ' Both the command and the adapter are disposed at End Using. Passing stTransaction
            ' lets the read run inside the caller's transaction, and Nothing is accepted when
            ' there is none.
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction), _
                        sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                ' The timeout is in seconds; a slower query raises a SqlException, which the
                ' handler below wraps.
                scmdCommand.CommandTimeout = 5
                ' The GUID is bound as a parameter rather than written into the text, so the only
                ' concatenated input is strOrderBy, which has already passed the check above.
                scmdCommand.Parameters.AddWithValue("@LogID", guidLogID)
                dtlLogTimeOnGround = New clsDblLogTimeOnGround.clsDtlLogTimeOnGround()
                ' Fill opens a closed connection and closes it again afterwards, but it leaves an
                ' already open connection open, so the caller keeps ownership of it.
                sdaDataAdapter.Fill(dtlLogTimeOnGround)
            End Using

        Catch etaException As Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it reaches the caller as itself instead of
            ' being disguised as a data error.
            Throw
        Catch excError As Exception
            ' Every other failure, including a rejected sort order, becomes an
            ' ApplicationException. Its message names the table, and its InnerException keeps the
            ' original error.
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataTable: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        ' This line is reached only after Fill succeeded, because every failure path above throws.
        Return dtlLogTimeOnGround
    End Function
#End Region

#Region "GetDataSet"
    ''' <summary>
    ''' Returns every row of the table, unfiltered and unsorted. The ParamArray overload below
    ''' builds the same query when it is called with no parameters.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As DataSet
        Dim dsDataSet As DataSet
        Dim sSQL As String

        Try
            ' Collect everything
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction), _
                        sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                scmdCommand.CommandTimeout = 5
                dsDataSet = New DataSet()
                ' Naming the table lets callers find it with Tables("lLogTimeOnGround"); without a
                ' name the adapter would call it "Table".
                sdaDataAdapter.Fill(dsDataSet, "lLogTimeOnGround")
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        Return dsDataSet
    End Function

    ''' <summary>
    ''' Works like the unfiltered GetDataSet, but appends ORDER BY strOrderBy when IsSafeOrderBy
    ''' accepts it and it is not empty.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As DataSet
        Dim dsDataSet As DataSet
        Dim sSQL As String

        Try
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' Collect everything
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround] ORDER BY 
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]" & If(String.IsNullOrEmpty(strOrderBy), "", " ORDER BY " & strOrderBy)
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction), _
                        sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                scmdCommand.CommandTimeout = 5
                dsDataSet = New DataSet()
                sdaDataAdapter.Fill(dsDataSet, "lLogTimeOnGround")
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        Return dsDataSet
    End Function

    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsDataSet As DataSet
        Dim alsWhere As List(Of String)
        Dim sSQL As String
        Dim spParam As SqlParameter

        Try
            alsWhere = New List(Of String)()
            ' Collect everything
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            ' Each parameter is checked and turned into one condition in the order given, so the
            ' AND terms follow the order of the arguments.
            For Each spParam In aspParams
                ' A name must start with @ because it serves both as the placeholder in the SQL
                ' and, once trimmed, as the column; this throw is wrapped by the handler below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes @ from both ends, so "@LogID" yields [LogID]. The name goes into
                ' the SQL text as is, so it must be a column of lLogTimeOnGround or the query
                ' fails on the server.
                alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' An empty parameter list leaves the query without WHERE instead of a dangling
            ' keyword.
            If alsWhere.Count > 0 Then _
                    sSQL &= " WHERE " & Join(alsWhere.ToArray(), " AND ")
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction)
                scmdCommand.CommandTimeout = 5
                ' The caller's SqlParameter objects are attached directly, so their names match
                ' the placeholders written above. A SqlParameter can belong to only one parameter
                ' collection at a time.
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                    dsDataSet = New DataSet()
                    sdaDataAdapter.Fill(dsDataSet, "lLogTimeOnGround")
                End Using
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        Return dsDataSet
    End Function

    ''' <summary>
    ''' Filtered and sorted read. WHERE is built first and ORDER BY is appended last, the order SQL
    ''' requires.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsDataSet As DataSet
        Dim alsWhere As List(Of String)
        Dim sSQL As String
        Dim spParam As SqlParameter

        Try
            alsWhere = New List(Of String)()
            ' Collect everything
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alsWhere.Count > 0 Then _
                    sSQL &= " WHERE " & Join(alsWhere.ToArray(), " AND ")
            ' The sort is validated after the WHERE clause is built but before it is added to
            ' sSQL, so rejected text never reaches the server.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' A null or empty strOrderBy has passed the check above and adds nothing here.
            If Not String.IsNullOrEmpty(strOrderBy) Then sSQL &= " ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction)
                scmdCommand.CommandTimeout = 5
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                    dsDataSet = New DataSet()
                    sdaDataAdapter.Fill(dsDataSet, "lLogTimeOnGround")
                End Using
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        Return dsDataSet
    End Function

    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsDataSet As DataSet
        Dim alsWhere As List(Of String)
        Dim sSQL As String
        Dim spParam As SqlParameter

        Try
            alsWhere = New List(Of String)()
            ' Collect everything
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The test looks at the runtime type of Value: a String matches by pattern, while
                ' a Guid, number, Boolean or DBNull falls back to equality. A DBNull value
                ' compared with = matches no row under SQL Server's default ANSI_NULLS setting.
                If TypeOf (spParam.Value) Is String Then
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else ' TypeOf (spParam.Value) Is String 
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If ' TypeOf (spParam.Value) Is String 
            Next
            ' Several conditions still combine with AND, so a row must satisfy every pattern and
            ' equality at once to be returned.
            If alsWhere.Count > 0 Then _
                    sSQL &= " WHERE " & Join(alsWhere.ToArray(), " AND ")
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction)
                scmdCommand.CommandTimeout = 5
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                    dsDataSet = New DataSet()
                    sdaDataAdapter.Fill(dsDataSet, "lLogTimeOnGround")
                End Using
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        Return dsDataSet
    End Function

    ''' <summary>
    ''' The LIKE-capable read with an optional sort; the conditions follow the same per-type rule as
    ''' GetDataSetLike.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsDataSet As DataSet
        Dim alsWhere As List(Of String)
        Dim sSQL As String
        Dim spParam As SqlParameter

        Try
            alsWhere = New List(Of String)()
            ' Collect everything
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else ' TypeOf (spParam.Value) Is String 
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If ' TypeOf (spParam.Value) Is String 
            Next
            If alsWhere.Count > 0 Then _
                    sSQL &= " WHERE " & Join(alsWhere.ToArray(), " AND ")
            ' As in the other sort methods, a null or empty strOrderBy passes this check and
            ' leaves the query unsorted.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' ORDER BY comes after WHERE; for example, one String parameter and "[LogTimestamp]"
            ' end the query with "WHERE [LogPlayerState] LIKE @LogPlayerState ORDER BY
            ' [LogTimestamp]".
            If Not String.IsNullOrEmpty(strOrderBy) Then sSQL &= " ORDER BY " & strOrderBy
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction)
                scmdCommand.CommandTimeout = 5
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                    dsDataSet = New DataSet()
                    sdaDataAdapter.Fill(dsDataSet, "lLogTimeOnGround")
                End Using
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        Return dsDataSet
    End Function

    ''' <summary>
    ''' Returns the rows with the given LogID in a DataSet. The GUID travels as a parameter, so its
    ''' value is never formatted into the SQL text.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidLogID As Guid) As DataSet
        Dim dsDataSet As DataSet
        Dim sSQL As String

        Try
            ' Collect everything
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID"
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction), _
                        sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                scmdCommand.CommandTimeout = 5
                ' AddWithValue infers the SQL type from the Guid, which maps to uniqueidentifier.
                scmdCommand.Parameters.AddWithValue("@LogID", guidLogID)
                dsDataSet = New DataSet()
                sdaDataAdapter.Fill(dsDataSet, "lLogTimeOnGround")
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetDataSet: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        Return dsDataSet
    End Function
#End Region

#Region "GetRecord"
    ''' <summary>
    ''' Runs the same query and returns the same result shape as the GUID overload of GetDataSet;
    ''' only the method name in the error message differs. The query does not limit the count, so
    ''' the DataSet holds every row with this LogID, possibly none.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidLogID As Guid) As DataSet
        Dim dsDataSet As DataSet
        Dim sSQL As String

        Try
            ' Collect the record for the GUID passed in
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround] WHERE [LogID] = @LogID"
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction), _
                        sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                scmdCommand.CommandTimeout = 5
                scmdCommand.Parameters.AddWithValue("@LogID", guidLogID)
                dsDataSet = New DataSet()
                sdaDataAdapter.Fill(dsDataSet, "lLogTimeOnGround")
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetRecord: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        Return dsDataSet
    End Function

    ''' <summary>
    ''' Runs the same equality-filtered SQL as the ParamArray GetDataSet. With no parameters it
    ''' returns the whole table, not a single record.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsDataSet As DataSet
        Dim alsWhere As List(Of String)
        Dim sSQL As String
        Dim spParam As SqlParameter

        Try
            alsWhere = New List(Of String)()
            ' Collect the record(s) given the conditions passed in the parameters
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alsWhere.Count > 0 Then _
                    sSQL &= " WHERE " & Join(alsWhere.ToArray(), " AND ")
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction)
                scmdCommand.CommandTimeout = 5
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                    dsDataSet = New DataSet()
                    sdaDataAdapter.Fill(dsDataSet, "lLogTimeOnGround")
                End Using
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetRecord: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        Return dsDataSet
    End Function

    ''' <summary>
    ''' Runs the same SQL as GetDataSetLike: String values compare with LIKE and all others with
    ''' equality, and the result goes into the lLogTimeOnGround table of a new DataSet.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Dim dsDataSet As DataSet
        Dim alsWhere As List(Of String)
        Dim sSQL As String
        Dim spParam As SqlParameter

        Try
            alsWhere = New List(Of String)()
            ' Collect the record(s) given the conditions passed in the parameters
            ' SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]
            sSQL = "SELECT [LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [TimeOnGroundID], [LogMatchTimeOnField], [LogMatchTimeOnBench], [LogQuarterTimeOnField], [LogQuarterTimeOnBench], [LogIsOnBench], [LogBenchCount], [LogPlayerState], [LogPlayerFlashing] FROM [lLogTimeOnGround]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice is made per parameter, so one call can mix LIKE on string values with
                ' equality on others.
                If TypeOf (spParam.Value) Is String Then
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else ' TypeOf (spParam.Value) Is String 
                    alsWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If ' TypeOf (spParam.Value) Is String 
            Next
            If alsWhere.Count > 0 Then _
                    sSQL &= " WHERE " & Join(alsWhere.ToArray(), " AND ")
            Using scmdCommand As New SqlCommand(sSQL, scConnection, stTransaction)
                scmdCommand.CommandTimeout = 5
                scmdCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmdCommand)
                    dsDataSet = New DataSet()
                    sdaDataAdapter.Fill(dsDataSet, "lLogTimeOnGround")
                End Using
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException("clsDblLogTimeOnGround.GetRecord: Error retrieving data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

        Return dsDataSet
    End Function
#End Region

#Region "Delete"
    ''' <summary>
    ''' Deletes every row with the given LogID on its own connection, so it takes no part in a
    ''' transaction the caller holds, and the delete is committed as soon as ExecuteNonQuery
    ''' returns. An unknown LogID completes without error.
    ''' </summary>
    Friend Shared Sub Delete(ByVal guidLogID As Guid)
        Dim sSQL As String

        Try
            ' Delete everything
            ' DELETE FROM [lLogTimeOnGround] WHERE [LogID] = @LogID
            sSQL = "DELETE FROM [lLogTimeOnGround] WHERE [LogID] = @LogID"
            Using scnConnection As New SqlConnection(g_strConnectionString)
                ' The connection is opened explicitly because ExecuteNonQuery, unlike Fill,
                ' requires an open connection.
                scnConnection.Open()
                Using scmdCommand As New SqlCommand(sSQL, scnConnection)
                    scmdCommand.CommandTimeout = 5
                    scmdCommand.Parameters.AddWithValue("@LogID", guidLogID)
                    ' ExecuteNonQuery fits a DELETE, which returns no rows; the count of removed
                    ' rows it returns is discarded.
                    scmdCommand.ExecuteNonQuery()
                End Using
                scnConnection.Close()
            End Using
        Catch etaException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            ' Failures, including a failed Open, are wrapped with the table name, and the original
            ' error is kept as InnerException.
            Throw New ApplicationException("clsDblLogTimeOnGround.Delete: Error deleting data from table """ & "lLogTimeOnGround" & """: " & excError.Message, excError)
        End Try

    End Sub
#End Region

    ' A sort order may hold only column names, brackets, dots, commas, spaces and ASC/DESC
    Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
        ' Null or empty means no sort, and every caller then omits ORDER BY, so this input is
        ' accepted.
        If String.IsNullOrEmpty(strOrderBy) Then Return True
        ' Each comma-separated item is a column name, plain or bracketed and optionally dotted,
        ' followed by an optional ASC or DESC. For example, "[LogTimestamp] DESC, [TimeOnGroundID]"
        ' passes, while "LEN(LogID)" fails at the parentheses. Quotes and semicolons are also rejected.
        Dim strItem As String = "(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?"
        ' The whole string must match between ^ and $, so any leftover text rejects it. For
        ' example, "GameDayID, LogTimestamp asc" passes because IgnoreCase admits lower-case asc,
        ' while "LogID ASC DESC" fails because each item allows only one direction word. Bracketed
        ' names may contain spaces, as in "[Log Time]", but no other punctuation.
        Return Regex.IsMatch(strOrderBy, "^\s*" & strItem & "\s*(,\s*" & strItem & "\s*)*$", RegexOptions.IgnoreCase)
    End Function

End Class
