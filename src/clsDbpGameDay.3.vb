' Reads rows of the pGameDay table into ADO.NET containers through a family of shared query
' methods that all select the same six columns. Most methods build the SELECT text, optionally add
' a WHERE clause from a GUID key or from the names of caller-supplied SqlParameters, and
' optionally append an ORDER BY clause that CheckOrderBy vets first. Each then opens its own
' connection from g_strConnectionString and fills a fresh DataSet table named "pGameDay". Any
' failure other than a thread abort is rethrown as an ApplicationException that wraps the
' original. GetDataRow instead borrows the caller's connection and returns the first row of a
' clsDtpGameDay table, or Nothing.
Option Explicit On
Option Strict On

Imports System.Collections.Generic
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpGameDay
  ''' <summary>
  ''' Returns every row of pGameDay with no filter and no ORDER BY, so the row order is whatever the
  ''' server produces.
  ''' </summary>
  Friend Shared Function GetDataSet() As DataSet
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    Try
      'Create the SQL and command objects, using the appropriate SQL parameters

      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      ' Each call opens and disposes its own connection. End Using disposes it, which also closes
      ' it, so the connection is released even when Open or Fill throws.
      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          ' Five seconds is the limit for the whole query. A slower query raises a SqlException,
          ' which the catch below wraps.
          cmdDB.CommandTimeout = 5

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            ' Fill creates a table named "pGameDay" inside this new DataSet, with one column per
            ' selected field, so callers can look the table up by that name.
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        ' Closes the connection on the success path; the Dispose at End Using covers the paths
        ' that throw.
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      ' Rethrows a thread abort unchanged so it propagates as itself instead of being wrapped by
      ' the general handler below.
      Throw
    Catch ex As Exception
      ' Every other failure becomes an ApplicationException whose message names the method and
      ' table and whose InnerException keeps the original error. This covers connection errors,
      ' timeouts and SQL errors.
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    ' This line is reached only after a successful Fill, because every failure leaves the method
    ' by a throw.
    Return dstDB
  End Function

  ''' <summary>
  ''' Same query as GetDataSet(), plus a caller-chosen ORDER BY. For example, "GameDayDate DESC,
  ''' GameDayID" sorts the newest games first and breaks ties by ID.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    ' The sort text is spliced into the SQL verbatim once CheckOrderBy accepts it. Its
    ' ArgumentException is raised inside this Try, so callers receive it wrapped in an
    ' ApplicationException.
    Try
      'Create the SQL and command objects, using the appropriate SQL parameters

      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay] " _
       & "ORDER BY " & CheckOrderBy(strOrderBy)

      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          cmdDB.CommandTimeout = 5

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dstDB
  End Function

  Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As DataSet
    Dim alstWhereSegs As List(Of String)
    Dim spParam As SqlParameter
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    Try
      'Create the SQL and command objects, using the appropriate SQL parameters
      alstWhereSegs = New List(Of String)
      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam In aspParams
        ' The name does double duty as the SQL placeholder and, once trimmed, as the column name,
        ' so a name without '@' is rejected before any SQL is built.
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' The column name is not checked against the table's columns. A parameter whose name
        ' matches no column makes the server reject the query, which surfaces as an
        ' ApplicationException.
        alstWhereSegs.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next spParam

      ' Skipping WHERE when the list is empty keeps the SQL valid for a call with no parameters.
      If alstWhereSegs.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", alstWhereSegs.ToArray())
      End If

      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          cmdDB.CommandTimeout = 5
          ' The same parameter objects that named the WHERE columns are attached here, so each
          ' placeholder in the text has a matching value.
          cmdDB.Parameters.AddRange(aspParams)

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dstDB
  End Function

  ''' <summary>
  ''' Combines the equality filter of GetDataSet(ParamArray) with the vetted ORDER BY of
  ''' GetDataSetSort.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As DataSet
    Dim alstWhereSegs As List(Of String)
    Dim spParam As SqlParameter
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    Try
      'Create the SQL and command objects, using the appropriate SQL parameters
      alstWhereSegs = New List(Of String)
      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      ' Each parameter must start with '@'. Its trimmed name becomes a bracketed column in an
      ' equality term, exactly as in the unsorted overload.
      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        alstWhereSegs.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next spParam

      If alstWhereSegs.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", alstWhereSegs.ToArray())
      End If
      ' ORDER BY is appended after the optional WHERE, because SQL requires that order; this holds
      ' whether or not any filter was added.
      strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          cmdDB.CommandTimeout = 5
          ' The values come from the same parameter objects whose names built the WHERE terms.
          cmdDB.Parameters.AddRange(aspParams)

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dstDB
  End Function

  Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet
    Dim alstWhereSegs As List(Of String)
    Dim spParam As SqlParameter
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    Try
      'Create the SQL and command objects, using the appropriate SQL parameters
      alstWhereSegs = New List(Of String)
      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' The test looks at the runtime type of Value, not at DbType. A DBNull or Nothing value is
        ' not a String, so it falls to "=", and under SQL Server's default ANSI_NULLS setting "=
        ' NULL" matches no rows.
        If TypeOf (spParam.Value) Is String Then
          ' A string with no % or _ makes LIKE behave much like equality, so a plain string still
          ' filters by value.
          alstWhereSegs.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          alstWhereSegs.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next spParam

      If alstWhereSegs.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", alstWhereSegs.ToArray())
      End If

      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          cmdDB.CommandTimeout = 5
          ' LIKE and "=" terms both bind to these same parameter objects.
          cmdDB.Parameters.AddRange(aspParams)

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dstDB
  End Function

  ''' <summary>
  ''' Applies the mixed LIKE and equality filter of GetDataSetLike, then the vetted ORDER BY.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As DataSet
    Dim alstWhereSegs As List(Of String)
    Dim spParam As SqlParameter
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    Try
      'Create the SQL and command objects, using the appropriate SQL parameters
      alstWhereSegs = New List(Of String)
      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' As in GetDataSetLike, only values whose runtime type is String get LIKE; all other
        ' values use "=".
        If TypeOf (spParam.Value) Is String Then
          alstWhereSegs.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          alstWhereSegs.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next spParam

      If alstWhereSegs.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", alstWhereSegs.ToArray())
      End If
      ' The sort is appended after the optional WHERE, so a call with no parameters returns all
      ' rows, sorted.
      strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddRange(aspParams)

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dstDB
  End Function

  ''' <summary>
  ''' Filters on GameDayID with a fixed placeholder, so the caller supplies only the Guid value and
  ''' builds no SqlParameter.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal guidGameDayID As Guid) As DataSet
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    Try
      'Create the SQL and command objects, using the appropriate SQL parameters
      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
        "FROM [pGameDay] WHERE [GameDayID] = @GameDayID"

      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          cmdDB.CommandTimeout = 5
          ' AddWithValue infers the parameter type from the Guid value, so the key is sent as a
          ' uniqueidentifier.
          cmdDB.Parameters.AddWithValue("@GameDayID", guidGameDayID)

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dstDB
  End Function

  '' Shared procedure creates a dataset based on the primary key
  '' passed in to this method.
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidGameDayID As Guid) As DataSet
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    ' ORDER BY affects the result only if more than one row has this GameDayID. CheckOrderBy still
    ' runs on the text and can reject it.
    Try
      'Create the SQL and command objects, using the appropriate SQL parameters
      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
        "FROM [pGameDay] WHERE [GameDayID] = @GameDayID " & _
        "ORDER BY " & CheckOrderBy(strOrderBy)

      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          cmdDB.CommandTimeout = 5
          ' The key value is bound exactly as in GetDataSet(Guid); only the appended ORDER BY
          ' differs.
          cmdDB.Parameters.AddWithValue("@GameDayID", guidGameDayID)

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dstDB
  End Function


  '' Shared procedure creates a dataset based on the primary key
  '' passed in to this method.
  Friend Shared Function GetRecord(ByVal guidGameDayID As Guid) As DataSet
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    ' Runs the same query as GetDataSet(Guid). Only the method name in the error message differs,
    ' and the result is still a DataSet holding every matching row.
    Try
      'Create the SQL and command objects, using the appropriate SQL parameters
      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
        "FROM [pGameDay] WHERE [GameDayID] = @GameDayID"

      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddWithValue("@GameDayID", guidGameDayID)

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetRecord: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dstDB
  End Function

  ''' <summary>
  ''' Builds its SQL exactly as GetDataSet(ParamArray) does. Despite the method name, it returns
  ''' every row that matches, not just one.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As DataSet
    Dim alstWhereSegs As List(Of String)
    Dim spParam As SqlParameter
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    Try
      'Create the SQL and command objects, using the appropriate SQL parameters
      alstWhereSegs = New List(Of String)
      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam In aspParams
        ' The '@' prefix rule and the name-to-column mapping are the same as in the other
        ' ParamArray overloads.
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        alstWhereSegs.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next spParam

      If alstWhereSegs.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", alstWhereSegs.ToArray())
      End If

      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddRange(aspParams)

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetRecord: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dstDB
  End Function

  ''' <summary>
  ''' Uses the same LIKE-for-String and equality-otherwise filter as GetDataSetLike. All matching
  ''' rows come back in a DataSet.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet
    Dim alstWhereSegs As List(Of String)
    Dim spParam As SqlParameter
    Dim strSQL As String
    Dim cnDB As SqlConnection
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dstDB As DataSet

    Try
      'Create the SQL and command objects, using the appropriate SQL parameters
      alstWhereSegs = New List(Of String)
      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        ' The choice between LIKE and "=" depends only on the runtime type of each parameter's
        ' Value.
        If TypeOf (spParam.Value) Is String Then
          alstWhereSegs.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          alstWhereSegs.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next spParam

      If alstWhereSegs.Count > 0 Then
        strSQL &= " WHERE " & String.Join(" AND ", alstWhereSegs.ToArray())
      End If

      cnDB = New SqlConnection(g_strConnectionString)
      Using cnDB
        cnDB.Open()
        cmdDB = New SqlCommand(strSQL, cnDB)
        Using cmdDB
          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddRange(aspParams)

          adpDB = New SqlDataAdapter(cmdDB)
          Using adpDB
            dstDB = New DataSet()

            'Fill the dataset

            adpDB.Fill(dstDB, "pGameDay")
          End Using
        End Using
        cnDB.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetRecord: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dstDB
  End Function

  ''' <summary>
  ''' Uses the caller's connection and leaves its lifetime to the caller. The query has no WHERE, so
  ''' the row returned is simply the first one the server sends back from the whole table.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrpGameDay
    Dim drMatch As clsDrpGameDay = Nothing
    Dim strSQL As String
    Dim cmdDB As SqlCommand
    Dim adpDB As SqlDataAdapter
    Dim dtbResults As clsDtpGameDay


    Try
      'Create the SQL and command objects, using the appropriate SQL parameters
      strSQL = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
        "FROM [pGameDay]"

      ' The connection is not wrapped in Using, so it stays with the caller. If it is closed,
      ' SqlDataAdapter.Fill opens it for the fill and then returns it to its earlier state.
      cmdDB = New SqlCommand(strSQL, scConnection)

      Using cmdDB
        cmdDB.CommandTimeout = 5

        adpDB = New SqlDataAdapter(cmdDB)
        Using adpDB
          ' Filling the clsDtpGameDay table directly gives rows that can be cast to clsDrpGameDay.
          ' If the table yields other row types, the cast throws and the error is wrapped below.
          dtbResults = New clsDtpGameDay()
          Using dtbResults
            adpDB.Fill(dtbResults)

            ' An empty table leaves drMatch as Nothing, so callers must test for Nothing rather
            ' than expect an exception.
            If dtbResults.Rows.Count > 0 Then
              drMatch = CType(dtbResults.Rows(0), clsDrpGameDay)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataRow: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    ' Returns the first fetched row, or Nothing when pGameDay has no rows.
    Return drMatch
  End Function

  '' Accepts only this table's columns, each optionally followed by ASC or DESC.
  Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
    ' This whitelist must match the column list in the SELECT statements. A sort on a column
    ' missing from it is rejected even if the table has that column.
    Dim astrColumns() As String = {"GameDayID", "GameDayHomeClub", "GameDayOppositionClub", "GameDayDate", "GameDayCurrentQuarter", "GameDayActive"}

    ' Each comma-separated term is checked on its own. An empty or Nothing strOrderBy fails: an
    ' empty string yields one empty term, and Nothing throws at Split. A trailing comma also
    ' yields an empty term, which is rejected.
    For Each strTerm As String In strOrderBy.Split(","c)
      ' Only spaces and tabs separate words. "GameDayDate  desc" becomes two words, but a newline
      ' between a column and its direction leaves one word that matches no column.
      Dim astrWords() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
      ' A term passes only with one or two words: a known column, optionally in brackets, followed
      ' optionally by ASC or DESC, in any case. For example, "[gamedaydate] Desc, GameDayID"
      ' passes, while "GameDayDate DESC NULLS" or "Foo" throws.
      If astrWords.Length < 1 OrElse astrWords.Length > 2 _
        OrElse Not astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) _
        OrElse (astrWords.Length = 2 AndAlso Not {"ASC", "DESC"}.Contains(astrWords(1), StringComparer.OrdinalIgnoreCase)) Then
        Throw New ArgumentException("Invalid sort order: " & strOrderBy)
      End If
    Next

    ' The caller's text is returned unchanged, not rebuilt, so its brackets, casing and spacing
    ' reach the SQL exactly as written.
    Return strOrderBy
  End Function

End Class
