' Reads rows of the tTimeOnGround table into either a new clsDttTimeOnGround object or a DataSet,
' through shared methods that each build a SELECT over the same fixed column list. The filtered
' variants turn each supplied SqlParameter into one WHERE condition named after that parameter,
' join the conditions with AND, and then attach those same parameter objects to the command. The
' Like variants use LIKE for string values, while the DataSet variants always use equality. Sort
' variants pass their ORDER BY text to CheckOrderBy before appending it, and every method runs
' with a five-second timeout and rethrows failures as ApplicationException carrying the inner
' exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbtTimeOnGround

    ''' <summary>
    ''' Filters by any mix of columns: each parameter's name minus the '@' becomes the column name,
    ''' string values are matched with LIKE so callers can pass % or _ wildcards, and all other
    ''' values are matched with =. With no parameters, every row of the table is returned.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbtTimeOnGround.clsDttTimeOnGround

        Try
            ' Compose command string
            Dim astrWhereClauseItems As New List(Of String)()
            ' The column order here fixes the column order of the filled result; the same list is
            ' repeated in all eight methods, so a column change must be made in each copy.
            Dim strSql As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " & _
               "FROM [tTimeOnGround]"
            ' An empty ParamArray skips the loop entirely, leaving astrWhereClauseItems empty so
            ' no WHERE clause is added.
            For Each sp As SqlParameter In aspParams
                ' The name is used both as the column name and as the placeholder, so without a
                ' leading '@' the placeholder would not bind to the parameter; the exception is
                ' raised inside Try and so reaches the caller wrapped by the generic Catch.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' The branch is chosen by the runtime type of Value, not by SqlDbType; a Nothing
                ' or DBNull value is not a String and so takes the = branch.
                If TypeOf sp.Value Is String Then
                    ' Example: "@ClubID" with value "A%" yields "[ClubID] LIKE @ClubID"; Trim
                    ' removes the '@' characters from both ends of the name.
                    astrWhereClauseItems.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    ' Example: "@PlayerID" holding a Guid yields "[PlayerID] = @PlayerID".
                    astrWhereClauseItems.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            ' With the two example parameters the query ends "FROM [tTimeOnGround] WHERE [ClubID]
            ' LIKE @ClubID AND [PlayerID] = @PlayerID".
            If astrWhereClauseItems.Count > 0 Then
                strSql &= " WHERE " & Join(astrWhereClauseItems.ToArray(), " AND ")
            End If

            ' Execute query
            Using scmSqlCommand As New SqlCommand(strSql, scConnection)
                ' Five seconds; a query that runs longer raises a SqlException, which the generic
                ' Catch wraps.
                scmSqlCommand.CommandTimeout = 5
                ' The caller's own SqlParameter objects are attached, and ADO.NET lets a parameter
                ' belong to only one parameter collection at a time, so callers pass fresh
                ' parameter objects for each call.
                scmSqlCommand.Parameters.AddRange(aspParams)
                Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
                    Dim dttTarget As New clsDbtTimeOnGround.clsDttTimeOnGround
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' and leaves an already open connection open.
                    sdaSqlDataAdapter.Fill(dttTarget)
                    Return dttTarget
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown unchanged so the generic Catch below does not wrap it.
            Throw

        Catch ex As Exception
            ' The message names GetDataTable for all four methods that return clsDttTimeOnGround,
            ' so the inner exception is what tells which query failed.
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Same filtering as GetDataTableLike, with LIKE for string values and = otherwise, plus a
    ''' caller-supplied ORDER BY appended after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbtTimeOnGround.clsDttTimeOnGround

        Try
            ' Compose command string
            Dim astrWhereClauseItems As New List(Of String)()
            Dim strSql As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " & _
               "FROM [tTimeOnGround]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                If TypeOf sp.Value Is String Then
                    astrWhereClauseItems.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    astrWhereClauseItems.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If astrWhereClauseItems.Count > 0 Then
                strSql &= " WHERE " & Join(astrWhereClauseItems.ToArray(), " AND ")
            End If

            ' CheckOrderBy runs only after the WHERE clause is built, so a bad parameter name is
            ' reported before the sort text is checked; anything it throws is wrapped by the Catch
            ' below.
            CheckOrderBy(strOrderBy)
            ' strOrderBy is concatenated into the SQL text as given, since ORDER BY cannot be
            ' supplied as a parameter.
            strSql &= " ORDER BY " & strOrderBy

            ' Execute query
            Using scmSqlCommand As New SqlCommand(strSql, scConnection)
                scmSqlCommand.CommandTimeout = 5
                scmSqlCommand.Parameters.AddRange(aspParams)
                Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
                    Dim dttTarget As New clsDbtTimeOnGround.clsDttTimeOnGround
                    sdaSqlDataAdapter.Fill(dttTarget)
                    Return dttTarget
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Selects the rows whose TimeOnGroundID equals the given Guid; when no row matches, the
    ''' returned object is filled with no rows and no error is raised.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidTimeOnGroundID As Guid) As clsDbtTimeOnGround.clsDttTimeOnGround

        Try
            ' Compose command string
            Dim strSql As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " & _
                "FROM [tTimeOnGround] " & _
                "WHERE [TimeOnGroundID] = @TimeOnGroundID"

            ' Execute query
            Using scmSqlCommand As New SqlCommand(strSql, scConnection)
                scmSqlCommand.CommandTimeout = 5
                ' AddWithValue infers the SQL type from the Guid, so the placeholder binds as a
                ' uniqueidentifier.
                scmSqlCommand.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)
                Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
                    Dim dttTarget As New clsDbtTimeOnGround.clsDttTimeOnGround
                    sdaSqlDataAdapter.Fill(dttTarget)
                    Return dttTarget
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Same lookup by TimeOnGroundID as GetDataTable, with the rows ordered by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidTimeOnGroundID As Guid) As clsDbtTimeOnGround.clsDttTimeOnGround

        Try
            ' Checked first, before any SQL is composed, and any exception it raises is wrapped by
            ' the Catch below.
            CheckOrderBy(strOrderBy)

            ' Compose command string
            Dim strSql As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " & _
                "FROM [tTimeOnGround] " & _
                "WHERE [TimeOnGroundID] = @TimeOnGroundID ORDER BY " & strOrderBy

            ' Execute query
            Using scmSqlCommand As New SqlCommand(strSql, scConnection)
                scmSqlCommand.CommandTimeout = 5
                scmSqlCommand.Parameters.AddWithValue("@TimeOnGroundID", guidTimeOnGroundID)
                Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
                    Dim dttTarget As New clsDbtTimeOnGround.clsDttTimeOnGround
                    sdaSqlDataAdapter.Fill(dttTarget)
                    Return dttTarget
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataTable: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Returns every row of the table in a new DataSet, unfiltered and unsorted.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet

        Try
            ' Compose command string
            Dim strSql As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " & _
               "FROM [tTimeOnGround]"

            ' Execute query
            Using scmSqlCommand As New SqlCommand(strSql, scConnection)
                scmSqlCommand.CommandTimeout = 5
                Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
                    Dim dta As New DataSet()
                    ' Naming the table "tTimeOnGround" lets callers read it as
                    ' dta.Tables("tTimeOnGround") instead of the adapter's default name "Table".
                    sdaSqlDataAdapter.Fill(dta, "tTimeOnGround")
                    Return dta
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' All four DataSet methods share this message text, so the inner exception
            ' distinguishes them.
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Returns every row in a DataSet, ordered by the caller's ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As DataSet

        Try
            ' Checked before the SELECT is built; the text is then appended directly after "ORDER
            ' BY".
            CheckOrderBy(strOrderBy)

            ' Compose command string
            Dim strSql As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " & _
               "FROM [tTimeOnGround] ORDER BY " & strOrderBy

            ' Execute query
            Using scmSqlCommand As New SqlCommand(strSql, scConnection)
                scmSqlCommand.CommandTimeout = 5
                Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
                    Dim dta As New DataSet()
                    sdaSqlDataAdapter.Fill(dta, "tTimeOnGround")
                    Return dta
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Filters like GetDataTableLike but always with equality, even for string values, so "A%" is
    ''' compared literally rather than as a pattern; with no parameters it returns the whole table,
    ''' the same result as the single-argument GetDataSet.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As DataSet

        Try
            ' Compose command string
            Dim astrWhereClauseItems As New List(Of String)()
            Dim strSql As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " & _
               "FROM [tTimeOnGround]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Example: "@GameDayID" yields "[GameDayID] = @GameDayID" whatever the value's
                ' type.
                astrWhereClauseItems.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If astrWhereClauseItems.Count > 0 Then
                strSql &= " WHERE " & Join(astrWhereClauseItems.ToArray(), " AND ")
            End If

            ' Execute query
            Using scmSqlCommand As New SqlCommand(strSql, scConnection)
                scmSqlCommand.CommandTimeout = 5
                ' The same one-collection-per-parameter rule applies as in the Like methods, so
                ' parameters passed here are not reused in another command.
                scmSqlCommand.Parameters.AddRange(aspParams)
                Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
                    Dim dta As New DataSet()
                    sdaSqlDataAdapter.Fill(dta, "tTimeOnGround")
                    Return dta
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Equality filtering as in the parameter GetDataSet, followed by the caller's ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As DataSet

        Try
            ' Compose command string
            Dim astrWhereClauseItems As New List(Of String)()
            Dim strSql As String = "SELECT [TimeOnGroundID], [ClubID], [PlayerID], [GameDayID], [TimeOnGroundClockUpdateTimestamp], [TimeOnGroundBenchUpdateTimestamp], [TimeOnGroundGameTimeOnField], [TimeOnGroundGameTimeOnBench], [TimeOnGroundQuarterTimeOnField], [TimeOnGroundQuarterTimeOnBench], [TimeOnGroundQuarter1TimeOnField], [TimeOnGroundQuarter1TimeOnBench], [TimeOnGroundQuarter1BenchCount], [TimeOnGroundQuarter1Interchange], [TimeOnGroundQuarter2TimeOnField], [TimeOnGroundQuarter2TimeOnBench], [TimeOnGroundQuarter2BenchCount], [TimeOnGroundQuarter2Interchange], [TimeOnGroundQuarter3TimeOnField], [TimeOnGroundQuarter3TimeOnBench], [TimeOnGroundQuarter3BenchCount], [TimeOnGroundQuarter3Interchange], [TimeOnGroundQuarter4TimeOnField], [TimeOnGroundQuarter4TimeOnBench], [TimeOnGroundQuarter4BenchCount], [TimeOnGroundQuarter4Interchange], [TimeOnGroundLastTimeOnBench], [TimeOnGroundCurrentTime], [TimeOnGroundCurrentlyOnBench], [TimeOnGroundBenchCount], [TimeOnGroundInterchange], [TimeOnGroundHealthState], [TimeOnGroundFlashingState], [TimeOnGroundCurrentlyOnBenchLast] " & _
               "FROM [tTimeOnGround]"
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                astrWhereClauseItems.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next

            If astrWhereClauseItems.Count > 0 Then
                strSql &= " WHERE " & Join(astrWhereClauseItems.ToArray(), " AND ")
            End If

            ' As in GetDataTableLikeSort, the sort text is checked only after the parameter names
            ' have been checked and the WHERE clause composed.
            CheckOrderBy(strOrderBy)
            strSql &= " ORDER BY " & strOrderBy

            ' Execute query
            Using scmSqlCommand As New SqlCommand(strSql, scConnection)
                scmSqlCommand.CommandTimeout = 5
                scmSqlCommand.Parameters.AddRange(aspParams)
                Using sdaSqlDataAdapter As New SqlDataAdapter(scmSqlCommand)
                    Dim dta As New DataSet()
                    ' The filtered, sorted rows go into a table named "tTimeOnGround", the same
                    ' name the other DataSet methods use.
                    sdaSqlDataAdapter.Fill(dta, "tTimeOnGround")
                    Return dta
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbtTimeOnGround.GetDataSet: Error retrieving data from table ""tTimeOnGround"": " & ex.Message, ex)

        End Try
    End Function

End Class
