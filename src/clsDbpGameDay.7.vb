Imports Infragistics.Win
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpGameDay

#Region "GetDataSetLike"

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Retrieves data from the pGameDay table, using an optional WHERE clause and
  ''' (optional) parameters, to identify the records to be retrieved.
  ''' </summary>
  ''' <param name="scConnection">A valid and open SqlConnection</param>
  ''' <param name="stTransaction">A valid SqlTransaction, or Nothing if not participating in a 
  ''' transaction.</param>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction, _
                                    ByVal ParamArray aspParams() As SqlParameter) As DataSet

    Dim astrConditions As List(Of String)
    Dim strSelect As String
    Try

      ' Build conditions.
      astrConditions = New List(Of String)
      '  a)  Each param is treated separately, so user can specify different conditions
      '      for each.  If the same param is encountered more than once, then the same
      '      condition will be used for each such occurence.
      strSelect = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"
      For Each x As SqlParameter In aspParams
        ' This is checked first because the column name is taken from the parameter name:
        ' "@GameDayDate" gives "[GameDayDate] = @GameDayDate". The exception is raised inside
        ' the Try, so the handler below wraps it in a second ApplicationException.
        If Not x.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & x.ParameterName)
        End If
        ' String values use LIKE, so the caller puts % or _ into the value to match part of it;
        ' for example, "Hawks%" matches "Hawks United". Every other type is compared with =.
        If TypeOf x.Value Is String Then
          '  Use LIKE if string type.
          astrConditions.Add("[" & x.ParameterName.Trim("@"c) & "] LIKE " & x.ParameterName)
        Else
          astrConditions.Add("[" & x.ParameterName.Trim("@"c) & "] = " & x.ParameterName)
        End If
      Next x
      ' With no parameters, no WHERE clause is added and the whole pGameDay table is returned.
      If astrConditions.Count > 0 Then
        ' Conditions are always joined with AND, for example "[GameDayHomeClub] LIKE
        ' @GameDayHomeClub AND [GameDayActive] = @GameDayActive". OR cannot be expressed through
        ' the parameters.
        strSelect &= " WHERE " & Join(astrConditions.ToArray(), " AND ")
      End If

      ' Execute query
      Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
        With scCommand
          ' The timeout is 5 seconds. A slower query ends in a SqlException, which the handler
          ' below wraps.
          .CommandTimeout = 5
          ' AddRange attaches the caller's own SqlParameter objects. ADO.NET rejects a
          ' SqlParameter that already belongs to another command's collection.
          .Parameters.AddRange(aspParams)
          Using dta As New SqlClient.SqlDataAdapter(scCommand)
            With dta
              GetDataSetLike = New DataSet
              ' The table is named pGameDay, so callers read the result from that table name in
              ' the DataSet.
              .Fill(GetDataSetLike, "pGameDay")
            End With
          End Using
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      ' Rethrown unchanged so the handler below does not wrap a thread abort into an
      ' ApplicationException.
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Retrieves data from the pGameDay table, using an optional WHERE clause and
  ''' (optional) parameters, to identify the records to be retrieved.
  ''' </summary>
  ''' <param name="scConnection">A valid and open SqlConnection</param>
  ''' <param name="stTransaction">A valid SqlTransaction, or Nothing if not participating in a 
  ''' transaction.</param>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal stTransaction As SqlClient.SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) As DataSet

    Dim astrConditions As List(Of String)
    Dim strSelect As String
    Try

      ' Build conditions.
      astrConditions = New List(Of String)
      '  a)  Each param is treated separately, so user can specify different conditions
      '      for each.  If the same param is encountered more than once, then the same
      '      condition will be used for each such occurence.
      strSelect = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"
      ' The parameter rules are the same as in GetDataSetLike: every name must start with @ and
      ' name a column of pGameDay.
      For Each x As SqlParameter In aspParams
        If Not x.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & x.ParameterName)
        End If
        ' Strings use LIKE here as well, so wildcards in the value take effect.
        If TypeOf x.Value Is String Then
          '  Use LIKE if string type.
          astrConditions.Add("[" & x.ParameterName.Trim("@"c) & "] LIKE " & x.ParameterName)
        Else
          astrConditions.Add("[" & x.ParameterName.Trim("@"c) & "] = " & x.ParameterName)
        End If
      Next x
      If astrConditions.Count > 0 Then
        strSelect &= " WHERE " & Join(astrConditions.ToArray(), " AND ")
      End If
      ' Only column names, directions and separators are accepted in the sort clause.
      If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then
        Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
      End If
      ' An example that passes the check above is "[GameDayDate] DESC, [GameDayHomeClub]".
      ' Quotes, parentheses, semicolons and hyphens are rejected, so expressions and SQL
      ' comments cannot reach this clause.
      If Not String.IsNullOrWhiteSpace(strOrderBy) Then
        strSelect &= " ORDER BY " & strOrderBy
      End If

      ' Execute query
      Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
        With scCommand
          .CommandTimeout = 5
          .Parameters.AddRange(aspParams)
          Using dta As New SqlClient.SqlDataAdapter(scCommand)
            With dta
              GetDataSetLikeSort = New DataSet
              .Fill(GetDataSetLikeSort, "pGameDay")
            End With
          End Using
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Function

