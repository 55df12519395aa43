Option Explicit On
Option Strict On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math

Partial Friend NotInheritable Class clsDbpGameDay

    ' ****************************************************************************************************************************
    '   GET RECORDS
    ' ****************************************************************************************************************************

#Region "Get Data"

    ' ****************************************************************************************************************************
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrpGameDay

        ' Returns the first row whose columns equal every given parameter, or Nothing when no row
        ' matches.
        Dim dr As clsDrpGameDay = Nothing

        Try

            '   Build the parameters and their matching part of the Where clause
            Dim lsWhereClause As New List(Of String)
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"
            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try, so the caller receives it wrapped by the
                    ' general handler below, with this text after the method prefix.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' The column name is the parameter name with every leading and trailing '@'
                ' trimmed, so it must match a column exactly. For example, "@GameDayHomeClub"
                ' yields "[GameDayHomeClub] = @GameDayHomeClub".
                lsWhereClause.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
            Next
            ' Each parameter adds one condition, and all conditions are joined with AND. With no
            ' parameters there is no WHERE clause, so every row is read and the first one is
            ' returned. Two parameters give "WHERE [GameDayHomeClub] = @GameDayHomeClub AND
            ' [GameDayActive] = @GameDayActive".
            If lsWhereClause.Count > 0 Then strSQLCmd &= " WHERE " & Join(lsWhereClause.ToArray, " AND ")

            '   Now build the SQL query with the parameter list
            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                ' The limit is five seconds. A query that runs longer fails with a SqlException,
                ' which is wrapped by the handler below.
                sqlCmd.CommandTimeout = 5
                ' The caller's own SqlParameter objects are attached to this command. An
                ' SqlParameter already held by another command's collection makes AddRange throw,
                ' so new ones are needed on each call.
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    Using dt As New clsDtpGameDay
                        ' Fill opens the connection if it is closed and closes it again
                        ' afterwards. A connection that was already open is left open.
                        sdaDataAdapt.Fill(dt)
                        If dt.Rows.Count > 0 Then
                            ' Only the first row is kept. Without ORDER BY, which of several
                            ' matches comes first is not fixed. The cast assumes the typed table
                            ' builds clsDrpGameDay rows.
                            dr = CType(dt.Rows(0), clsDrpGameDay)
                        End If
                    End Using
                End Using
            End Using

        Catch eExcept As Threading.ThreadAbortException
            ' This is caught first so the general handler does not wrap it; it is rethrown
            ' unchanged.
            Throw

        Catch eExcept As Exception
            ' The original exception is kept as InnerException, and its message follows the method
            ' and table name.
            Throw New ApplicationException("clsDbpGameDay.GetDataRow: Error retrieving data from table ""pGameDay"": " & eExcept.Message, eExcept)

        End Try

        ' Nothing when no row matched.
        Return dr

    End Function


    ' ***************************************************************
    ' Description:      Gets the first Data record that matches 
    '                   the given parameters                 
    ' Parameters:       ByVal ParamArray aspParams() As SqlParameter - the column filters
    ' Returns:          clsDrpGameDay   Object containing the
    '                                     GameDayID
    '                                     GameDayHomeClub
    '                                     GameDayOppositionClub
    '                                     GameDayDate
    '                                     GameDayCurrentQuarter
    '                                     GameDayActive
    '                                 or a null reference (Nothing in Visual Basic, null in C#)
    '                                     if there was no matching data
    ' Notes:            The 'Like' parameter checking is done when the parameter
    '                   is a String
    ' ***************************************************************
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrpGameDay

        ' Same as GetDataRow with parameters, except that String values are compared with LIKE.
        Dim dr As clsDrpGameDay = Nothing

        Try

            '   Build the parameters and their matching part of the Where clause
            Dim lsWhereClause As New List(Of String)
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"
            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' LIKE is chosen only when the value is a String. No wildcards are added here, so
                ' the caller puts '%' or '_' into the value itself; for example, "Nor%" matches
                ' names starting with "Nor". Values of any other type, including DBNull, use "=".
                If TypeOf (par.Value) Is String Then
                    lsWhereClause.Add("[" & par.ParameterName.Trim("@"c) & "] LIKE " & par.ParameterName)
                Else
                    lsWhereClause.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
                End If
            Next
            If lsWhereClause.Count > 0 Then strSQLCmd &= " WHERE " & Join(lsWhereClause.ToArray, " AND ")

            '   Now build the SQL query with the parameter list
            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    Using dt As New clsDtpGameDay
                        sdaDataAdapt.Fill(dt)
                        If dt.Rows.Count > 0 Then
                            ' Only the first row is kept. Without ORDER BY, which of several
                            ' matches comes first is not fixed.
                            dr = CType(dt.Rows(0), clsDrpGameDay)
                        End If
                    End Using
                End Using
            End Using

        Catch eExcept As Threading.ThreadAbortException
            Throw

        Catch eExcept As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataRow: Error retrieving data from table ""pGameDay"": " & eExcept.Message, eExcept)

        End Try

        Return dr

    End Function

    ' ****************************************************************
    ' Description:      Gets the single Data record that matches 
    '                   the GameDayID                 
    ' Parameters:       ByVal guidGameDayID As Guid - Key Parameter (Type Guid)
    ' Returns:          clsDrpGameDay   Object containing the
    '                                     GameDayID
    '                                     GameDayHomeClub
    '                                     GameDayOppositionClub
    '                                     GameDayDate
    '                                     GameDayCurrentQuarter
    '                                     GameDayActive
    '                                 or a null reference (Nothing in Visual Basic, null in C#)
    '                                     if there was no data for the ID
    ' ***************************************************************
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidGameDayID As System.Guid) As clsDrpGameDay

        Dim dr As clsDrpGameDay = Nothing

        Try
            ' Our SQL query string which takes a DataID
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
                                        "FROM [pGameDay] " & _
                                        "WHERE [GameDayID] = @GameDayID"


            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                ' AddWithValue takes the SQL type from the Guid, so the key is compared as a
                ' uniqueidentifier.
                sqlCmd.Parameters.AddWithValue("@GameDayID", guidGameDayID)

                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    Using dt As New clsDtpGameDay
                        sdaDataAdapt.Fill(dt)
                        If dt.Rows.Count > 0 Then
                            ' If the key occurs in more than one row, only the first row read is
                            ' returned.
                            dr = CType(dt.Rows(0), clsDrpGameDay)
                        End If
                    End Using
                End Using
            End Using

        Catch threadEx As Threading.ThreadAbortException
            Throw

        Catch e As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataRow: Error retrieving data from table ""pGameDay"": " & e.Message, e)

        End Try

        Return dr

    End Function


    ' ****************************************************************
    ' Description:      Gets all records from the table            
    ' Returns:          clsDtpGameDay containing the Data rows    
    ' ****************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtpGameDay

        ' Assigned only inside the Try. Any failure leaves through a rethrow, so an unassigned
        ' value is never returned.
        Dim dtData As clsDtpGameDay

        Try
            ' Our SQL query string
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
                                        "FROM [pGameDay]"


            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    ' Instantiate our collection class
                    dtData = New clsDtpGameDay
                    ' With no rows the result is an empty table, never Nothing.
                    sdaDataAdapt.Fill(dtData)
                End Using
            End Using

        Catch threadEx As Threading.ThreadAbortException
            Throw

        Catch e As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & e.Message, e)

        End Try

        Return dtData

    End Function

    ' ****************************************************************
    ' Description:      Gets all records from the table            
    ' Returns:          clsDtpGameDay containing the Data rows    
    ' ****************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtpGameDay

        ' Reads every row in the order given by strOrderBy.
        Dim dtData As clsDtpGameDay

        Try
            ' Our SQL query string
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
                                        "FROM [pGameDay] " & _
                                        "ORDER BY " & strOrderBy


            ' strOrderBy is appended as written and must be a valid ORDER BY list such as
            ' "[GameDayDate] DESC". An empty value makes the statement invalid, and the error
            ' comes back wrapped.
            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    ' Instantiate our collection class
                    dtData = New clsDtpGameDay
                    sdaDataAdapt.Fill(dtData)
                End Using
            End Using

        Catch threadEx As Threading.ThreadAbortException
            Throw

        Catch e As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & e.Message, e)

        End Try

        Return dtData

    End Function


    ' ****************************************************************
    ' Description:      Gets the records that match the parameters            
    ' Returns:          clsDtpGameDay containing the rows    
    ' ****************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpGameDay

        ' Returns every row whose columns equal every given parameter; no parameters returns the
        ' whole table. Parameter names follow the same '@' and column rules as GetDataRow.
        Dim dtData As clsDtpGameDay

        Try
            '   Build the parameters and their matching part of the Where clause
            Dim lsWhereClause As New List(Of String)
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"
            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                lsWhereClause.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
            Next
            If lsWhereClause.Count > 0 Then strSQLCmd &= " WHERE " & Join(lsWhereClause.ToArray, " AND ")

            '   Now build the SQL query with the parameter list
            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    dtData = New clsDtpGameDay
                    ' No matching rows leaves an empty table, never Nothing.
                    sdaDataAdapt.Fill(dtData)
                End Using
            End Using

        Catch eExcept As Threading.ThreadAbortException
            Throw

        Catch eExcept As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & eExcept.Message, eExcept)

        End Try

        Return dtData

    End Function

    ' ****************************************************************
    ' Description:      Gets the records that match the parameters,
    '                   sorted by the given order            
    ' Returns:          clsDtpGameDay containing the Data rows    
    ' ****************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpGameDay

        ' Filters as GetDataTable with parameters does, then sorts by strOrderBy.
        Dim dtData As clsDtpGameDay

        Try
            '   Build the parameters and their matching part of the Where clause
            Dim lsWhereClause As New List(Of String)
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"
            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                lsWhereClause.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
            Next
            ' ORDER BY has to follow the WHERE clause, so it is appended only after the conditions
            ' are in place. strOrderBy is used as written.
            If lsWhereClause.Count > 0 Then strSQLCmd &= " WHERE " & Join(lsWhereClause.ToArray, " AND ")
            '   Now add the order by clause to the end of the SQL statement
            strSQLCmd &= " ORDER BY " & strOrderBy

            '   Now build the SQL query with the parameter list
            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    dtData = New clsDtpGameDay
                    sdaDataAdapt.Fill(dtData)
                End Using
            End Using

        Catch eExcept As Threading.ThreadAbortException
            Throw

        Catch eExcept As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & eExcept.Message, eExcept)

        End Try

        Return dtData

    End Function

    ' ****************************************************************
    ' Description:      Gets the records that match the parameters,
    '                   using LIKE for String parameters            
    ' Returns:          clsDtpGameDay containing the Data rows    
    ' ****************************************************************
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpGameDay

        ' Returns every matching row, comparing String values with LIKE and all other values with
        ' "=".
        Dim dtData As clsDtpGameDay

        Try
            '   Build the parameters and their matching part of the Where clause
            Dim lsWhereClause As New List(Of String)
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"
            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                ' Only String values get LIKE, and the caller supplies any '%' or '_' in the
                ' value.
                If TypeOf (par.Value) Is String Then
                    lsWhereClause.Add("[" & par.ParameterName.Trim("@"c) & "] LIKE " & par.ParameterName)
                Else
                    lsWhereClause.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
                End If
            Next
            If lsWhereClause.Count > 0 Then strSQLCmd &= " WHERE " & Join(lsWhereClause.ToArray, " AND ")

            '   Now build the SQL query with the parameter list
            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    dtData = New clsDtpGameDay
                    sdaDataAdapt.Fill(dtData)
                End Using
            End Using

        Catch eExcept As Threading.ThreadAbortException
            Throw

        Catch eExcept As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & eExcept.Message, eExcept)

        End Try

        Return dtData

    End Function

    ' ****************************************************************
    ' Description:      Gets the records that match the parameters,
    '                   using LIKE for String parameters, sorted by
    '                   the given order            
    ' Returns:          clsDtpGameDay containing the Data rows    
    ' ****************************************************************
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpGameDay

        ' Combines the LIKE filter of GetDataTableLike with the sort of GetDataTableSort.
        Dim dtData As clsDtpGameDay

        Try
            '   Build the parameters and their matching part of the Where clause
            Dim lsWhereClause As New List(Of String)
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]"
            For Each par As SqlParameter In aspParams
                If Not par.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                End If
                If TypeOf (par.Value) Is String Then
                    lsWhereClause.Add("[" & par.ParameterName.Trim("@"c) & "] LIKE " & par.ParameterName)
                Else
                    lsWhereClause.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
                End If
            Next
            ' ORDER BY is appended after the WHERE clause. With no parameters the statement is a
            ' plain sorted read of the whole table.
            If lsWhereClause.Count > 0 Then strSQLCmd &= " WHERE " & Join(lsWhereClause.ToArray, " AND ")
            '   Now add the order by clause to the end of the SQL statement
            strSQLCmd &= " ORDER BY " & strOrderBy

            '   Now build the SQL query with the parameter list
            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                sqlCmd.Parameters.AddRange(aspParams)
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    dtData = New clsDtpGameDay
                    sdaDataAdapt.Fill(dtData)
                End Using
            End Using

        Catch eExcept As Threading.ThreadAbortException
            Throw

        Catch eExcept As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & eExcept.Message, eExcept)

        End Try

        Return dtData

    End Function


    ' ****************************************************************
    ' Description:      Gets records from the table that match        
    '                   the GameDayID                                 
    ' Parameters:       ByVal guidGameDayID As Guid - Key Parameter 
    ' Returns:          clsDtpGameDay containing the Data rows
    ' Notes:            The Parameter used may be a key - meaning that
    '                   only one row should be returned, but 
    '                   GetDataTable() is still used to return it - 
    '                   Rows(0) can be used to get at the row in that
    '                   case                
    ' ****************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidGameDayID As System.Guid) As clsDtpGameDay

        ' Returns the rows for one GameDayID. An unknown key gives an empty table, not Nothing.
        Dim dsData As clsDtpGameDay

        Try
            ' Our SQL query string which takes a GameDayID parameter
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
                                        "FROM [pGameDay] " & _
                                        "WHERE [GameDayID] = @GameDayID"


            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                sqlCmd.Parameters.AddWithValue("@GameDayID", guidGameDayID)

                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    ' Instantiate our collection class
                    dsData = New clsDtpGameDay
                    sdaDataAdapt.Fill(dsData)
                End Using
            End Using

        Catch threadEx As Threading.ThreadAbortException
            Throw

        Catch e As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & e.Message, e)

        End Try

        Return dsData

    End Function

    ' ****************************************************************
    ' Description:      Gets records from the table that match        
    '                   the GameDayID, sorted by the given order                                 
    ' Parameters:       ByVal guidGameDayID As Guid - Key Parameter 
    ' Returns:          clsDtpGameDay containing the Data rows
    ' Notes:            The Parameter used may be a key - meaning that
    '                   only one row should be returned, but 
    '                   GetDataTable() is still used to return it - 
    '                   Rows(0) can be used to get at the row in that
    '                   case                
    ' ****************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidGameDayID As System.Guid) As clsDtpGameDay

        ' Same key filter as GetDataTable with a Guid, followed by strOrderBy.
        Dim dsData As clsDtpGameDay

        Try
            ' Our SQL query string which takes a GameDayID parameter
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
                                        "FROM [pGameDay] " & _
                                        "WHERE [GameDayID] = @GameDayID " & _
                                        "ORDER BY " & strOrderBy

            ' The ORDER BY only decides the order among rows that share the requested key.
            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                sqlCmd.Parameters.AddWithValue("@GameDayID", guidGameDayID)
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    ' Instantiate our collection class
                    dsData = New clsDtpGameDay
                    sdaDataAdapt.Fill(dsData)
                End Using
            End Using

        Catch threadEx As Threading.ThreadAbortException
            Throw

        Catch e As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataTable: Error retrieving data from table ""pGameDay"": " & e.Message, e)

        End Try

        Return dsData

    End Function

    ' ****************************************************************
    ' Description:      Gets all records from the table            
    ' Returns:          DataSet containing the Data rows    
    ' ****************************************************************
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet

        ' The DataSet is untyped, so its columns come from the query and not from clsDtpGameDay.
        Dim dsData As DataSet

        Try
            ' Our SQL query string
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
                                        "FROM [pGameDay]"


            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    ' Instantiate our collection class
                    dsData = New DataSet
                    ' The rows go into a table named "pGameDay" inside the new DataSet, read back
                    ' with dsData.Tables("pGameDay").
                    sdaDataAdapt.Fill(dsData, "pGameDay")
                End Using
            End Using

        Catch threadEx As Threading.ThreadAbortException
            Throw

        Catch e As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & e.Message, e)

        End Try

        Return dsData

    End Function

    ' ****************************************************************
    ' Description:      Gets all records from the table, sorted by
    '                   the given order            
    ' Returns:          DataSet containing the Data rows    
    ' ****************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As DataSet

        ' Reads every row into an untyped DataSet, ordered by strOrderBy.
        Dim dsData As DataSet

        Try
            ' Our SQL query string
            Dim strSQLCmd As String = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate], [GameDayCurrentQuarter], [GameDayActive] " & _
                                        "FROM [pGameDay] " & _
                                        "ORDER BY " & strOrderBy


            ' strOrderBy is appended as written and must be a valid ORDER BY list. An invalid one
            ' fails here and comes back wrapped.
            Using sqlCmd As New SqlCommand(strSQLCmd, scConnection)
                sqlCmd.CommandTimeout = 5
                Using sdaDataAdapt As New SqlDataAdapter(sqlCmd)
                    ' Instantiate our collection class
                    dsData = New DataSet
                    ' As in GetDataSet, the rows land in a table named "pGameDay", kept in the
                    ' sorted order the server returned.
                    sdaDataAdapt.Fill(dsData, "pGameDay")
                End Using
            End Using

        Catch threadEx As Threading.ThreadAbortException
            Throw

        Catch e As Exception
            Throw New ApplicationException("clsDbpGameDay.GetDataSet: Error retrieving data from table ""pGameDay"": " & e.Message, e)

        End Try

        Return dsData

    End Function

#End Region

End Class
