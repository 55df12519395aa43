Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpClubs

#Region "GetDataSet"
    ''' <summary>
    ''' Executes a query to return all data from the pClubs table in a new DataSet
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' Any failure inside this block reaches the general Catch, including the missing '@' check
        ' below. It is rethrown wrapped in a new ApplicationException with the inner message
        ' appended.
        Try
            Dim acsUpdateParams As New List(Of String)
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs]"

            ' With no parameters nothing is added, no WHERE clause is written and every row in
            ' pClubs is returned.
            For Each spParam As SqlParameter In aspParams
                ' Verify the parameters refer to fields in the table
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values are matched with LIKE, so % and _ in the value act as wildcards;
                ' all other types use equality. For example @ClubName = "North%" and @ClubActive =
                ' True give WHERE [ClubName] LIKE @ClubName AND [ClubActive] = @ClubActive.
                If TypeOf spParam.Value Is String Then
                    ' The column name is the parameter name with '@' trimmed from both ends, so
                    ' every parameter name must match a pClubs column or the server rejects the
                    ' query.
                    acsUpdateParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A DBNull value lands here, and "= NULL" is never true in SQL, so such a
                    ' filter returns no rows.
                    acsUpdateParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Conditions are joined with AND only, so a row must satisfy every parameter.
            If acsUpdateParams.Count > 0 Then _
                strSql &= " WHERE " & Join(acsUpdateParams.ToArray, " AND ")

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection)
                ' The timeout is in seconds. A slower query raises an exception, which the Catch
                ' below wraps.
                scmSelect.CommandTimeout = 5
                ' The caller's own SqlParameter objects are attached here. A parameter already
                ' held by another command's collection is rejected, so each call needs its own
                ' instances.
                scmSelect.Parameters.AddRange(aspParams)

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Dim dstData As New DataSet
                    ' Fill opens the connection if it is closed and closes it again afterwards; an
                    ' already open connection is left open. The table is named "pClubs" so callers
                    ' can find it by that name.
                    daAdapter.Fill(dstData, "pClubs")

                    Return dstData
                End Using
            End Using
        Catch exp As Threading.ThreadAbortException
            ' ThreadAbortException is caught first and rethrown as is, so it is never wrapped. If
            ' the general Catch were placed above it, that Catch would take it instead.
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Executes a query to return all data from the pClubs table in a new DataSet
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim acsUpdateParams As New List(Of String)
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs]"

            For Each spParam As SqlParameter In aspParams
                ' Verify the parameters refer to fields in the table
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    acsUpdateParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    acsUpdateParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' The WHERE clause has to be built before the ORDER BY text is appended below, because
            ' SQL requires that order. strOrderBy is inserted as raw SQL text, not as a parameter,
            ' so it must be a valid column list; an empty string leaves a bare ORDER BY and the
            ' query fails.
            If acsUpdateParams.Count > 0 Then _
                strSql &= " WHERE " & Join(acsUpdateParams.ToArray, " AND ")

            ' Add the sort parameters
            strSql &= " ORDER BY " & strOrderBy

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Dim dstData As New DataSet
                    daAdapter.Fill(dstData, "pClubs")

                    Return dstData
                End Using
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Executes a query to return all data from the pClubs table in a new DataSet
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidClubID As System.Guid) As DataSet
        Try
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs] WHERE [ClubID] = @ClubID"

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection)
                scmSelect.CommandTimeout = 5
                ' AddWithValue infers the SQL type from the Guid, so the comparison is against
                ' ClubID as a uniqueidentifier.
                scmSelect.Parameters.AddWithValue("@ClubID", guidClubID)

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Dim dstData As New DataSet
                    daAdapter.Fill(dstData, "pClubs")

                    Return dstData
                End Using
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Executes a query to return all data from the pClubs table in a new DataSet
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidClubID As System.Guid) As DataSet
        Try
            ' ORDER BY is appended after the ClubID filter. As above, strOrderBy must be valid SQL
            ' sort text and must not be empty.
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs] WHERE [ClubID] = @ClubID" & _
                                   " ORDER BY " & strOrderBy

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddWithValue("@ClubID", guidClubID)

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Dim dstData As New DataSet
                    daAdapter.Fill(dstData, "pClubs")

                    Return dstData
                End Using
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetDataSet: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Executes a query to return all data from a single record in the pClubs table in a new DataSet
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidClubID As System.Guid) As DataSet
        Try
            ' When no row has this ClubID, the result is a DataSet with an empty pClubs table, not
            ' Nothing.
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs] WHERE [ClubID] = @ClubID"

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddWithValue("@ClubID", guidClubID)

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Dim dstData As New DataSet
                    daAdapter.Fill(dstData, "pClubs")

                    Return dstData
                End Using
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetRecord: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Executes a query to return all fields from a single record in the table in a new DataSet
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        ' Every matching row is returned, not only the first. When no parameters are given, that
        ' means the whole table.
        Try
            Dim acsUpdateParams As New List(Of String)
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs]"

            For Each spParam As SqlParameter In aspParams
                ' Verify the parameters refer to fields in the table
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Unlike GetRecordLike, strings are compared with =, so % and _ in a value are
                ' matched literally.
                acsUpdateParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If acsUpdateParams.Count > 0 Then _
                strSql &= " WHERE " & Join(acsUpdateParams.ToArray, " AND ")

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Dim dstData As New DataSet
                    daAdapter.Fill(dstData, "pClubs")

                    Return dstData
                End Using
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetRecord: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Executes a query to return all fields from a single record in the table in a new DataSet
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet
        Try
            Dim acsUpdateParams As New List(Of String)
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs]"

            For Each spParam As SqlParameter In aspParams
                ' Verify the parameters refer to fields in the table
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' This uses the same rule as GetDataSetLike: strings use LIKE and every other type
                ' uses equality.
                If TypeOf spParam.Value Is String Then
                    acsUpdateParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    acsUpdateParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If acsUpdateParams.Count > 0 Then _
                strSql &= " WHERE " & Join(acsUpdateParams.ToArray, " AND ")

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Dim dstData As New DataSet
                    daAdapter.Fill(dstData, "pClubs")

                    Return dstData
                End Using
            End Using
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetRecord: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

