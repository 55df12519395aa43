' Reads rows of the lTimeClockLog table, with its ten columns (GameDayClockID, GameDayID and a
' total and timeout value for each of four quarters), into ADO.NET objects. Most methods return a
' new DataSet whose single table is named "lTimeClockLog". They differ only in how the SELECT is
' finished: no filter, equality filters built from caller-supplied SqlParameter names, LIKE
' filters for string values, a lookup by GameDayClockID, and an optional ORDER BY text appended as
' given. Each method except GetDataRow opens its own connection from
' modGlobals.g_strConnectionString and disposes it before returning. Every method lets a
' ThreadAbortException pass through unchanged and wraps any other failure in an
' ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblTimeClockLog

#Region " Code Generator Region "


#Region " Fill "


#Region " SQL "

#Region " Standard "

       ''' <summary>
       ''' Returns every row of the table, sorted by strOrderBy, with no WHERE clause.
       ''' </summary>
       Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet
           Dim dsResult As DataSet
           Dim strSQL As String

           Try
               ' strOrderBy is appended verbatim, so it must already be a valid SQL sort list such
               ' as "[GameDayID], [Quarter1Total] DESC"; an empty string leaves a bare ORDER BY,
               ' which the server rejects, and that error comes back wrapped by the handler below.
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] ORDER BY " & strOrderBy

               ' The Using block disposes the connection on every exit path, including exceptions
               ' thrown by Fill, so the explicit Close is reached only on success.
               Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                   scConnection.Open()
                   Using scCommand As New SqlCommand(strSQL, scConnection)
                       ' Five seconds is the limit for the whole query; a slower query raises a
                       ' timeout SqlException, which the handler below turns into an
                       ' ApplicationException.
                       scCommand.CommandTimeout = 5
                       Using sdaAdapter As New SqlDataAdapter(scCommand)
                           dsResult = New DataSet()
                           ' Naming the table lets callers read the result as
                           ' Tables("lTimeClockLog"); an empty result still yields that table,
                           ' with its columns and zero rows.
                           sdaAdapter.Fill(dsResult, "lTimeClockLog")
                       End Using
                   End Using
                   scConnection.Close()
               End Using
           Catch ex As Threading.ThreadAbortException
               ' The catch blocks are checked in order, so a thread abort is rethrown as itself
               ' before the general Exception handler can wrap it.
               Throw
           Catch ex As Exception
               ' Keeping ex as the inner exception preserves the original SqlException and its
               ' stack trace behind the added table context.
               Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           Return dsResult
       End Function

       Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As DataSet
           Dim dsResult As DataSet
           Dim lstWhere As List(Of String)
           Dim spParam As SqlParameter
           Dim strSQL As String

           Try
               lstWhere = New List(Of String)()
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

               For Each spParam In aspParams
                   ' The parameter name doubles as the column name, so it must start with '@'; the
                   ' check runs before any connection is opened, so a bad name fails without
                   ' touching the database.
                   If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                   ' Trim removes every leading and trailing '@', so "@GameDayID" becomes the
                   ' bracketed column [GameDayID], while the placeholder keeps the full name to
                   ' match the parameter added below.
                   lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
               Next

               ' The clause is added only when at least one parameter was given; otherwise the
               ' SELECT stays unfiltered.
               If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")

               Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                   scConnection.Open()
                   Using scCommand As New SqlCommand(strSQL, scConnection)
                       scCommand.CommandTimeout = 5
                       ' The caller's own SqlParameter objects are attached to this command, so
                       ' their values and types are sent exactly as the caller set them.
                       scCommand.Parameters.AddRange(aspParams)
                       Using sdaAdapter As New SqlDataAdapter(scCommand)
                           dsResult = New DataSet()
                           sdaAdapter.Fill(dsResult, "lTimeClockLog")
                       End Using
                   End Using
                   scConnection.Close()
               End Using
           Catch ex As Threading.ThreadAbortException
               Throw
           Catch ex As Exception
               Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           Return dsResult
       End Function

#End Region

#Region " Sort "

       ''' <summary>
       ''' Combines the equality filter of GetDataSet with the sort of the one-argument
       ''' GetDataSetSort. The WHERE clause is built first and the ORDER BY last, because SQL
       ''' requires that order.
       ''' </summary>
       Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As DataSet
           Dim dsResult As DataSet
           Dim lstWhere As List(Of String)
           Dim spParam As SqlParameter
           Dim strSQL As String

           Try
               lstWhere = New List(Of String)()
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

               For Each spParam In aspParams
                   If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                   lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
               Next

               If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
               ' strOrderBy is again appended verbatim after any WHERE clause; with no parameters
               ' the result is the whole table sorted.
               strSQL = strSQL & " ORDER BY " & strOrderBy

               Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                   scConnection.Open()
                   Using scCommand As New SqlCommand(strSQL, scConnection)
                       scCommand.CommandTimeout = 5
                       scCommand.Parameters.AddRange(aspParams)
                       Using sdaAdapter As New SqlDataAdapter(scCommand)
                           dsResult = New DataSet()
                           sdaAdapter.Fill(dsResult, "lTimeClockLog")
                       End Using
                   End Using
                   scConnection.Close()
               End Using
           Catch ex As Threading.ThreadAbortException
               Throw
           Catch ex As Exception
               Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           Return dsResult
       End Function