#End Region 'GetDataSetLike

#Region "GetDataSet"

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Retrieves a single record from the pGameDay table, as identified by 
  ''' the primary key.
  ''' </summary>
  ''' <param name="scConnection">A valid and open SqlConnection</param>
  ''' <param name="stTransaction">A valid SqlTransaction, or Nothing if not participating in a 
  ''' transaction.</param>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction, _
                                    ByVal guidGameDayID As Guid) As DataSet

    Dim strSelect As String
    Try

      ' Build SELECT query.
      strSelect = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay] WHERE [GameDayID] = @GameDayID"

      ' Execute query
      Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
        With scCommand
          .CommandTimeout = 5
          .Parameters.AddWithValue("@GameDayID", guidGameDayID)
          Using dta As New SqlClient.SqlDataAdapter(scCommand)
            With dta
              ' The pGameDay table in the returned DataSet is empty when no row has this ID.
              GetDataSet = New DataSet
              .Fill(GetDataSet, "pGameDay")
            End With
          End Using
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Function

#End Region 'GetDataSet

#Region "GetRecord"

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Retrieves a single record from the pGameDay table, as identified by 
  ''' the primary key.
  ''' </summary>
  ''' <param name="scConnection">A valid and open SqlConnection</param>
  ''' <param name="stTransaction">A valid SqlTransaction, or Nothing if not participating in a 
  ''' transaction.</param>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction, _
                                    ByVal guidGameDayID As Guid) As DataSet

    Dim strSelect As String
    Try

      ' Build SELECT query.
      strSelect = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay] WHERE [GameDayID] = @GameDayID"

      ' Execute query
      Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
        With scCommand
          .CommandTimeout = 5
          .Parameters.AddWithValue("@GameDayID", guidGameDayID)
          Using dta As New SqlClient.SqlDataAdapter(scCommand)
            With dta
              ' Same query and result as GetDataSet; only the method name in the error message
              ' differs.
              GetRecord = New DataSet
              .Fill(GetRecord, "pGameDay")
            End With
          End Using
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetRecord: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Function


  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Retrieves record(s) from the pGameDay table, using the WHERE clause and
  ''' parameters to identify the records to be retrieved.
  ''' </summary>
  ''' <param name="scConnection">A valid and open SqlConnection</param>
  ''' <param name="stTransaction">A valid SqlTransaction, or Nothing if not participating in a 
  ''' transaction.</param>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction, _
                                    ByVal ParamArray aspParams() As SqlParameter) As DataSet

    Dim astrConditions As List(Of String)
    Dim strSelect As String
    Try

      ' Build conditions.
      astrConditions = New List(Of String)
      '  a)  Each param is treated separately, so user can specify different conditions
      '      for each.  If the same param is encountered more than once, then the same
      '      condition will be used for each such occurence.
      strSelect = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"
      ' Parameter names must be column names of pGameDay. An unknown name fails in SQL Server,
      ' and the handler below wraps the error.
      For Each x As SqlParameter In aspParams
        If Not x.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & x.ParameterName)
        End If
        ' Unlike GetRecordLike, string values are compared with =, so % and _ in a value are
        ' ordinary characters here.
        astrConditions.Add("[" & x.ParameterName.Trim("@"c) & "] = " & x.ParameterName)
      Next x
      If astrConditions.Count > 0 Then
        strSelect &= " WHERE " & Join(astrConditions.ToArray(), " AND ")
      End If

      ' Execute query
      Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
        With scCommand
          .CommandTimeout = 5
          .Parameters.AddRange(aspParams)
          Using dta As New SqlClient.SqlDataAdapter(scCommand)
            With dta
              GetRecord = New DataSet
              .Fill(GetRecord, "pGameDay")
            End With
          End Using
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetRecord: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Function


  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Retrieves record(s) from the pGameDay table, using the WHERE clause and
  ''' parameters to identify the records to be retrieved; and using LIKE instead of = 
  ''' for string arguments.
  ''' </summary>
  ''' <param name="scConnection">A valid and open SqlConnection</param>
  ''' <param name="stTransaction">A valid SqlTransaction, or Nothing if not participating in a 
  ''' transaction.</param>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction, _
                                    ByVal ParamArray aspParams() As SqlParameter) As DataSet

    Dim astrConditions As List(Of String)
    Dim strSelect As String
    Try

      ' Build conditions.
      astrConditions = New List(Of String)
      '  a)  Each param is treated separately, so user can specify different conditions
      '      for each.  If the same param is encountered more than once, then the same
      '      condition will be used for each such occurence.
      strSelect = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"
      For Each x As SqlParameter In aspParams
        If Not x.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & x.ParameterName)
        End If
        ' Same LIKE-for-strings rule as GetDataSetLike; the result table is also named pGameDay.
        If TypeOf x.Value Is String Then
          '  Use LIKE if string type.
          astrConditions.Add("[" & x.ParameterName.Trim("@"c) & "] LIKE " & x.ParameterName)
        Else
          astrConditions.Add("[" & x.ParameterName.Trim("@"c) & "] = " & x.ParameterName)
        End If
      Next x
      If astrConditions.Count > 0 Then
        strSelect &= " WHERE " & Join(astrConditions.ToArray(), " AND ")
      End If

      ' Execute query
      Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
        With scCommand
          .CommandTimeout = 5
          .Parameters.AddRange(aspParams)
          Using dta As New SqlClient.SqlDataAdapter(scCommand)
            With dta
              GetRecordLike = New DataSet
              .Fill(GetRecordLike, "pGameDay")
            End With
          End Using
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetRecord: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Function

#End Region 'GetRecord


#Region "Delete"

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Deletes a single record from the pGameDay table, as identified by 
  ''' the primary key.
  ''' </summary>
  ''' --------------------------------------------------------------------------------
  Friend Shared Sub Delete(ByVal guidGameDayID As Guid)

    Dim strDelete As String
    Try

      ' Build DELETE command.
      strDelete = "DELETE FROM [pGameDay] WHERE [GameDayID] = @GameDayID"

      ' Execute delete command for the record against
      ' the database.
      ' Create and open the connection object.
      Using cn As New SqlClient.SqlConnection(g_strConnectionString)
        With cn
          ' Opens its own connection from g_strConnectionString, so this delete is not part of
          ' any caller transaction and commits on its own.
          .Open()

          ' Create the command object and execute the command.
          Using scCommand As New SqlClient.SqlCommand(strDelete, cn)
            With scCommand
              .CommandTimeout = 5
              .Parameters.AddWithValue("@GameDayID", guidGameDayID)
              ' Affects zero rows without raising an error when the ID does not exist.
              .ExecuteNonQuery()
            End With
          End Using

          ' Close the connection
          .Close()
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.Delete: Error deleting data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Sub


  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Deletes a single record from the pGameDay table, as identified by 
  ''' the primary key.
  ''' </summary>
  ''' <param name="scConnection">A valid and open SqlConnection</param>
  ''' --------------------------------------------------------------------------------
  Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, _
                            ByVal guidGameDayID As Guid)

    Try

      ' Build DELETE command.
      Dim strDelete As String = "DELETE FROM [pGameDay] WHERE [GameDayID] = @GameDayID"

      ' Create the command object and execute the command.
      Using scCommand As New SqlClient.SqlCommand(strDelete, scConnection)
        ' No transaction is set on the command, so scConnection must not have a pending local
        ' transaction; in that case ADO.NET throws InvalidOperationException.
        With scCommand
          .CommandTimeout = 5
          .Parameters.AddWithValue("@GameDayID", guidGameDayID)
          .ExecuteNonQuery()
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.Delete: Error deleting data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Sub


  ''' --------------------------------------------------------------------------------
  ''' <summary>
  ''' Deletes a single record from the pGameDay table, as identified by 
  ''' the primary key.
  ''' </summary>
  ''' <param name="scConnection">A valid and open SqlConnection</param>
  ''' <param name="stTransaction">A valid SqlTransaction, or Nothing if not participating in a 
  ''' transaction.</param>
  ''' --------------------------------------------------------------------------------
  Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, _
                            ByVal stTransaction As SqlClient.SqlTransaction, _
                            ByVal guidGameDayID As Guid)

    Try

      ' Build DELETE command.
      Dim strDelete As String = "DELETE FROM [pGameDay] WHERE [GameDayID] = @GameDayID"

      ' Create the command object and execute the command.
      Using scCommand As New SqlClient.SqlCommand(strDelete, scConnection, stTransaction)
        ' When stTransaction is not Nothing, it must belong to scConnection, or ADO.NET refuses
        ' to run the command.
        With scCommand
          .CommandTimeout = 5
          .Parameters.AddWithValue("@GameDayID", guidGameDayID)
          .ExecuteNonQuery()
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.Delete: Error deleting data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Sub

#End Region 'Delete

#Region "Current, etc."

  ''' <summary>
  ''' Returns the first row with GameDayActive = 1, or Nothing when no match day is active. The
  ''' query has no ORDER BY, so if more than one row were active, which one is returned is not
  ''' defined; SetCurrentGameDay keeps it to one.
  ''' </summary>
  Friend Shared Function GetCurrentGameDay() As DataRow
    Dim row As DataRow = Nothing
    Dim strSelect As String
    Try

      ' Build SELECT query.
      strSelect = "SELECT TOP 1 [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
                       "[GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay] WHERE [GameDayActive] = 1"

      ' Execute query
      ' Create and open the connection object.
      Using cn As New SqlClient.SqlConnection(g_strConnectionString)
        With cn
          .Open()

          ' Create and fill the DataAdapter.
          Using com As New SqlClient.SqlCommand(strSelect, cn)
            With com
              ' The timeout is 1 second, shorter than the 5 seconds used by the key and filter
              ' methods above. A slower query fails and is wrapped by the handler below.
              .CommandTimeout = 1 'seconds
              Using adp As New SqlClient.SqlDataAdapter(com)
                With adp
                  ' Create and fill the DataTable.
                  Using tbl As New DataTable("pGameDay")
                    .Fill(tbl)

                    If tbl.Rows.Count > 0 Then
                      row = tbl.Rows(0)
                    End If
                  End Using

                End With
              End Using
            End With
          End Using

          ' Close the connection
          .Close()
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetCurrentGameDay: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try
    Return row

  End Function

  ''' <summary>
  ''' Compares GameDayDate for equality with the whole DateTime, time of day included. A value of
  ''' 14:00 on a date does not match a row stored at midnight of that date. Returns Nothing when
  ''' no row matches.
  ''' </summary>
  Friend Shared Function GetExactGameDay(dGameDayDate As DateTime) As DataRow
    Dim row As DataRow = Nothing
    Dim strSelect As String
    Try

      ' Build SELECT query.
      strSelect = "SELECT TOP 1 [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
                       "[GameDayCurrentQuarter], [GameDayActive] " & _
                       "FROM [pGameDay] WHERE [GameDayDate] = @GameDayDate ORDER BY [GameDayDate] ASC"

      ' Execute query
      ' Create and open the connection object.
      Using cn As New SqlClient.SqlConnection(g_strConnectionString)
        With cn
          .Open()

          ' Create and fill the DataAdapter.
          Using com As New SqlClient.SqlCommand(strSelect, cn)
            With com
              .CommandTimeout = 1 'seconds
              .Parameters.AddWithValue("@GameDayDate", dGameDayDate)
              Using adp As New SqlClient.SqlDataAdapter(com)
                With adp
                  ' Create and fill the DataTable.
                  Using tbl As New DataTable("pGameDay")
                    .Fill(tbl)

                    ' If several match days share this exact DateTime, only one is returned, and
                    ' which one is not defined because they all sort equal.
                    If tbl.Rows.Count > 0 Then
                      row = tbl.Rows(0)
                    End If
                  End Using

                End With
              End Using
            End With
          End Using

          ' Close the connection
          .Close()
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetCurrentGameDay: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try
    Return row

  End Function


  ''' <summary>
  ''' Rewrites GameDayActive on every row in one statement: the row with this ID gets 1 and all
  ''' others get 0, so afterwards at most one match day is active. If no row has this ID, every
  ''' row ends up 0 and GetCurrentGameDay then returns Nothing. It runs on its own connection,
  ''' outside any caller transaction, and commits on its own.
  ''' </summary>
  Friend Shared Sub SetCurrentGameDay(guidGameDay As Guid)
    Dim row As DataRow = Nothing
    Dim strStmt As String
    Try

      ' Build UPDATE statement.
      strStmt = "UPDATE [pGameDay] SET [GameDayActive] = CASE WHEN [GameDayID] = @GameDayID THEN 1 ELSE 0 END"

      ' Execute statement
      ' Create and open the connection object.
      Using cn As New SqlClient.SqlConnection(g_strConnectionString)
        With cn
          .Open()

          ' Create the command object and execute the command.
          Using com As New SqlClient.SqlCommand(strStmt, cn)
            With com
              .CommandTimeout = 1 'seconds
              .Parameters.AddWithValue("@GameDayID", guidGameDay)
              .ExecuteNonQuery()
            End With
          End Using

          ' Close the connection
          .Close()
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.SetCurrentGameDay: Error updating data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Sub


  ''' <summary>
  ''' Returns the earliest match day on or after the given DateTime, and a row at exactly that
  ''' value counts. Example: with rows at midnight on the 5th and the 12th, a call with midnight
  ''' on the 5th returns the 5th. Returns Nothing when no such row exists.
  ''' </summary>
  Friend Shared Function GetNextGameDay(dGameDayDate As DateTime) As DataRow
    Dim row As DataRow = Nothing
    Dim strSelect As String
    Try

      ' Build SELECT query.
      strSelect = "SELECT TOP 1 [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
                       "[GameDayCurrentQuarter], [GameDayActive] " & _
                       "FROM [pGameDay] WHERE [GameDayDate] >= @GameDayDate ORDER BY [GameDayDate] ASC"

      ' Execute query
      ' Create and open the connection object.
      Using cn As New SqlClient.SqlConnection(g_strConnectionString)
        With cn
          .Open()

          ' Create and fill the DataAdapter.
          Using com As New SqlClient.SqlCommand(strSelect, cn)
            With com
              .CommandTimeout = 1 'seconds
              .Parameters.AddWithValue("@GameDayDate", dGameDayDate)
              Using adp As New SqlClient.SqlDataAdapter(com)
                With adp
                  ' Create and fill the DataTable.
                  Using tbl As New DataTable("pGameDay")
                    .Fill(tbl)

                    If tbl.Rows.Count > 0 Then
                      row = tbl.Rows(0)
                    End If
                  End Using

                End With
              End Using
            End With
          End Using

          ' Close the connection
          .Close()
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetNextGameDay: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try
    Return row

  End Function

  ''' <summary>
  ''' Returns all match days on or after the limit, earliest first, or an empty table when there
  ''' are none. The table is not disposed here, so the caller owns it.
  ''' </summary>
  Friend Shared Function GetGameDays(dGameDayDateLimit As DateTime) As DataTable
    Dim strSelect As String
    Try

      ' Build SELECT query.
      strSelect = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], " & _
                  "[GameDayCurrentQuarter], [GameDayActive] " & _
                  "FROM [pGameDay] WHERE [GameDayDate] >= @GameDayDateLimit " & _
                  "ORDER BY [GameDayDate] ASC"

      ' Execute query
      ' Create and open the connection object.
      Using cn As New SqlClient.SqlConnection(g_strConnectionString)
        With cn
          .Open()

          ' Create and fill the DataAdapter.
          Using com As New SqlClient.SqlCommand(strSelect, cn)
            With com
              .CommandTimeout = 1 'seconds
              .Parameters.AddWithValue("@GameDayDateLimit", dGameDayDateLimit)
              Using adp As New SqlClient.SqlDataAdapter(com)
                With adp
                  ' Create and fill the DataTable.
                  GetGameDays = New DataTable("pGameDay")
                  .Fill(GetGameDays)

                End With
              End Using
            End With
          End Using

          ' Close the connection
          .Close()
        End With
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbpGameDay.GetGameDays: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)
    End Try

  End Function

#End Region 'Current, etc.


End Class
