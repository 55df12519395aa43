' Reads rows of the pGameDay table into the typed table clsDtpGameDay and its row type
' clsDrpGameDay, returning either one row or a whole table. Every query selects the same six
' columns. Filters come from the caller's SqlParameters: each name, minus its '@', is used as a
' column name, and the conditions are joined with AND, using "=" or, in the Like variants, LIKE
' for string values. The Sort variants append the caller's ORDER BY text after CheckOrderBy has
' been run on it. Each call opens its own connection from g_strConnectionString, gives the command
' a 5 second timeout and wraps any failure other than a thread abort in an ApplicationException
' that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDbpGameDay

  Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpGameDay

    Dim dr As clsDrpGameDay = Nothing

    Try

      ' Holds one condition string per parameter, in the order the parameters were passed.
      Dim strParams As New List(Of String)
      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam As SqlClient.SqlParameter In aspParams
        ' A name without '@' would not match its placeholder in the SQL. The exception thrown here
        ' is caught by this method's own Catch and rethrown wrapped, so callers see the prefixed
        ' message with this one as the inner exception.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        ' Trim removes '@' from both ends of the name, which leaves the bare column name inside
        ' the brackets.
        strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If strParams.Count > 0 Then
        ' Conditions are joined with AND, so parameters "@A" and "@B" give "WHERE [A] = @A AND [B]
        ' = @B".
        strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
      End If

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          ' The timeout is in seconds; a query that runs longer raises an exception, and the
          ' caller receives it as the wrapped ApplicationException.
          cmdDB.CommandTimeout = 5
          ' The caller's own parameter objects are added, not copies, so a SqlParameter already
          ' held by another command's collection cannot be passed in.
          cmdDB.Parameters.AddRange(aspParams)

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)

            Using dt As New clsDtpGameDay()

              ' Fill matches the selected columns to the typed table's columns by name, so the
              ' six-column list must stay in step with clsDtpGameDay.
              adDB.Fill(dt)
              If dt.Rows.Count > 0 Then
                ' The cast relies on clsDtpGameDay creating its rows as clsDrpGameDay. When
                ' several rows match, only the first is kept.
                dr = DirectCast(dt.Rows(0), clsDrpGameDay)
              End If

            End Using
          End Using
        End Using

        ' The Using block also closes the connection on exit, including when an exception leaves
        ' the block early.
        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      ' Rethrown unchanged so that a thread abort is not hidden inside an ApplicationException by
      ' the handler below.
      Throw
    Catch ex As Exception
      ' Every other failure, including the missing-'@' check above, is wrapped with the table name
      ' and keeps the original as InnerException.
      Throw New ApplicationException("clsDbpGameDay.GetDataRow: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    ' Still Nothing when no row matched.
    Return dr

  End Function

  ''' <summary>
  ''' Works like the parameter-array GetDataRow, except that a parameter whose Value is a String is
  ''' compared with LIKE, so the caller puts wildcards in the value. For example, "A%" matches any
  ''' value starting with A, and only the first such row is returned.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpGameDay

    Dim dr As clsDrpGameDay = Nothing

    Try

      Dim strParams As New List(Of String)
      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam As SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        ' The check looks at the value's runtime type at call time, so a parameter holding Nothing
        ' is compared with "=" even if its declared type is text.
        If TypeOf (spParam.Value) Is String Then
          strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If strParams.Count > 0 Then
        strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
      End If

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddRange(aspParams)

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)

            Using dt As New clsDtpGameDay()

              adDB.Fill(dt)
              If dt.Rows.Count > 0 Then
                dr = DirectCast(dt.Rows(0), clsDrpGameDay)
              End If

            End Using
          End Using
        End Using

        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataRow: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dr

  End Function

  ''' <summary>
  ''' Looks up a row by its GameDayID and returns Nothing when no row has that id.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal guidGameDayID As Guid) As clsDrpGameDay

    Dim dr As clsDrpGameDay = Nothing

    Try

      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay] WHERE [GameDayID] = @GameDayID"

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          cmdDB.CommandTimeout = 5
          ' AddWithValue infers the SQL type from the Guid, so the value is sent as
          ' uniqueidentifier.
          cmdDB.Parameters.AddWithValue("@GameDayID", guidGameDayID)

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)

            Using dt As New clsDtpGameDay()

              adDB.Fill(dt)
              If dt.Rows.Count > 0 Then
                dr = DirectCast(dt.Rows(0), clsDrpGameDay)
              End If

            End Using
          End Using
        End Using

        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataRow: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dr

  End Function

  ''' <summary>
  ''' Returns every row of pGameDay in no guaranteed order. When the table has no rows, the result
  ''' is an empty table, not Nothing.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDtpGameDay

    Dim dt As clsDtpGameDay

    Try

      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          cmdDB.CommandTimeout = 5

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)

            ' The table is declared outside the Using blocks and is not disposed by them, so it is
            ' handed back to the caller, who then owns it.
            dt = New clsDtpGameDay()
            adDB.Fill(dt)

          End Using
        End Using

        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Returns all rows sorted by strOrderBy, which is inserted into the SQL text as it stands, for
  ''' example "[GameDayDate] DESC". CheckOrderBy runs first, so if it throws, no connection is
  ''' opened and the Catch below wraps its exception.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtpGameDay

    Dim dt As clsDtpGameDay

    Try

      CheckOrderBy(strOrderBy)
      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay] ORDER BY " & strOrderBy

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          cmdDB.CommandTimeout = 5

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)

            dt = New clsDtpGameDay()
            adDB.Fill(dt)

          End Using
        End Using

        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Returns every row matching all of the parameters, building the WHERE clause the same way as
  ''' GetDataRow. With no parameters it returns the whole table.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpGameDay

    Dim dt As clsDtpGameDay

    Try

      Dim strParams As New List(Of String)
      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam As SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If strParams.Count > 0 Then
        strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
      End If

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddRange(aspParams)

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)
            dt = New clsDtpGameDay()
            adDB.Fill(dt)

          End Using
        End Using

        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Filters like GetDataTable and then sorts. The ORDER BY text must come after the WHERE clause,
  ''' which is why it is appended only once the conditions have been joined.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpGameDay

    Dim dt As clsDtpGameDay

    Try

      Dim strParams As New List(Of String)
      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam As SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next

      If strParams.Count > 0 Then
        strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
      End If
      CheckOrderBy(strOrderBy)
      strSQL &= " ORDER BY " & strOrderBy

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddRange(aspParams)

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)
            dt = New clsDtpGameDay()
            adDB.Fill(dt)

          End Using
        End Using

        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpGameDay

    Dim dt As clsDtpGameDay

    Try

      Dim strParams As New List(Of String)
      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam As SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        If TypeOf (spParam.Value) Is String Then
          strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If strParams.Count > 0 Then
        strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
      End If

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddRange(aspParams)

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)
            dt = New clsDtpGameDay()
            adDB.Fill(dt)

          End Using
        End Using

        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Combines the filtering of GetDataTableLike with the caller's sort text, which is appended
  ''' after the WHERE clause once CheckOrderBy has run on it.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpGameDay

    Dim dt As clsDtpGameDay

    Try

      Dim strParams As New List(Of String)
      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"

      For Each spParam As SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If

        If TypeOf (spParam.Value) Is String Then
          strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
        Else
          strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        End If
      Next

      If strParams.Count > 0 Then
        strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
      End If
      CheckOrderBy(strOrderBy)
      strSQL &= " ORDER BY " & strOrderBy

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddRange(aspParams)

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)
            dt = New clsDtpGameDay()
            adDB.Fill(dt)

          End Using
        End Using

        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Returns a table holding the rows whose GameDayID equals the given id. The table is empty when
  ''' none match, so callers test Rows.Count rather than Nothing.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal guidGameDayID As Guid) As clsDtpGameDay

    Dim dt As clsDtpGameDay

    Try

      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay] WHERE [GameDayID] = @GameDayID"

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddWithValue("@GameDayID", guidGameDayID)

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)
            dt = New clsDtpGameDay()
            adDB.Fill(dt)

          End Using
        End Using

        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

  ''' <summary>
  ''' Uses the same id filter as the Guid overload of GetDataTable and appends the sort text after
  ''' it. CheckOrderBy runs before the SQL string is built.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidGameDayID As Guid) As clsDtpGameDay

    Dim dt As clsDtpGameDay

    Try

      CheckOrderBy(strOrderBy)
      Dim strSQL As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay] WHERE [GameDayID] = @GameDayID ORDER BY " & strOrderBy

      Using cnDB As New SqlClient.SqlConnection(g_strConnectionString)

        cnDB.Open()

        Using cmdDB As New SqlClient.SqlCommand(strSQL, cnDB)

          cmdDB.CommandTimeout = 5
          cmdDB.Parameters.AddWithValue("@GameDayID", guidGameDayID)

          Using adDB As New SqlClient.SqlDataAdapter(cmdDB)
            dt = New clsDtpGameDay()
            adDB.Fill(dt)

          End Using
        End Using

        cnDB.Close()

      End Using

    Catch exThread As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

    Return dt

  End Function

End Class