#End Region

#Region " Like "

       Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet
           Dim dsResult As DataSet
           Dim lstWhere As List(Of String)
           Dim spParam As SqlParameter
           Dim strSQL As String

           Try
               lstWhere = New List(Of String)()
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

               For Each spParam In aspParams
                   If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                   ' The test looks at the runtime type of Value, not the parameter's SqlDbType,
                   ' so a parameter typed as text but holding a non-String object still gets an
                   ' equality test.
                   If TypeOf spParam.Value Is String Then
                       lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                   Else
                       ' Non-string values, including Guid, numbers and DBNull, fall back to an
                       ' exact equality match.
                       lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                   End If
               Next

               If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")

               Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                   scConnection.Open()
                   Using scCommand As New SqlCommand(strSQL, scConnection)
                       scCommand.CommandTimeout = 5
                       scCommand.Parameters.AddRange(aspParams)
                       Using sdaAdapter As New SqlDataAdapter(scCommand)
                           dsResult = New DataSet()
                           sdaAdapter.Fill(dsResult, "lTimeClockLog")
                       End Using
                   End Using
                   scConnection.Close()
               End Using
           Catch ex As Threading.ThreadAbortException
               Throw
           Catch ex As Exception
               Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           Return dsResult
       End Function

#End Region

#Region " Like Sort "

       ''' <summary>
       ''' Same LIKE-or-equality filter as GetDataSetLike, followed by the verbatim ORDER BY text.
       ''' </summary>
       Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As DataSet
           Dim dsResult As DataSet
           Dim lstWhere As List(Of String)
           Dim spParam As SqlParameter
           Dim strSQL As String

           Try
               lstWhere = New List(Of String)()
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

               For Each spParam In aspParams
                   If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                   If TypeOf spParam.Value Is String Then
                       lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                   Else
                       lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                   End If
               Next

               If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
               ' The sort is appended after the WHERE clause; with no parameters this sorts the
               ' whole table.
               strSQL = strSQL & " ORDER BY " & strOrderBy

               Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                   scConnection.Open()
                   Using scCommand As New SqlCommand(strSQL, scConnection)
                       scCommand.CommandTimeout = 5
                       scCommand.Parameters.AddRange(aspParams)
                       Using sdaAdapter As New SqlDataAdapter(scCommand)
                           dsResult = New DataSet()
                           sdaAdapter.Fill(dsResult, "lTimeClockLog")
                       End Using
                   End Using
                   scConnection.Close()
               End Using
           Catch ex As Threading.ThreadAbortException
               Throw
           Catch ex As Exception
               Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           Return dsResult
       End Function

#End Region

#End Region

#Region " Procedure "
#End Region

#End Region

#Region " FillByPrimaryKey "


#Region " SQL "

#Region " Standard "

       ''' <summary>
       ''' Looks up rows by GameDayClockID using a fixed parameterised query, so the caller passes
       ''' only the Guid. The result holds every matching row, or an empty "lTimeClockLog" table
       ''' when none match.
       ''' </summary>
       Friend Shared Function GetDataSet(ByVal guidGameDayClockID As Guid) As DataSet
           Dim dsResult As DataSet
           Dim strSQL As String

           Try
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID"

               Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                   scConnection.Open()
                   Using scCommand As New SqlCommand(strSQL, scConnection)
                       scCommand.CommandTimeout = 5
                       ' AddWithValue infers the SQL type from the Guid argument, so the value is
                       ' sent as a uniqueidentifier and compared directly with the key column.
                       scCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                       Using sdaAdapter As New SqlDataAdapter(scCommand)
                           dsResult = New DataSet()
                           sdaAdapter.Fill(dsResult, "lTimeClockLog")
                       End Using
                   End Using
                   scConnection.Close()
               End Using
           Catch ex As Threading.ThreadAbortException
               Throw
           Catch ex As Exception
               Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           Return dsResult
       End Function

