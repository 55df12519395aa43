Imports System.Data.SqlClient

Partial NotInheritable Class clsDbpConfigurations


#Region " CRUD Methods "


#Region " GetDataTable "

#Region " Basic GetDataTable "

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataTable object using the specified selection criteria.
    ''' </summary>
    ''' <returns>clsDtpConfigurations - A strongly-typed sub-class of DataTable containing the results.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal strpConfigurationKey As String) As clsDtpConfigurations

        Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations] WHERE [pConfigurationKey] = @pConfigurationKey"

        Try
            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The limit is five seconds. A slower query raises a timeout SqlException,
                ' which reaches the caller wrapped in the ApplicationException below.
                scmSelect.CommandTimeout = 5
                ' AddWithValue infers the type from the String, so the key is sent as
                ' nvarchar. A key of Nothing leaves the parameter without a value, and the
                ' server rejects the command.
                scmSelect.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dtResults As New clsDtpConfigurations
                    ' Fill opens a closed connection and closes it again afterward; a
                    ' connection that was already open is left open. A key with no match gives
                    ' an empty table, not an error.
                    sdaAdapter.Fill(dtResults)

                    Return dtResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort is not turned into an
            ' ApplicationException by the handler below.
            Throw
        Catch ex As Exception
            ' Every other failure, including a rejected parameter name or ORDER BY, surfaces
            ' as an ApplicationException with the original kept as InnerException.
            Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " Sorted GetDataTable "

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataTable object using the specified selection criteria sorted by the ORDER BY clause.
    ''' </summary>
    ''' <returns>clsDtpConfigurations - A strongly-typed sub-class of DataTable containing the results.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal strpConfigurationKey As String) As clsDtpConfigurations

        ' Ends in "ORDER BY " with a trailing space, so strOrderBy can be appended directly
        ' once it has been validated.
        Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations] WHERE [pConfigurationKey] = @pConfigurationKey ORDER BY "

        Try
            ' This check runs inside the Try, so a rejected ORDER BY reaches the caller as an
            ' ApplicationException whose InnerException is the ArgumentException.
            CheckOrderByColumns(strOrderBy)
            ' strOrderBy is appended exactly as the caller wrote it, brackets and letter case
            ' included.
            Using scmSelect As New SqlClient.SqlCommand(strSQL & strOrderBy, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dtResults As New clsDtpConfigurations
                    sdaAdapter.Fill(dtResults)

                    Return dtResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function


#End Region

#Region " Custom Criteria GetDataTable "

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataTable using custom selection criteria which are sorted by the ORDER BY clause.
    ''' </summary>
    ''' <param name="strOrderBy">Name of a column on which to order the result set.</param>
    ''' <param name="aspParams">Parameters that will be matched by name to columns in the pConfigurations table with matching records. All Parameters are combined with the AND operator.</param>
    ''' <returns>clsDtpConfigurations - A strongly-typed sub-class of DataTable containing the results.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpConfigurations

        Try
            CheckOrderByColumns(strOrderBy)
            Dim lstWhere As New List(Of String)
            Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each sprParam As SqlParameter In aspParams
                ' The parameter name also serves as the column name in the generated WHERE
                ' text. It must therefore start with "@", and the rest must be one of
                ' astrConfigurationColumns. For example "@pConfigurationValue" yields
                ' "[pConfigurationValue] = @pConfigurationValue".
                If sprParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                ElseIf Not IsConfigurationColumn(sprParam.ParameterName.Substring(1)) Then
                    Throw New ApplicationException("Parameter name does not match a column. Parameter: " & sprParam.ParameterName)
                Else
                    ' For a name that passed the checks above, Trim("@"c) gives the same text
                    ' as Substring(1), because no listed column name begins or ends with "@".
                    lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
                End If
            Next sprParam

            Dim strSQLCombined As String = strSQL
            ' With no parameters, no WHERE clause is added and every row is returned.
            If lstWhere.Count > 0 Then strSQLCombined &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' Appended after the WHERE clause, which SQL requires; an empty parameter list
            ' still gives a valid statement with ORDER BY alone.
            strSQLCombined &= " ORDER BY " & strOrderBy

            Using scmSelect As New SqlClient.SqlCommand(strSQLCombined, scConnection)
                scmSelect.CommandTimeout = 5
                ' The caller's own SqlParameter objects are attached to this command, so none
                ' of them may already belong to another command's parameter collection.
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dtResults As New clsDtpConfigurations
                    sdaAdapter.Fill(dtResults)

                    Return dtResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " Like Custom Criteria GetDataTable "

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataTable using custom selection criteria. The Parameter value for String fields are compared using the LIKE operator, all other types are compared using the equals operator.
    ''' </summary>
    ''' <param name="aspParams">Parameters whose names match column names used to retrieve matching records. All Parameters are combined with the AND operator.</param>
    ''' <returns>clsDtpConfigurations - A strongly-typed sub-class of DataTable containing the results.</returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpConfigurations

        Try
            Dim lstWhere As New List(Of String)
            Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            ' The same name rules apply as in the exact-match variants; only the comparison
            ' operator depends on the value's type.
            For Each sprParam As SqlParameter In aspParams
                If sprParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                ElseIf Not IsConfigurationColumn(sprParam.ParameterName.Substring(1)) Then
                    Throw New ApplicationException("Parameter name does not match a column. Parameter: " & sprParam.ParameterName)
                Else
                    ' Only a String value gets LIKE, so "%" and "_" inside it act as
                    ' wildcards; "abc%" finds every value that starts with "abc". A
                    ' DBNull.Value is not a String and falls to "=", which matches no rows
                    ' under the default ANSI_NULLS setting.
                    If TypeOf sprParam.Value Is String Then
                        lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] LIKE " & sprParam.ParameterName)
                    Else
                        lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
                    End If
                End If
            Next sprParam

            Dim strSQLCombined As String = strSQL
            ' There is no ORDER BY here, so row order is whatever the server returns.
            If lstWhere.Count > 0 Then strSQLCombined &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scmSelect As New SqlClient.SqlCommand(strSQLCombined, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dtResults As New clsDtpConfigurations
                    sdaAdapter.Fill(dtResults)

                    Return dtResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataTable using custom selection criteria sorted by the ORDER BY clause. The Parameter value for String fields are compared using the LIKE operator, all other types are compared using the equals operator.
    ''' </summary>
    ''' <param name="strOrderBy">Name of a column on which to order the result set.</param>
    ''' <param name="aspParams">Parameters whose names match column names used to retrieve matching records. All Parameters are combined with the AND operator.</param>
    ''' <returns>clsDtpConfigurations - A strongly-typed sub-class of DataTable containing the results.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpConfigurations

        Try
            CheckOrderByColumns(strOrderBy)
            Dim lstWhere As New List(Of String)
            Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each sprParam As SqlParameter In aspParams
                If sprParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                ElseIf Not IsConfigurationColumn(sprParam.ParameterName.Substring(1)) Then
                    Throw New ApplicationException("Parameter name does not match a column. Parameter: " & sprParam.ParameterName)
                Else
                    If TypeOf sprParam.Value Is String Then
                        lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] LIKE " & sprParam.ParameterName)
                    Else
                        lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
                    End If
                End If
            Next sprParam

            Dim strSQLCombined As String = strSQL
            If lstWhere.Count > 0 Then strSQLCombined &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            strSQLCombined &= " ORDER BY " & strOrderBy

            Using scmSelect As New SqlClient.SqlCommand(strSQLCombined, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dtResults As New clsDtpConfigurations
                    sdaAdapter.Fill(dtResults)

                    Return dtResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataTable: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#End Region

#Region " GetDataSet "

#Region " All Rows GetDataSet "

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataSet object.
    ''' </summary>
    ''' <returns>DataSet - A DataSet containing the results.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet

        ' There is no filter, so every row in pConfigurations is loaded.
        Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

        Try
            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmSelect.CommandTimeout = 5
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dsResults As New DataSet
                    ' The result table is named "pConfigurations", so callers can read it as
                    ' Tables("pConfigurations").
                    sdaAdapter.Fill(dsResults, "pConfigurations")

                    Return dsResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " All Rows Sorted GetDataset "

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataSet object.
    ''' </summary>
    ''' <param name="strOrderBy">order by clause.</param>
    ''' <returns>DataSet - A DataSet containing the results.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As DataSet

        Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations] ORDER BY "

        Try
            CheckOrderByColumns(strOrderBy)
            Using scmSelect As New SqlClient.SqlCommand(strSQL & strOrderBy, scConnection)
                scmSelect.CommandTimeout = 5
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dsResults As New DataSet
                    sdaAdapter.Fill(dsResults, "pConfigurations")

                    Return dsResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " Custom Criteria GetDataSet "

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataSet using custom selection criteria.
    ''' </summary>
    ''' <param name="aspParams">Parameters whose names match column names used to retrieve matching records. All Parameters are combined with the AND operator.</param>
    ''' <returns>DataSet - A DataSet containing the results.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet

        Try
            Dim lstWhere As New List(Of String)
            Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each sprParam As SqlParameter In aspParams
                If sprParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                ElseIf Not IsConfigurationColumn(sprParam.ParameterName.Substring(1)) Then
                    Throw New ApplicationException("Parameter name does not match a column. Parameter: " & sprParam.ParameterName)
                Else
                    lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
                End If
            Next sprParam

            Dim strSQLCombined As String = strSQL
            If lstWhere.Count > 0 Then strSQLCombined &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scmSelect As New SqlClient.SqlCommand(strSQLCombined, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dsResults As New DataSet
                    sdaAdapter.Fill(dsResults, "pConfigurations")

                    Return dsResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataSet using custom selection criteria.
    ''' </summary>
    ''' <param name="strOrderBy">Name of a column on which to order the result set.</param>
    ''' <param name="aspParams">Parameters whose names match column names used to retrieve matching records. All Parameters are combined with the AND operator.</param>
    ''' <returns>DataSet - A DataSet containing the results.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet

        Try
            CheckOrderByColumns(strOrderBy)
            Dim lstWhere As New List(Of String)
            Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each sprParam As SqlParameter In aspParams
                If sprParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                ElseIf Not IsConfigurationColumn(sprParam.ParameterName.Substring(1)) Then
                    Throw New ApplicationException("Parameter name does not match a column. Parameter: " & sprParam.ParameterName)
                Else
                    lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
                End If
            Next sprParam

            Dim strSQLCombined As String = strSQL
            If lstWhere.Count > 0 Then strSQLCombined &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            strSQLCombined &= " ORDER BY " & strOrderBy

            Using scmSelect As New SqlClient.SqlCommand(strSQLCombined, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dsResults As New DataSet
                    sdaAdapter.Fill(dsResults, "pConfigurations")

                    Return dsResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " Like Custom Criteria GetDataSet "

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataSet using custom selection criteria. The Parameter value for String fields are compared using the LIKE operator, all other types are compared using the equals operator.
    ''' </summary>
    ''' <param name="aspParams">Parameters whose names match column names used to retrieve matching records. All Parameters are combined with the AND operator.</param>
    ''' <returns>DataSet - A DataSet containing the results.</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet

        Try
            Dim lstWhere As New List(Of String)
            Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each sprParam As SqlParameter In aspParams
                If sprParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                ElseIf Not IsConfigurationColumn(sprParam.ParameterName.Substring(1)) Then
                    Throw New ApplicationException("Parameter name does not match a column. Parameter: " & sprParam.ParameterName)
                Else
                    If TypeOf sprParam.Value Is String Then
                        lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] LIKE " & sprParam.ParameterName)
                    Else
                        lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
                    End If
                End If
            Next sprParam

            Dim strSQLCombined As String = strSQL
            If lstWhere.Count > 0 Then strSQLCombined &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using scmSelect As New SqlClient.SqlCommand(strSQLCombined, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dsResults As New DataSet
                    sdaAdapter.Fill(dsResults, "pConfigurations")

                    Return dsResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve data from the pConfigurations table as a DataSet using custom selection criteria. The Parameter value for String fields are compared using the LIKE operator, all other types are compared using the equals operator.
    ''' </summary>
    ''' <param name="strOrderBy">Name of a column on which to order the result set.</param>
    ''' <param name="aspParams">Parameters whose names match column names used to retrieve matching records. All Parameters are combined with the AND operator.</param>
    ''' <returns>DataSet - A DataSet containing the results.</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet

        Try
            CheckOrderByColumns(strOrderBy)
            Dim lstWhere As New List(Of String)
            Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations]"

            For Each sprParam As SqlParameter In aspParams
                If sprParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
                ElseIf Not IsConfigurationColumn(sprParam.ParameterName.Substring(1)) Then
                    Throw New ApplicationException("Parameter name does not match a column. Parameter: " & sprParam.ParameterName)
                Else
                    If TypeOf sprParam.Value Is String Then
                        lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] LIKE " & sprParam.ParameterName)
                    Else
                        lstWhere.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
                    End If
                End If
            Next sprParam

            Dim strSQLCombined As String = strSQL
            If lstWhere.Count > 0 Then strSQLCombined &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            strSQLCombined &= " ORDER BY " & strOrderBy

            Using scmSelect As New SqlClient.SqlCommand(strSQLCombined, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dsResults As New DataSet
                    sdaAdapter.Fill(dsResults, "pConfigurations")

                    Return dsResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function


#End Region

#Region " Single Row GetDataSet "

    ''' <summary>
    ''' Retrieve a single row from the pConfigurations table as a DataSet.
    ''' </summary>
    ''' <returns>DataSet - A DataSet containing the results.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal strpConfigurationKey As String) As DataSet

        ' Filters on key equality only. If no key matches, the "pConfigurations" table comes
        ' back with no rows.
        Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations] WHERE [pConfigurationKey] = @pConfigurationKey"

        Try
            Using scmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dsResults As New DataSet
                    sdaAdapter.Fill(dsResults, "pConfigurations")

                    Return dsResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieve a single row from the pConfigurations table as a DataSet using the sort order provided.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order.</param>
    ''' <returns>DataSet - A DataSet containing the results.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal strpConfigurationKey As String) As DataSet

        ' Even for a single key, strOrderBy must pass CheckOrderByColumns; an empty value
        ' throws before any query runs.
        Const strSQL As String = "SELECT [pConfigurationKey], [pConfigurationValue], [pConfigurationDescription] FROM [pConfigurations] WHERE [pConfigurationKey] = @pConfigurationKey ORDER BY "

        Try
            CheckOrderByColumns(strOrderBy)
            Using scmSelect As New SqlClient.SqlCommand(strSQL & strOrderBy, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddWithValue("@pConfigurationKey", strpConfigurationKey)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Dim dsResults As New DataSet
                    sdaAdapter.Fill(dsResults, "pConfigurations")

                    Return dsResults
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpConfigurations.GetDataSet: Error retrieving data from table ""pConfigurations"": " & ex.Message, ex)
        End Try

    End Function


#End Region

#End Region

#End Region

    ''' <summary>
    ''' Must name the same columns as the SELECT statements. A column missing here cannot be
    ''' filtered or sorted on by any method in this class.
    ''' </summary>
    Private Shared ReadOnly astrConfigurationColumns As String() = {"pConfigurationKey", "pConfigurationValue", "pConfigurationDescription"}

    ''' <summary>
    ''' The comparison ignores case, and the caller's spelling, not the list's, goes into the
    ''' generated SQL.
    ''' </summary>
    Private Shared Function IsConfigurationColumn(ByVal strName As String) As Boolean
        Return Array.Exists(astrConfigurationColumns, Function(strColumn As String) String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Guards every sorted variant. strOrderBy is joined into the SQL text as given, so only
    ''' names from astrConfigurationColumns pass, each optionally followed by ASC or DESC. For
    ''' example "[pConfigurationValue] desc, pConfigurationKey" passes, while
    ''' "pConfigurationValue ASC extra" is refused.
    ''' </summary>
    Private Shared Sub CheckOrderByColumns(ByVal strOrderBy As String)
        ' Null or empty is refused because the statement always ends in "ORDER BY " and would
        ' otherwise be sent incomplete.
        If String.IsNullOrEmpty(strOrderBy) Then Throw New ArgumentException("ORDER BY clause is empty.")
        ' Each comma-separated item is checked on its own. An empty item, as in "a,,b" or a
        ' trailing comma, splits into no parts and is rejected.
        For Each strItem As String In strOrderBy.Split(","c)
            Dim astrParts As String() = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' One part means a column alone, and two parts mean a column and a direction.
            ' Anything else, such as "pConfigurationKey ASC NULLS", throws.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
            Dim strColumn As String = astrParts(0)
            ' Square brackets around a name are accepted but stripped only for this check; the
            ' text sent to the server keeps them. The length test leaves "[]" as it is, so it
            ' fails as a column.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
            If Not IsConfigurationColumn(strColumn) Then Throw New ArgumentException("Invalid ORDER BY column: " & astrParts(0))
            ' The direction is compared without regard to case, so "desc" and "Desc" are both
            ' accepted.
            If astrParts.Length = 2 AndAlso Not (String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                Throw New ArgumentException("Invalid ORDER BY direction: " & astrParts(1))
            End If
        Next strItem
    End Sub

End Class
