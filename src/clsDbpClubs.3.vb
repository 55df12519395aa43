' Reads rows of the pClubs table into a typed clsDtpClubs table, a single clsDrpClubs row, or an
' untyped DataSet, and every method selects the same twelve columns. Each method builds its SQL
' text, opens its own SqlConnection from g_strConnectionString, fills through a SqlDataAdapter and
' disposes the connection, command and adapter before returning, so no state is kept between
' calls. Filter overloads turn each SqlParameter name into a WHERE term joined with AND. Sort
' overloads pass the order text to CheckOrderBy before appending it as an ORDER BY clause, and any
' failure other than a thread abort is rethrown as an ApplicationException that keeps the original
' as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpClubs

#Region "Public Shared Methods"

  ''' <summary>
  ''' Returns the first row matching the given ClubID, cast to clsDrpClubs, or Nothing when no row
  ''' matches; the cast relies on clsDtpClubs holding rows of that type.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal guidClubID As System.Guid) As clsDrpClubs
    'Based on primary key values

    Dim drpRow As clsDrpClubs = Nothing

    Try

      ' The key goes in as @ClubID rather than into the text, so the statement stays constant and
      ' the value needs no escaping.
      Const strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs] " & _
        "WHERE [ClubID] = @ClubID"

      ' Each call opens a new connection; with ADO.NET pooling on by default, disposing it hands
      ' the physical connection back to the pool.
      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          ' This timeout is in seconds; a query that runs longer fails with a SqlException, which
          ' the general Catch wraps.
          cmd.CommandTimeout = 5
          ' AddWithValue infers the parameter type from the Guid, so the comparison is made as a
          ' uniqueidentifier.
          cmd.Parameters.AddWithValue("@ClubID", guidClubID)
          Using da As New SqlDataAdapter(cmd)
            Using dtpTable As New clsDtpClubs
              da.Fill(dtpTable) 'Fills just the one row
              ' Only Rows(0) is read, so if more than one row shared the ClubID the rest would be
              ' dropped.
              If dtpTable.Rows.Count > 0 Then drpRow = CType(dtpTable.Rows(0), clsDrpClubs)
            End Using
          End Using
        End Using
        ' The enclosing Using still closes the connection when an exception skips this line.
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' Rethrown on its own before the general Catch, so an abort keeps its type instead of being
      ' wrapped in an ApplicationException.
      Throw

    Catch ex As Exception
      ' The new message puts a method label and the table name in front of the original text, so a
      ' timeout reads "clsDbpClubs.GetDataRow: Error retrieving data from table "pClubs": "
      ' followed by the SqlException message, and the SqlException stays as InnerException.
      Throw New System.ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

    ' drpRow keeps its starting Nothing when Fill returned no rows.
    Return drpRow

  End Function

  ''' <summary>
  ''' Returns every row unfiltered and in whatever order the server produces, as no ORDER BY is
  ''' sent.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDtpClubs
    'All records and all fields for the table

    Try

      ' A Const works here because no caller-supplied text enters the statement.
      Const strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs]"

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          Using da As New SqlDataAdapter(cmd)
            ' The table is not in a Using block because it is the return value; the caller owns
            ' and disposes it.
            Dim dtpTable As New clsDtpClubs
            da.Fill(dtpTable)
            ' Assigning to the function name sets the return value, which is returned once the
            ' Usings close without an exception.
            GetDataTable = dtpTable
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Same as the parameterless GetDataTable, but strOrderBy is appended as SQL text after ORDER BY,
  ''' so "[ClubName] DESC" yields "... FROM [pClubs] ORDER BY [ClubName] DESC".
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtpClubs
    'ByVal strOrderBy Field sort order
    'All records and all fields for the table
    'Table is sorted by strOrderBy

    Try

      ' This check runs inside Try, so a rejected sort order reaches the caller as an
      ' ApplicationException wrapping the one CheckOrderBy throws.
      CheckOrderBy(strOrderBy)

      ' Unlike the filter values, strOrderBy becomes part of the SQL text itself, and it reaches
      ' this line only after CheckOrderBy returned without throwing.
      Dim strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs] " & _
        "ORDER BY " & strOrderBy

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          Using da As New SqlDataAdapter(cmd)
            Dim dtpTable As New clsDtpClubs
            da.Fill(dtpTable)
            GetDataTableSort = dtpTable
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

  Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtpClubs
    'ByVal aspParams()  Array of SqlParameter objects used to filter the result set
    'All records and all fields for the table


    Try

      Dim strWhereList As New List(Of String)
      Dim strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs]"

      For Each sp As SqlParameter In aspParams
        ' The column name is taken from the parameter name, so each name must be "@" followed by a
        ' pClubs column; an unknown column fails at the server when Fill runs.
        If Not sp.ParameterName.StartsWith("@") Then
          ' Thrown inside the Try, so the caller receives it wrapped in a second
          ' ApplicationException from the general Catch.
          Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        Else
          ' Trim removes '@' from both ends, so "@ClubName" becomes "[ClubName] = @ClubName".
          strWhereList.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next

      ' With an empty parameter array the list stays empty and no WHERE is added, so all rows come
      ' back.
      If strWhereList.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhereList.ToArray, " AND ")
      End If

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          ' ADO.NET lets a SqlParameter belong to only one parameter collection, so each call
          ' needs SqlParameter objects not already held by another command.
          cmd.Parameters.AddRange(aspParams)
          Using da As New SqlDataAdapter(cmd)
            Dim dtpTable As New clsDtpClubs
            da.Fill(dtpTable)
            GetDataTable = dtpTable
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Combines the filtered WHERE of GetDataTable(aspParams) with an ORDER BY; parameter names are
  ''' checked first, so a name without '@' is reported even when the sort text would also be
  ''' rejected.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
      As clsDtpClubs
    'ByVal strOrderBy Field sort order
    'ByVal aspParams()  Array of SqlParameter objects used to filter the result set
    'All records and all fields for the table
    'Table is sorted by strOrderBy


    Try

      Dim strWhereList As New List(Of String)
      Dim strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs]"

      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then
          Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        Else
          strWhereList.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next

      If strWhereList.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhereList.ToArray, " AND ")
      End If
      ' Both this check and the name check throw inside the Try, so either failure reaches the
      ' caller as an ApplicationException wrapping the original.
      CheckOrderBy(strOrderBy)
      ' Appended after the WHERE clause, so the sort applies only to the filtered rows.
      strSQL &= " ORDER BY " & strOrderBy

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          cmd.Parameters.AddRange(aspParams)
          Using da As New SqlDataAdapter(cmd)
            Dim dtpTable As New clsDtpClubs
            da.Fill(dtpTable)
            GetDataTableSort = dtpTable
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtpClubs
    'ByVal aspParams()  Array of SqlParameter objects used to filter the result set
    'All records and all fields for the table


    Try

      Dim strWhereList As New List(Of String)
      Dim strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs]"

      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then
          Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        Else
          ' The choice depends on the runtime type of Value; a Guid, Boolean, number or
          ' DBNull.Value is not a String and gets an equality test, while a string containing %, _
          ' or [ is read as a pattern.
          If TypeOf sp.Value Is String Then
            strWhereList.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
          Else
            strWhereList.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
          End If
        End If
      Next

      If strWhereList.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhereList.ToArray, " AND ")
      End If

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          cmd.Parameters.AddRange(aspParams)
          Using da As New SqlDataAdapter(cmd)
            Dim dtpTable As New clsDtpClubs
            da.Fill(dtpTable)
            GetDataTableLike = dtpTable
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Same filtering as GetDataTableLike, then ORDER BY strOrderBy; with no parameters the statement
  ''' goes straight from FROM [pClubs] to the ORDER BY clause.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) _
      As clsDtpClubs
    'ByVal strOrderBy Field sort order
    'ByVal aspParams()  Array of SqlParameter objects used to filter the result set
    'All records and all fields for the table
    'Table is sorted by strOrderBy


    Try

      Dim strWhereList As New List(Of String)
      Dim strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs]"

      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then
          Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        Else
          If TypeOf sp.Value Is String Then
            strWhereList.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
          Else
            strWhereList.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
          End If
        End If
      Next

      If strWhereList.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhereList.ToArray, " AND ")
      End If
      CheckOrderBy(strOrderBy)
      ' The sort text follows the WHERE clause, so LIKE and equality terms are evaluated before
      ' ordering.
      strSQL &= " ORDER BY " & strOrderBy

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          cmd.Parameters.AddRange(aspParams)
          Using da As New SqlDataAdapter(cmd)
            Dim dtpTable As New clsDtpClubs
            da.Fill(dtpTable)
            GetDataTableLikeSort = dtpTable
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Uses the same ClubID filter as GetDataRow but returns the table; when nothing matches the
  ''' table has no rows rather than being Nothing, so callers test Rows.Count.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal guidClubID As System.Guid) As clsDtpClubs
    'Based on primary key values

    Try

      Const strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs] " & _
        "WHERE [ClubID] = @ClubID"

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          cmd.Parameters.AddWithValue("@ClubID", guidClubID)
          Using da As New SqlDataAdapter(cmd)
            Dim dtpTable As New clsDtpClubs
            da.Fill(dtpTable)
            GetDataTable = dtpTable
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Adds ORDER BY strOrderBy to the ClubID-filtered query, checking the sort text before the SQL
  ''' string is built.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidClubID As System.Guid) As clsDtpClubs
    'ByVal strOrderBy Field sort order
    'Based on primary key values
    'Table is sorted by strOrderBy

    Try

      CheckOrderBy(strOrderBy)

      Dim strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs] " & _
        "WHERE [ClubID] = @ClubID " & _
        "ORDER BY " & strOrderBy

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          cmd.Parameters.AddWithValue("@ClubID", guidClubID)
          Using da As New SqlDataAdapter(cmd)
            Dim dtpTable As New clsDtpClubs
            da.Fill(dtpTable)
            GetDataTableSort = dtpTable
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Fills an untyped DataSet instead of clsDtpClubs, so callers read the rows through
  ''' Tables("pClubs") without typed row access.
  ''' </summary>
  Friend Shared Function GetDataSet() As DataSet
    'All records and all fields for the table

    Try

      Const strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs]"

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          Using da As New SqlDataAdapter(cmd)
            Dim dstDataSet As New DataSet
            ' Passing "pClubs" names the DataTable that Fill creates; without it the table would
            ' be called "Table".
            da.Fill(dstDataSet, "pClubs")
            GetDataSet = dstDataSet
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Untyped DataSet counterpart of GetDataTableSort(strOrderBy), with the same CheckOrderBy step
  ''' before the ORDER BY text is appended.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet
    'ByVal strOrderBy Field sort order
    'All records and all fields for the table
    'Table is sorted by strOrderBy

    Try

      CheckOrderBy(strOrderBy)

      Dim strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs] " & _
        "ORDER BY " & strOrderBy

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          Using da As New SqlDataAdapter(cmd)
            Dim dstDataSet As New DataSet
            da.Fill(dstDataSet, "pClubs")
            GetDataSetSort = dstDataSet
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

  ''' <summary>
  ''' Untyped DataSet counterpart of GetDataTable(aspParams): the same '@' rule, equality terms
  ''' joined with AND, and all rows when no parameters are given.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As DataSet
    'ByVal aspParams()  Array of SqlParameter objects used to filter the result set
    'All records and all fields for the table


    Try

      Dim strWhereList As New List(Of String)
      Dim strSQL As String = "" & _
        "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
        "FROM [pClubs]"

      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then
          Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        Else
          strWhereList.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next

      If strWhereList.Count > 0 Then
        strSQL &= " WHERE " & Join(strWhereList.ToArray, " AND ")
      End If

      Using cnn As New SqlConnection(g_strConnectionString)
        cnn.Open()
        Using cmd As New SqlCommand(strSQL, cnn)
          cmd.CommandTimeout = 5
          ' The same one-collection rule applies here: the passed SqlParameter objects are
          ' attached to this command.
          cmd.Parameters.AddRange(aspParams)
          Using da As New SqlDataAdapter(cmd)
            Dim dstDataSet As New DataSet
            da.Fill(dstDataSet, "pClubs")
            GetDataSet = dstDataSet
          End Using
        End Using
        cnn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw

    Catch ex As Exception
      Throw New System.ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & ex.Message, ex)

    End Try

  End Function

#End Region

#Region "Private Shared Methods"

#End Region

End Class
