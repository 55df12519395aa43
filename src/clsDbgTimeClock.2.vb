Option Strict On
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Partial Friend NotInheritable Class clsDbgTimeClock

#Region "Declarations"

   ''' <summary>
   ''' Creates a data table containing the records resulting from the 
   ''' specified query.
   ''' </summary>
   ''' <returns>The requested records as a data table.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDtMethod(System.String)"]/*' />
   Friend Shared Function GetDataTable() As clsDbgTimeClock.clsDtgTimeClock

      ' Takes no filter and no sort, so every row of gTimeClock comes back in whatever order the
      ' server returns them.
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      ' Build the query statement.
      strQuery = _
         "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
         "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
         "[TimeClockConnected], [TimeClockSource] " & _
         "FROM [gTimeClock]"

      ' A failure anywhere from opening the connection to filling the table ends in the Catch
      ' blocks below.
      Try
         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               ' Fill opens and closes a closed connection by itself, but this one is already
               ' open, so Fill leaves it open and the Close below handles it.
               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data table object.
                  GetDataTable = New clsDbgTimeClock.clsDtgTimeClock()

                  ' Fill the data table.
                  dbDA.Fill(GetDataTable)

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     ' Disposal runs from the adapter to the command to the connection, so each
                     ' object is released before the one it depends on.
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               ' If Fill throws, the Close above is skipped, and disposing the connection here
               ' still closes it.
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         ' The original exception, such as a SqlException or a timeout after the 5 seconds set
         ' above, is kept as the inner exception. The ThreadAbortException Catch must stay above
         ' this one, because VB takes the first Catch whose type matches and this one would wrap
         ' the abort.
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataTable: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Creates a data table containing records resulting from the specified 
   ''' query. The records are sorted according to the specified field names 
   ''' and directions.
   ''' </summary>
   ''' <param name="strOrderBy">
   ''' Comma delimited field names, with optional ASC or DESC suffix.
   ''' </param>
   ''' <returns>The requested records as a data table.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDtSortMethod(System.String)"]/*' />
   Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) _
         As clsDbgTimeClock.clsDtgTimeClock

      ' CheckOrderBy runs while the query text is built, before the Try, so a rejected sort clause
      ' reaches the caller as CheckOrderBy's own ApplicationException, not wrapped in the
      ' retrieval-error message.
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      ' Build the query statement.
      strQuery = _
         "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
         "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
         "[TimeClockConnected], [TimeClockSource] " & _
         "FROM [gTimeClock]"
      If Not String.IsNullOrEmpty(strOrderBy) Then strQuery &= " ORDER BY " & CheckOrderBy(strOrderBy)

      Try
         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               ' The adapter fills through the already open connection, as in the unsorted
               ' overload.
               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data table object.
                  GetDataTableSort = New clsDbgTimeClock.clsDtgTimeClock()

                  ' Fill the data table.
                  dbDA.Fill(GetDataTableSort)

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         ' Query and connection errors are wrapped here with the original kept as the inner
         ' exception.
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataTable: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Creates a data table containing records resulting from the specified 
   ''' query. And only those records with the field values specified.
   ''' </summary>
   ''' <param name="aspParams">
   ''' A variable length list of parameters specifying the fields to 
   ''' match. The fields specified here should be generated into a 
   ''' SqlParameter list using clsDbgTimeClock.GetParams.
   ''' </param>
   ''' <returns>The requested records as a data table.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDtMWPMethod(System.Data.SqlClient.SqlParameter[])"]/*' />
   Friend Shared Function GetDataTable( _
         ByVal ParamArray aspParams() As SqlParameter) _
         As clsDbgTimeClock.clsDtgTimeClock

      ' Each parameter both names a column and supplies its value. "@TimeClockQuarter" with value
      ' 2 becomes "[TimeClockQuarter] = @TimeClockQuarter", and 2 is sent as that parameter.
      Dim alstParts As List(Of String)
      Dim oParam As SqlParameter
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      ' This Try also covers the name check below, so a missing '@' arrives wrapped in the
      ' retrieval-error ApplicationException.
      Try
         alstParts = New List(Of String)()

         ' Build the query statement.
         strQuery = _
            "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
            "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
            "[TimeClockConnected], [TimeClockSource] " & _
            "FROM [gTimeClock]"

         ' Append a WHERE clause.
         For Each oParam In aspParams
            ' The name is used twice in the SQL text, once stripped as the column and once whole
            ' as the placeholder. Without the leading '@', the placeholder would not be a
            ' parameter reference.
            If (Not oParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException( _
                  "Parameter name missing leading '@'. Parameter: " & _
                  oParam.ParameterName)
            End If
            ' Trim strips '@' from both ends, so "@TimeClockTotal" maps to [TimeClockTotal]. The
            ' name goes into the text as given, so it must be a column of gTimeClock. A duplicate
            ' name adds two conditions and two declarations of the same parameter, which SQL
            ' Server rejects.
            alstParts.Add("[" & oParam.ParameterName.Trim("@"c) & _
               "] = " & oParam.ParameterName)
         Next oParam
         ' With no parameters no WHERE is added and every row comes back. The conditions are
         ' joined with AND, so a row must match all of them.
         If alstParts.Count > 0 Then
            strQuery &= " WHERE " & Join(alstParts.ToArray(), " AND ")
         End If

         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               ' The parameter names must be exactly the placeholders written into the text above.
               ' A SqlParameter can belong to only one parameter collection at a time, so these
               ' instances become tied to this command. A value of DBNull.Value gives "= NULL",
               ' which matches no row while ANSI_NULLS is on, the SqlClient default.
               dbComm.Parameters.AddRange(aspParams)

               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data table object.
                  GetDataTable = New clsDbgTimeClock.clsDtgTimeClock()

                  ' Fill the data table.
                  dbDA.Fill(GetDataTable)

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataTable: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Creates a data table containing records resulting from the specified 
   ''' query. And only those records with the specified field values. The 
   ''' records are sorted according to the specified field names 
   ''' and directions.
   ''' </summary>
   ''' <param name="strOrderBy">
   ''' Comma delimited field names, with optional ASC or DESC suffix.
   ''' </param>
   ''' <param name="aspParams">
   ''' A variable length list of parameters specifying the fields to 
   ''' match. The fields specified here should be generated into a 
   ''' SqlParameter list using clsDbgTimeClock.GetParams.
   ''' </param>
   ''' <returns>The requested records as a data table.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDtMWPSortMethod(System.String,System.Data.SqlClient.SqlParameter[])"]/*' />
   Friend Shared Function GetDataTableSort( _
         ByVal strOrderBy As String, _
         ByVal ParamArray aspParams() As SqlParameter) _
         As clsDbgTimeClock.clsDtgTimeClock

      ' This is the same filtering as the unsorted overload, with the checked sort clause added
      ' after the WHERE clause.
      Dim alstParts As List(Of String)
      Dim oParam As SqlParameter
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      ' CheckOrderBy runs inside this Try, so a rejected sort clause arrives wrapped, unlike in
      ' the overload without parameters.
      Try
         alstParts = New List(Of String)()

         ' Build the query statement.
         strQuery = _
            "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
            "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
            "[TimeClockConnected], [TimeClockSource] " & _
            "FROM [gTimeClock]"

         ' Append a WHERE clause.
         For Each oParam In aspParams
            If (Not oParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException( _
                  "Parameter name missing leading '@'. Parameter: " & _
                  oParam.ParameterName)
            End If
            alstParts.Add("[" & oParam.ParameterName.Trim("@"c) & _
               "] = " & oParam.ParameterName)
         Next oParam
         If alstParts.Count > 0 Then
            strQuery &= " WHERE " & Join(alstParts.ToArray(), " AND ")
         End If

         ' ORDER BY must come after WHERE. Example: "... WHERE [TimeClockQuarter] =
         ' @TimeClockQuarter ORDER BY TimeClockUpdateTimestamp DESC".
         If Not String.IsNullOrEmpty(strOrderBy) Then strQuery &= " ORDER BY " & CheckOrderBy(strOrderBy)

         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               ' The parameter names must match the placeholders in the text, as in the unsorted
               ' overload.
               dbComm.Parameters.AddRange(aspParams)

               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data table object.
                  GetDataTableSort = New clsDbgTimeClock.clsDtgTimeClock()

                  ' Fill the data table.
                  dbDA.Fill(GetDataTableSort)

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataTable: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Creates a data table containing records resulting from the specified 
   ''' query. And only those records with field values LIKE those specified.
   ''' </summary>
   ''' <param name="aspParams">
   ''' A variable length list of parameters specifying the fields to 
   ''' match. The fields specified here should be generated into a 
   ''' SqlParameter list using clsDbgTimeClock.GetParamsLike.
   ''' </param>
   ''' <returns>The requested records as a data table.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDtMLPMethod(System.Data.SqlClient.SqlParameter[])"]/*' />
   Friend Shared Function GetDataTableLike( _
         ByVal ParamArray aspParams() As SqlParameter) _
         As clsDbgTimeClock.clsDtgTimeClock

      ' This is the same as the exact-match overload, except that string values are compared with
      ' LIKE. Callers put any wildcards into the value itself.
      Dim alstParts As List(Of String)
      Dim oParam As SqlParameter
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      Try
         alstParts = New List(Of String)()

         ' Build the query statement.
         strQuery = _
            "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
            "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
            "[TimeClockConnected], [TimeClockSource] " & _
            "FROM [gTimeClock]"

         ' Append a WHERE clause.
         For Each oParam In aspParams
            If (Not oParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException( _
                  "Parameter name missing leading '@'. Parameter: " & _
                  oParam.ParameterName)
            End If
            ' TypeOf tests the runtime value, not the parameter's SqlDbType. A string value gets
            ' LIKE, and anything else, including Nothing and DBNull.Value, gets =. Example:
            ' "@TimeClockSource" with value "Main%" matches every source starting with "Main". A
            ' value without wildcards acts much like =, though '%', '_' and '[' in the value still
            ' act as wildcards.
            If TypeOf (oParam.Value) Is String Then
               alstParts.Add("[" & oParam.ParameterName.Trim("@"c) & _
                  "] LIKE " & oParam.ParameterName)
            Else
               alstParts.Add("[" & oParam.ParameterName.Trim("@"c) & _
                  "] = " & oParam.ParameterName)
            End If
         Next oParam
         If alstParts.Count > 0 Then
            strQuery &= " WHERE " & Join(alstParts.ToArray(), " AND ")
         End If

         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               ' The placeholders in the text use these exact parameter names, so the parameters
               ' must be added unchanged.
               dbComm.Parameters.AddRange(aspParams)

               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data table object.
                  GetDataTableLike = New clsDbgTimeClock.clsDtgTimeClock()

                  ' Fill the data table.
                  dbDA.Fill(GetDataTableLike)

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataTable: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Creates a data table containing records resulting from the specified 
   ''' query. And only those records with field values LIKE those specified.
   ''' The records are sorted according to the specified field names 
   ''' and directions.
   ''' </summary>
   ''' <param name="strOrderBy">
   ''' Comma delimited field names, with optional ASC or DESC suffix.
   ''' </param>
   ''' <param name="aspParams">
   ''' A variable length list of parameters specifying the fields to 
   ''' match. The fields specified here should be generated into a 
   ''' SqlParameter list using clsDbgTimeClock.GetParamsLike.
   ''' </param>
   ''' <returns>The requested records as a data table.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDtMLPSortMethod(System.String,System.Data.SqlClient.SqlParameter[])"]/*' />
   Friend Shared Function GetDataTableLikeSort( _
         ByVal strOrderBy As String, _
         ByVal ParamArray aspParams() As SqlParameter) _
         As clsDbgTimeClock.clsDtgTimeClock

      ' This combines the LIKE filter with a sort. CheckOrderBy runs inside the Try, so its
      ' rejection arrives wrapped.
      Dim alstParts As List(Of String)
      Dim oParam As SqlParameter
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      Try
         alstParts = New List(Of String)()

         ' Build the query statement.
         strQuery = _
            "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
            "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
            "[TimeClockConnected], [TimeClockSource] " & _
            "FROM [gTimeClock]"

         ' Append a WHERE clause.
         For Each oParam In aspParams
            If (Not oParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException( _
                  "Parameter name missing leading '@'. Parameter: " & _
                  oParam.ParameterName)
            End If
            ' The choice between LIKE and = follows the runtime type of each value, as in
            ' GetDataTableLike.
            If TypeOf (oParam.Value) Is String Then
               alstParts.Add("[" & oParam.ParameterName.Trim("@"c) & _
                  "] LIKE " & oParam.ParameterName)
            Else
               alstParts.Add("[" & oParam.ParameterName.Trim("@"c) & _
                  "] = " & oParam.ParameterName)
            End If
         Next oParam
         If alstParts.Count > 0 Then
            strQuery &= " WHERE " & Join(alstParts.ToArray(), " AND ")
         End If

         ' The sort clause goes last, after any WHERE clause.
         If Not String.IsNullOrEmpty(strOrderBy) Then strQuery &= " ORDER BY " & CheckOrderBy(strOrderBy)

         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               dbComm.Parameters.AddRange(aspParams)

               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data table object.
                  GetDataTableLikeSort = New clsDbgTimeClock.clsDtgTimeClock()

                  ' Fill the data table.
                  dbDA.Fill(GetDataTableLikeSort)

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataTable: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Creates a data set containing the records resulting from the 
   ''' specified query.
   ''' </summary>
   ''' <returns>The requested records as a data set.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDsMethod(System.String)"]/*' />
   Friend Shared Function GetDataSet() As DataSet

      ' Returns a plain DataSet rather than the typed table, with no filter and no sort.
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      ' Build the query statement.
      strQuery = _
         "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
         "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
         "[TimeClockConnected], [TimeClockSource] " & _
         "FROM [gTimeClock]"

      Try
         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               ' Fill creates a table named "gTimeClock" in the new data set from the result's
               ' columns, so callers read it as Tables("gTimeClock").
               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data set object.
                  GetDataSet = New DataSet()

                  ' Fill the data set.
                  dbDA.Fill(GetDataSet, "gTimeClock")

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         ' The message names GetDataSet, and the original error is kept as the inner exception.
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataSet: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Creates a data set containing records resulting from the specified 
   ''' query. The records are sorted according to the specified field names 
   ''' and directions.
   ''' </summary>
   ''' <param name="strOrderBy">
   ''' Comma delimited field names, with optional ASC or DESC suffix.
   ''' </param>
   ''' <returns>The requested records as a data set.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDsSortMethod(System.String)"]/*' />
   Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet

      ' CheckOrderBy runs before the Try here, so its rejection reaches the caller unwrapped.
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      ' Build the query statement.
      strQuery = _
         "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
         "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
         "[TimeClockConnected], [TimeClockSource] " & _
         "FROM [gTimeClock]"
      If Not String.IsNullOrEmpty(strOrderBy) Then strQuery &= " ORDER BY " & CheckOrderBy(strOrderBy)

      Try
         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               ' The rows land in the "gTimeClock" table of the new data set, in the order set by
               ' the sort clause.
               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data set object.
                  GetDataSetSort = New DataSet()

                  ' Fill the data set.
                  dbDA.Fill(GetDataSetSort, "gTimeClock")

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataSet: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Creates a data set containing records resulting from the specified 
   ''' query. And only those records with the field values specified.
   ''' </summary>
   ''' <param name="aspParams">
   ''' A variable length list of parameters specifying the fields to 
   ''' match. The fields specified here should be generated into a 
   ''' SqlParameter list using clsDbgTimeClock.GetParams.
   ''' </param>
   ''' <returns>The requested records as a data set.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDsMWPMethod(System.Data.SqlClient.SqlParameter[])"]/*' />
   Friend Shared Function GetDataSet( _
         ByVal ParamArray aspParams() As SqlParameter) As DataSet

      ' This is the exact-match filter of GetDataTable, returned in a DataSet table named
      ' "gTimeClock".
      Dim alstParts As List(Of String)
      Dim oParam As SqlParameter
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      Try
         alstParts = New List(Of String)()

         ' Build the query statement.
         strQuery = _
            "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
            "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
            "[TimeClockConnected], [TimeClockSource] " & _
            "FROM [gTimeClock]"

         ' Append a WHERE clause.
         For Each oParam In aspParams
            If (Not oParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException( _
                  "Parameter name missing leading '@'. Parameter: " & _
                  oParam.ParameterName)
            End If
            ' The '@'-stripped name becomes the column, so "@TimeClockState" compares
            ' [TimeClockState].
            alstParts.Add("[" & oParam.ParameterName.Trim("@"c) & _
               "] = " & oParam.ParameterName)
         Next oParam
         ' An empty parameter list leaves out the WHERE clause and returns all rows.
         If alstParts.Count > 0 Then
            strQuery &= " WHERE " & Join(alstParts.ToArray(), " AND ")
         End If

         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               dbComm.Parameters.AddRange(aspParams)

               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data set object.
                  GetDataSet = New DataSet()

                  ' Fill the data set.
                  dbDA.Fill(GetDataSet, "gTimeClock")

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataSet: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Creates a data set containing records resulting from the specified 
   ''' query. And only those records with the specified field values. The 
   ''' records are sorted according to the specified field names 
   ''' and directions.
   ''' </summary>
   ''' <param name="strOrderBy">
   ''' Comma delimited field names, with optional ASC or DESC suffix.
   ''' </param>
   ''' <param name="aspParams">
   ''' A variable length list of parameters specifying the fields to 
   ''' match. The fields specified here should be generated into a 
   ''' SqlParameter list using clsDbgTimeClock.GetParams.
   ''' </param>
   ''' <returns>The requested records as a data set.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDsMWPSortMethod(System.String,System.Data.SqlClient.SqlParameter[])"]/*' />
   Friend Shared Function GetDataSetSort( _
         ByVal strOrderBy As String, _
         ByVal ParamArray aspParams() As SqlParameter) As DataSet

      ' This is the exact-match filter with a sort. Both the '@' check and CheckOrderBy sit inside
      ' the Try, so their errors arrive wrapped.
      Dim alstParts As List(Of String)
      Dim oParam As SqlParameter
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      Try
         alstParts = New List(Of String)()

         ' Build the query statement.
         strQuery = _
            "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
            "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
            "[TimeClockConnected], [TimeClockSource] " & _
            "FROM [gTimeClock]"

         ' Append a WHERE clause.
         For Each oParam In aspParams
            If (Not oParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException( _
                  "Parameter name missing leading '@'. Parameter: " & _
                  oParam.ParameterName)
            End If
            alstParts.Add("[" & oParam.ParameterName.Trim("@"c) & _
               "] = " & oParam.ParameterName)
         Next oParam
         If alstParts.Count > 0 Then
            strQuery &= " WHERE " & Join(alstParts.ToArray(), " AND ")
         End If

         ' ORDER BY is appended only after the WHERE clause is complete.
         If Not String.IsNullOrEmpty(strOrderBy) Then strQuery &= " ORDER BY " & CheckOrderBy(strOrderBy)

         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               dbComm.Parameters.AddRange(aspParams)

               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data set object.
                  GetDataSetSort = New DataSet()

                  ' Fill the data set.
                  dbDA.Fill(GetDataSetSort, "gTimeClock")

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataSet: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Creates a data set containing records resulting from the specified 
   ''' query. And only those records with field values LIKE those specified.
   ''' </summary>
   ''' <param name="aspParams">
   ''' A variable length list of parameters specifying the fields to 
   ''' match. The fields specified here should be generated into a 
   ''' SqlParameter list using clsDbgTimeClock.GetParamsLike.
   ''' </param>
   ''' <returns>The requested records as a data set.</returns>
   ''' <include file='xmldoc.xml' path='doc/function[@name="Common_CodeWrite.DbgGetDsMLPMethod(System.Data.SqlClient.SqlParameter[])"]/*' />
   Friend Shared Function GetDataSetLike( _
         ByVal ParamArray aspParams() As SqlParameter) As DataSet

      ' This is the LIKE filter of GetDataTableLike, returned in a DataSet table named
      ' "gTimeClock".
      Dim alstParts As List(Of String)
      Dim oParam As SqlParameter
      Dim strQuery As String
      Dim dbConn As SqlConnection
      Dim dbComm As SqlCommand
      Dim dbDA As SqlDataAdapter

      Try
         alstParts = New List(Of String)()

         ' Build the query statement.
         strQuery = _
            "SELECT [TimeClockUpdateTimestamp], [TimeClockTotal], " & _
            "[TimeClockTimeout], [TimeClockQuarter], [TimeClockState], " & _
            "[TimeClockConnected], [TimeClockSource] " & _
            "FROM [gTimeClock]"

         ' Append a WHERE clause.
         For Each oParam In aspParams
            If (Not oParam.ParameterName.StartsWith("@")) Then
               Throw New ApplicationException( _
                  "Parameter name missing leading '@'. Parameter: " & _
                  oParam.ParameterName)
            End If
            ' String values get LIKE and all other values get =, so a numeric field never takes
            ' part in a pattern match.
            If TypeOf (oParam.Value) Is String Then
               alstParts.Add("[" & oParam.ParameterName.Trim("@"c) & _
                  "] LIKE " & oParam.ParameterName)
            Else
               alstParts.Add("[" & oParam.ParameterName.Trim("@"c) & _
                  "] = " & oParam.ParameterName)
            End If
         Next oParam
         If alstParts.Count > 0 Then
            strQuery &= " WHERE " & Join(alstParts.ToArray(), " AND ")
         End If

         dbConn = New SqlConnection(g_strConnectionString)
         Try
            dbConn.Open()
            dbComm = New SqlCommand(strQuery, dbConn)

            Try
               ' Set the command timeout value to 5 seconds.
               dbComm.CommandTimeout = 5

               dbComm.Parameters.AddRange(aspParams)

               dbDA = New SqlDataAdapter(dbComm)
               Try
                  ' Create the data set object.
                  GetDataSetLike = New DataSet()

                  ' Fill the data set.
                  dbDA.Fill(GetDataSetLike, "gTimeClock")

               Finally
                  ' Free the data adapter resource.
                  If (Not dbDA Is Nothing) Then
                     CType(dbDA, IDisposable).Dispose()
                  End If
               End Try
            Finally
               ' Free the command resource.
               If (Not dbComm Is Nothing) Then
                  CType(dbComm, IDisposable).Dispose()
               End If
            End Try

            ' Close the connection.
            dbConn.Close()
         Finally
            ' Free the connection resource.
            If (Not dbConn Is Nothing) Then
               CType(dbConn, IDisposable).Dispose()
            End If
         End Try
      Catch oEx1 As System.Threading.ThreadAbortException
         ' Lets pass through this exception, it is not an error.
         Throw
      Catch oEx As System.Exception
         Throw New ApplicationException( _
            "clsDbgTimeClock.GetDataSet: Error retrieving data from " & _
            "table ""gTimeClock"": " & oEx.Message, oEx)
      End Try
   End Function

   ''' <summary>
   ''' Verifies that a sort clause holds only field names, each with an 
   ''' optional ASC or DESC suffix.
   ''' </summary>
   ''' <param name="strOrderBy">
   ''' Comma delimited field names, with optional ASC or DESC suffix.
   ''' </param>
   ''' <returns>The unchanged sort clause.</returns>
   Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

      ' The sort clause is pasted into the SQL text, since ORDER BY cannot take column names as
      ' parameters. That is why each comma-separated part must be one field name with an optional
      ' direction.
      Dim strPart As String

      ' A null or empty clause is passed back without any check.
      If String.IsNullOrEmpty(strOrderBy) Then
         Return strOrderBy
      End If

      ' Splitting on commas means bracketed names cannot hold a comma. An empty part, as from
      ' "TimeClockTotal," or "a,,b", fails the match below.
      For Each strPart In strOrderBy.Split(","c)
         ' The pattern accepts a bracketed name of letters, digits, underscores and spaces, or a
         ' bare identifier. Either may be followed by ASC or DESC in any case, with whitespace
         ' allowed around them. Example: "[TimeClockQuarter] desc, TimeClockTotal" passes, while
         ' "TimeClockTotal DESC DESC", "Total+1" and "dbo.gTimeClock.TimeClockTotal" fail.
         If Not Regex.IsMatch(strPart, _
               "^\s*(\[[A-Za-z_][A-Za-z0-9_ ]*\]|[A-Za-z_][A-Za-z0-9_]*)(\s+(ASC|DESC))?\s*$", _
               RegexOptions.IgnoreCase) Then
            ' The message quotes the whole clause, not just the part that failed.
            Throw New ApplicationException( _
               "Invalid sort expression: " & strOrderBy)
         End If
      Next strPart

      ' The checked text is returned as given, not rebuilt, so its casing and spacing go into the
      ' query unchanged.
      Return strOrderBy
   End Function

#End Region

End Class