#End Region

#Region " Sort "

       ''' <summary>
       ''' Key lookup as in the Guid overload of GetDataSet, with strOrderBy appended after the
       ''' WHERE clause exactly as given.
       ''' </summary>
       Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidGameDayClockID As Guid) As DataSet
           Dim dsResult As DataSet
           Dim strSQL As String

           Try
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID ORDER BY " & strOrderBy

               Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                   scConnection.Open()
                   Using scCommand As New SqlCommand(strSQL, scConnection)
                       scCommand.CommandTimeout = 5
                       scCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                       Using sdaAdapter As New SqlDataAdapter(scCommand)
                           dsResult = New DataSet()
                           sdaAdapter.Fill(dsResult, "lTimeClockLog")
                       End Using
                   End Using
                   scConnection.Close()
               End Using
           Catch ex As Threading.ThreadAbortException
               Throw
           Catch ex As Exception
               Throw New ApplicationException("clsDblTimeClockLog.GetDataSet: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           Return dsResult
       End Function

#End Region

#End Region

#Region " Procedure "
#End Region

#End Region

#Region " GetRecord "


#Region " SQL "

#Region " Standard "

       ''' <summary>
       ''' Runs the same key query as the Guid overload of GetDataSet and returns the matches in a
       ''' DataSet table named "lTimeClockLog"; failures are reported with a GetRecord prefix
       ''' instead.
       ''' </summary>
       Friend Shared Function GetRecord(ByVal guidGameDayClockID As Guid) As DataSet
           Dim dsResult As DataSet
           Dim strSQL As String

           Try
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog] WHERE [GameDayClockID] = @GameDayClockID"

               Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                   scConnection.Open()
                   Using scCommand As New SqlCommand(strSQL, scConnection)
                       scCommand.CommandTimeout = 5
                       scCommand.Parameters.AddWithValue("@GameDayClockID", guidGameDayClockID)
                       Using sdaAdapter As New SqlDataAdapter(scCommand)
                           dsResult = New DataSet()
                           sdaAdapter.Fill(dsResult, "lTimeClockLog")
                       End Using
                   End Using
                   scConnection.Close()
               End Using
           Catch ex As Threading.ThreadAbortException
               Throw
           Catch ex As Exception
               Throw New ApplicationException("clsDblTimeClockLog.GetRecord: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           Return dsResult
       End Function

       ''' <summary>
       ''' Applies the same '@'-checked equality filter as the parameter version of GetDataSet,
       ''' joining the tests with AND. With no parameters it returns every row, so callers looking
       ''' for one record should pass enough parameters to narrow the match.
       ''' </summary>
       Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As DataSet
           Dim dsResult As DataSet
           Dim lstWhere As List(Of String)
           Dim spParam As SqlParameter
           Dim strSQL As String

           Try
               lstWhere = New List(Of String)()
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

               For Each spParam In aspParams
                   If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                   lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
               Next

               If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")

               Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                   scConnection.Open()
                   Using scCommand As New SqlCommand(strSQL, scConnection)
                       scCommand.CommandTimeout = 5
                       scCommand.Parameters.AddRange(aspParams)
                       Using sdaAdapter As New SqlDataAdapter(scCommand)
                           dsResult = New DataSet()
                           sdaAdapter.Fill(dsResult, "lTimeClockLog")
                       End Using
                   End Using
                   scConnection.Close()
               End Using
           Catch ex As Threading.ThreadAbortException
               Throw
           Catch ex As Exception
               Throw New ApplicationException("clsDblTimeClockLog.GetRecord: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           Return dsResult
       End Function

#End Region

#Region " Like "

       ''' <summary>
       ''' Applies the string-LIKE, otherwise-equality filter of GetDataSetLike. Wildcards in string
       ''' values can match several rows, all of which are returned in the DataSet.
       ''' </summary>
       Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet
           Dim dsResult As DataSet
           Dim lstWhere As List(Of String)
           Dim spParam As SqlParameter
           Dim strSQL As String

           Try
               lstWhere = New List(Of String)()
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

               For Each spParam In aspParams
                   If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                   If TypeOf spParam.Value Is String Then
                       lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                   Else
                       lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                   End If
               Next

               If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")

               Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                   scConnection.Open()
                   Using scCommand As New SqlCommand(strSQL, scConnection)
                       scCommand.CommandTimeout = 5
                       scCommand.Parameters.AddRange(aspParams)
                       Using sdaAdapter As New SqlDataAdapter(scCommand)
                           dsResult = New DataSet()
                           sdaAdapter.Fill(dsResult, "lTimeClockLog")
                       End Using
                   End Using
                   scConnection.Close()
               End Using
           Catch ex As Threading.ThreadAbortException
               Throw
           Catch ex As Exception
               Throw New ApplicationException("clsDblTimeClockLog.GetRecord: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           Return dsResult
       End Function

#End Region

#End Region

#Region " Procedure "

#End Region

#End Region

#Region " GetDataRow "

#Region " SQL "

       ''' <summary>
       ''' Unlike the other methods, this one runs on a connection supplied by the caller and
       ''' neither opens nor disposes it. It returns the first row of an unfiltered, unsorted SELECT
       ''' cast to clsDrlTimeClockLog, or Nothing when the table is empty.
       ''' </summary>
       Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrlTimeClockLog
           Dim drResult As clsDrlTimeClockLog = Nothing
           Dim strSQL As String

           Try
               strSQL = "SELECT [GameDayClockID], [GameDayID], [Quarter1Total], [Quarter1Timeout], [Quarter2Total], [Quarter2Timeout], [Quarter3Total], [Quarter3Timeout], [Quarter4Total], [Quarter4Timeout] FROM [lTimeClockLog]"

               ' The command is bound to the caller's connection; if that connection is closed,
               ' SqlDataAdapter.Fill opens it for the fill and closes it again, and if it is open
               ' it is left open.
               Using scCommand As New SqlCommand(strSQL, scConnection)
                   scCommand.CommandTimeout = 5
                   Using sdaAdapter As New SqlDataAdapter(scCommand)
                       Using dtlTimeClockLog As New clsDtlTimeClockLog()
                           ' Filling the clsDtlTimeClockLog table instance directly, rather than a
                           ' DataSet, is what lets its rows be cast to clsDrlTimeClockLog below.
                           sdaAdapter.Fill(dtlTimeClockLog)
                           ' Without a WHERE or ORDER BY, "first" is whatever row the server
                           ' returns first, so which record comes back is not fixed between calls.
                           If dtlTimeClockLog.Rows.Count > 0 Then drResult = DirectCast(dtlTimeClockLog.Rows(0), clsDrlTimeClockLog)
                       End Using
                   End Using
               End Using
           Catch ex As Threading.ThreadAbortException
               Throw
           Catch ex As Exception
               Throw New ApplicationException("clsDblTimeClockLog.GetDataRow: Error retrieving data from table ""lTimeClockLog"": " & ex.Message, ex)
           End Try

           ' drResult stays Nothing when no rows were read, so callers must check for Nothing
           ' before using the result.
           Return drResult
       End Function

#End Region

#Region " Procedure "


#End Region

#End Region

#End Region

End Class