#End Region


    ''' <summary>
    ''' Executes a query to return all data, and only the first record
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDrpClubs
        Try
            ' This stays Nothing when the query returns no rows, so callers must check for
            ' Nothing.
            Dim dr As clsDrpClubs = Nothing
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs]"

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
                ' When the connection has a pending transaction, stTransaction must be that
                ' transaction or SqlCommand refuses to run. Nothing is accepted when no
                ' transaction is open.
                scmSelect.CommandTimeout = 5

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Using dtData As New clsDtpClubs
                        ' There is no ORDER BY, so SQL does not define which row comes first. When
                        ' there are several rows, the one returned may differ between calls.
                        daAdapter.Fill(dtData)

                        ' Only return the first row
                        If dtData.Rows.Count > 0 Then dr = dtData.Rows(0)
                    End Using
                End Using
            End Using

            Return dr
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Executes a query to return all data, and only the first record
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrpClubs
        Try
            Dim dr As clsDrpClubs = Nothing
            Dim acsUpdateParams As New List(Of String)
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs]"

            For Each spParam As SqlParameter In aspParams
                ' Verify the parameters refer to fields in the table
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Equality only, as in GetRecord. GetDataRowLike is the variant that uses LIKE for
                ' strings.
                acsUpdateParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If acsUpdateParams.Count > 0 Then _
                strSql &= " WHERE " & Join(acsUpdateParams.ToArray, " AND ")

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Using dtData As New clsDtpClubs
                        daAdapter.Fill(dtData)

                        ' Only return the first row
                        If dtData.Rows.Count > 0 Then dr = dtData.Rows(0)
                    End Using
                End Using
            End Using

            Return dr
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Executes a query to return all data, and only the first record
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrpClubs
        Try
            Dim dr As clsDrpClubs = Nothing
            Dim acsUpdateParams As New List(Of String)
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs]"

            For Each spParam As SqlParameter In aspParams
                ' Verify the parameters refer to fields in the table
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Strings use LIKE and everything else uses equality. Only the first matching row
                ' is kept.
                If TypeOf spParam.Value Is String Then
                    acsUpdateParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    acsUpdateParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If acsUpdateParams.Count > 0 Then _
                strSql &= " WHERE " & Join(acsUpdateParams.ToArray, " AND ")

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
                scmSelect.CommandTimeout = 5
                scmSelect.Parameters.AddRange(aspParams)

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Using dtData As New clsDtpClubs
                        daAdapter.Fill(dtData)

                        ' Only return the first row
                        If dtData.Rows.Count > 0 Then dr = dtData.Rows(0)
                    End Using
                End Using
            End Using

            Return dr
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Executes a query to return all data, and only the first record
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidClubID As System.Guid) As clsDrpClubs
        Try
            Dim dr As clsDrpClubs = Nothing
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs] WHERE [ClubID] = @ClubID"

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
                scmSelect.CommandTimeout = 5
                ' ClubID is passed as a parameter, so at most the rows with this ID come back.
                ' Only the first of them is returned.
                scmSelect.Parameters.AddWithValue("@ClubID", guidClubID)

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    Using dtData As New clsDtpClubs
                        daAdapter.Fill(dtData)

                        ' Only return the first row
                        If dtData.Rows.Count > 0 Then dr = dtData.Rows(0)
                    End Using
                End Using
            End Using

            Return dr
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

    ''' <summary>
    ''' Executes a query to return all data, but doesn't fill the data set
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtpClubs
        Try
            Dim dt As clsDtpClubs
            Dim strSql As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], [ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], [ClubGuernsey], [ClubLogo], [ClubActive] " & _
                                   "FROM [pClubs]"

            ' Create the command object
            Using scmSelect As New SqlCommand(strSql, scConnection, stTransaction)
                scmSelect.CommandTimeout = 5

                ' Create the data adapter and data set
                Using daAdapter As New SqlDataAdapter(scmSelect)
                    ' Execute the query
                    dt = New clsDtpClubs
                    ' Fill loads every row of pClubs into the typed table. dt is returned without
                    ' being disposed, so the caller owns it. GetDataRow, by contrast, disposes its
                    ' table after taking the first row.
                    daAdapter.Fill(dt)
                End Using
            End Using

            Return dt
        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbpClubs.GetDataTable: Error retrieving data from table ""pClubs"": " & exp.Message, exp)
        End Try
    End Function

End Class
