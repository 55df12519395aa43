' Reads rows of the mMatchup table (MatchupID, MatchupPosition, MatchupTag) with ADO.NET and
' returns them as an untyped DataSet, a typed clsDtmMatchup table or a single clsDrmMatchup row.
' Filters come either as one Guid bound to @MatchupID or as a ParamArray of SqlParameter whose
' names, minus the leading '@', become column names in an AND-joined WHERE clause; the "Like"
' variants compare string values with LIKE and all others with =. Sorted variants pass the
' caller's text through BuildOrderBy, which rebuilds it from a fixed column list before it reaches
' the SQL. Every query runs with a 5-second timeout on the caller's connection (and transaction,
' where one is taken), and failures are rethrown as ApplicationException with the original kept as
' inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbmMatchup

#Region " Public Shared Methods "

  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
   ByVal scConnection As SqlConnection, _
   ByVal ParamArray aspParams() As SqlParameter) As DataSet

    Try
      Dim alstrWhere As New List(Of String)
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      For Each spParam As SqlParameter In aspParams
        ' The parameter name serves both as placeholder and, after stripping '@', as column name,
        ' so a name without '@' cannot yield a valid placeholder and is rejected before any SQL is
        ' built.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        End If
        ' Trim removes '@' from both ends, so "@MatchupTag" becomes column [MatchupTag]; the name
        ' is used as written, so it has to be an mMatchup column or SQL Server rejects the
        ' statement when Fill runs.
        alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
         spParam.ParameterName)
      Next
      ' WHERE is added only when there is at least one condition, so an empty ParamArray yields a
      ' plain SELECT of the whole table.
      If alstrWhere.Count > 0 Then
        strSQL += " WHERE " & Join(alstrWhere.ToArray, " AND ")
      End If
      ' BuildOrderBy throws on Nothing or empty input, so every sorted variant needs at least one
      ' valid sort term.
      strSQL += " ORDER BY " & BuildOrderBy(strOrderBy)
      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

        ' Five seconds is the limit for the command itself; a slower query raises a timeout
        ' SqlException, which the handler below wraps.
        scmdCommand.CommandTimeout = 5

        ' The caller's own parameter objects are attached, so their names must match the
        ' placeholders written into the WHERE clause above.
        scmdCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scmdCommand)
          Dim dtsData As New DataSet
          ' Fill adds a table named "mMatchup" to the new DataSet; when nothing matches, callers
          ' get that table with no rows rather than Nothing.
          sdaAdapter.Fill(dtsData, "mMatchup")

          Return dtsData

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      ' ThreadAbortException is caught ahead of the general handler so an abort passes up
      ' unwrapped instead of turning into an ApplicationException.
      Throw
    Catch excError As Exception
      ' The message prefix names the method family and the inner exception keeps the original
      ' SqlException or validation error for callers.
      Throw New ApplicationException("clsDbmMatchup.GetDataSet: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

  End Function

  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
   ByVal ParamArray aspParams() As SqlParameter) As DataSet

    Try
      Dim alstrWhere As New List(Of String)
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        End If
        ' The choice follows the runtime type of Value: a String gets LIKE, while any other value,
        ' including Nothing, gets "=".
        If TypeOf spParam.Value Is String Then
          alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
           spParam.ParameterName)
        Else
          alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
           spParam.ParameterName)
        End If
      Next
      If alstrWhere.Count > 0 Then
        strSQL += " WHERE " & Join(alstrWhere.ToArray, " AND ")
      End If
      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

        scmdCommand.CommandTimeout = 5


        scmdCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scmdCommand)
          Dim dtsData As New DataSet
          sdaAdapter.Fill(dtsData, "mMatchup")

          Return dtsData

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataSet: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

  End Function

  ''' <summary>
  ''' Combines the LIKE/= filter of GetDataSetLike with the validated ORDER BY of GetDataSetSort;
  ''' the sort string is checked after the filter is built, so an invalid sort throws even when the
  ''' filter is valid.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
  ByVal scConnection As SqlConnection, _
  ByVal ParamArray aspParams() As SqlParameter) As DataSet

    Try
      Dim alstrWhere As New List(Of String)
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        End If
        If TypeOf spParam.Value Is String Then
          alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
           spParam.ParameterName)
        Else
          alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
           spParam.ParameterName)
        End If
      Next
      If alstrWhere.Count > 0 Then
        strSQL += " WHERE " & Join(alstrWhere.ToArray, " AND ")
      End If
      ' ORDER BY must follow WHERE in the statement, which is why it is appended only after the
      ' conditions are joined.
      strSQL += " ORDER BY " & BuildOrderBy(strOrderBy)
      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

        scmdCommand.CommandTimeout = 5


        scmdCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scmdCommand)
          Dim dtsData As New DataSet
          sdaAdapter.Fill(dtsData, "mMatchup")

          Return dtsData

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataSet: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

  End Function

   Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
    ByVal guidMatchupID As System.Guid) As DataSet

    Try
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]" _
       & " WHERE [MatchupID] = @MatchupID"
      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

        scmdCommand.CommandTimeout = 5

        ' AddWithValue infers the UniqueIdentifier type from the Guid value.
        scmdCommand.Parameters.AddWithValue("@MatchupID", guidMatchupID)
        Using sdaAdapter As New SqlDataAdapter(scmdCommand)
          Dim dtsData As New DataSet
          sdaAdapter.Fill(dtsData, "mMatchup")

          Return dtsData

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataSet: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

  End Function

  ''' <summary>
  ''' Key lookup with a sort; the order string goes through the same BuildOrderBy validation, so a
  ''' bad column or direction throws even though the filter is fixed.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
  ByVal guidMatchupID As System.Guid) As DataSet

    Try
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]" _
       & " WHERE [MatchupID] = @MatchupID ORDER BY " & BuildOrderBy(strOrderBy)
      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

        scmdCommand.CommandTimeout = 5

        scmdCommand.Parameters.AddWithValue("@MatchupID", guidMatchupID)
        Using sdaAdapter As New SqlDataAdapter(scmdCommand)
          Dim dtsData As New DataSet
          sdaAdapter.Fill(dtsData, "mMatchup")

          Return dtsData

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataSet: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

  End Function

  ''' <summary>
  ''' Rebuilds an ORDER BY list from comma-separated "column [ASC|DESC]" terms. Example: "
  ''' [matchuptag] desc , MatchupID" splits into two terms; the first gives ["[matchuptag]",
  ''' "desc"], loses its brackets, matches "MatchupTag" case-insensitively and becomes "[MatchupTag]
  ''' DESC"; the second becomes "[MatchupID]"; the result is "[MatchupTag] DESC, [MatchupID]".
  ''' </summary>
  Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
    ' This list has to stay in step with the SELECT column lists in this class, since it is the
    ' only set of columns a caller may sort by.
    Dim astrColumns() As String = {"MatchupID", "MatchupPosition", "MatchupTag"}
    Dim alstrTerms As New List(Of String)
    ' Nothing is treated as empty text, which splits into one empty term and then fails the length
    ' check; "a,,b" or a trailing comma fails the same way.
    For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
      Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
      ' A term must be a column alone or a column and one direction word, so "MatchupTag DESC
      ' extra" is rejected.
      If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
        Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
      End If
      Dim strColumn As String = astrParts(0)
      ' One pair of brackets is removed; "[]" is only two characters long, so it is kept and then
      ' fails the column match.
      If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length > 2 Then
        strColumn = strColumn.Substring(1, strColumn.Length - 2)
      End If
      Dim strMatch As String = Nothing
      For Each strCandidate As String In astrColumns
        ' The emitted name is the list's spelling, not the caller's, so only fixed column text
        ' ever reaches the ORDER BY clause.
        If String.Equals(strCandidate, strColumn, StringComparison.OrdinalIgnoreCase) Then
          strMatch = strCandidate
          Exit For
        End If
      Next
      If strMatch Is Nothing Then
        ' The message shows the term as the caller wrote it, brackets included.
        Throw New ApplicationException("Invalid sort column: " & astrParts(0))
      End If
      ' With no direction word nothing is appended and SQL Server sorts that column ascending.
      Dim strDirection As String = String.Empty
      If astrParts.Length = 2 Then
        If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
          strDirection = " ASC"
        ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
          strDirection = " DESC"
        Else
          Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
        End If
      End If
      ' Every column is bracketed here, matching how the filter conditions quote column names.
      alstrTerms.Add("[" & strMatch & "]" & strDirection)
    Next
    Return Join(alstrTerms.ToArray, ", ")
  End Function


#Region " Single Record Retrieval "

  ''' <summary>
  ''' Runs the same key query as GetDataSet(Guid); only the error message prefix differs.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
   ByVal guidMatchupID As System.Guid) As DataSet

    Try
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]" _
       & " WHERE [MatchupID] = @MatchupID"
      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

        scmdCommand.CommandTimeout = 5


        scmdCommand.Parameters.AddWithValue("@MatchupID", guidMatchupID)
        Using sdaAdapter As New SqlDataAdapter(scmdCommand)
          Dim dtsData As New DataSet
          sdaAdapter.Fill(dtsData, "mMatchup")

          Return dtsData

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetRecord: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

  End Function


#End Region

  ''' <summary>
  ''' Equality filter built the same way as GetDataSetSort's but unsorted; the DataSet holds every
  ''' matching row, as nothing here limits the count.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
   ByVal ParamArray aspParams() As SqlParameter) As DataSet

    Try
      Dim alstrWhere As New List(Of String)
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        End If
        alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
         spParam.ParameterName)
      Next
      If alstrWhere.Count > 0 Then
        strSQL += " WHERE " & Join(alstrWhere.ToArray, " AND ")
      End If
      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

        scmdCommand.CommandTimeout = 5

        scmdCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scmdCommand)
          Dim dtsData As New DataSet
          sdaAdapter.Fill(dtsData, "mMatchup")

          Return dtsData

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetRecord: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

  End Function


  ''' <summary>
  ''' LIKE for string values and = for others, as in GetDataSetLike, with the GetRecord error
  ''' prefix.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
   ByVal ParamArray aspParams() As SqlParameter) As DataSet

    Try
      Dim alstrWhere As New List(Of String)
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        End If
        If TypeOf spParam.Value Is String Then
          alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
           spParam.ParameterName)
        Else
          alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
           spParam.ParameterName)
        End If
      Next
      If alstrWhere.Count > 0 Then
        strSQL += " WHERE " & Join(alstrWhere.ToArray, " AND ")
      End If
      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

        scmdCommand.CommandTimeout = 5

        scmdCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scmdCommand)
          Dim dtsData As New DataSet
          sdaAdapter.Fill(dtsData, "mMatchup")

          Return dtsData

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetRecord: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

  End Function

  ''' <summary>
  ''' Reads the whole table into a typed clsDtmMatchup and returns its first row, whichever row the
  ''' server returns first, or Nothing when the table is empty.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction) As clsDrmMatchup

    Dim drmRow As clsDrmMatchup = Nothing

    Try
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"

      ' The transaction is passed to the command because SqlCommand refuses to run on a connection
      ' with a pending local transaction unless it is enlisted; Nothing is accepted when no
      ' transaction is open.
      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

        scmdCommand.CommandTimeout = 5

        Using sdaAdapter As New SqlDataAdapter(scmdCommand)


          ' The cast below relies on rows of clsDtmMatchup being clsDrmMatchup instances.
          Using dtbData As New clsDbmMatchup.clsDtmMatchup
            sdaAdapter.Fill(dtbData)
            ' An empty result leaves drmRow as Nothing, so callers must test for Nothing rather
            ' than expect an exception.
            If dtbData.Rows.Count > 0 Then
              drmRow = CType(dtbData.Rows(0), clsDrmMatchup)
            End If
          End Using

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataRow: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

    ' The return sits outside the Try, so both the found row and the Nothing case exit here after
    ' the Using blocks close.
    Return drmRow
  End Function


  ''' <summary>
  ''' Equality filter built the same way as GetDataSetSort's, run inside the caller's transaction;
  ''' when several rows match, the first one returned by the server is kept.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction, _
   ByVal ParamArray aspParams() As SqlParameter) As clsDrmMatchup

    Dim drmRow As clsDrmMatchup = Nothing

    Try
      Dim alstrWhere As New List(Of String)
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        End If
        alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
         spParam.ParameterName)
      Next
      If alstrWhere.Count > 0 Then
        strSQL += " WHERE " & Join(alstrWhere.ToArray, " AND ")
      End If

      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

        scmdCommand.CommandTimeout = 5

        scmdCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scmdCommand)

          Using dtbData As New clsDbmMatchup.clsDtmMatchup
            sdaAdapter.Fill(dtbData)
            If dtbData.Rows.Count > 0 Then
              drmRow = CType(dtbData.Rows(0), clsDrmMatchup)
            End If
          End Using

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataRow: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

    Return drmRow
  End Function


   ''' <summary>
   ''' LIKE filter for string values, = for others, inside the caller's transaction; returns the
   ''' first matching row or Nothing.
   ''' </summary>
   Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDrmMatchup

    Dim drmRow As clsDrmMatchup = Nothing

    Try
      Dim alstrWhere As New List(Of String)
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        End If
        If TypeOf spParam.Value Is String Then
          alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
           spParam.ParameterName)
        Else
          alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
           spParam.ParameterName)
        End If
      Next
      If alstrWhere.Count > 0 Then
        strSQL += " WHERE " & Join(alstrWhere.ToArray, " AND ")
      End If

      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

        scmdCommand.CommandTimeout = 5

        scmdCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scmdCommand)

          Using dtbData As New clsDbmMatchup.clsDtmMatchup
            sdaAdapter.Fill(dtbData)
            If dtbData.Rows.Count > 0 Then
              drmRow = CType(dtbData.Rows(0), clsDrmMatchup)
            End If
          End Using

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataRow: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

    Return drmRow
  End Function

   ''' <summary>
   ''' Key lookup inside the caller's transaction; returns the row whose MatchupID equals the Guid,
   ''' or Nothing when there is none.
   ''' </summary>
   Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction, _
   ByVal guidMatchupID As System.Guid) As clsDrmMatchup

    Dim drmRow As clsDrmMatchup = Nothing

    Try
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]" _
       & " WHERE [MatchupID] = @MatchupID"

      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

        scmdCommand.CommandTimeout = 5

        ' The Guid is bound as a parameter, so the statement text is the same for every key.
        scmdCommand.Parameters.AddWithValue("@MatchupID", guidMatchupID)
        Using sdaAdapter As New SqlDataAdapter(scmdCommand)

          Using dtbData As New clsDbmMatchup.clsDtmMatchup
            sdaAdapter.Fill(dtbData)
            If dtbData.Rows.Count > 0 Then
              drmRow = CType(dtbData.Rows(0), clsDrmMatchup)
            End If
          End Using

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataRow: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

    Return drmRow
  End Function


  ''' <summary>
  ''' Loads every row of mMatchup into a new typed table inside the caller's transaction and hands
  ''' that table back to the caller.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction) As clsDtmMatchup

    Try
      Dim strSQL As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] FROM [mMatchup]"

      Using scmdCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

        scmdCommand.CommandTimeout = 5


        Using sdaAdapter As New SqlDataAdapter(scmdCommand)
          ' Unlike the GetDataRow methods, the table is not placed in a Using block because it is
          ' the return value; the caller owns it from here.
          Dim dtbData As New clsDbmMatchup.clsDtmMatchup
          sdaAdapter.Fill(dtbData)

          Return dtbData

        End Using
      End Using
    Catch exthrd As System.Threading.ThreadAbortException
      Throw
    Catch excError As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataTable: " _
       & "Error retrieving data from table ""mMatchup"": " & excError.Message, excError)

    End Try

  End Function


#End Region

End Class
