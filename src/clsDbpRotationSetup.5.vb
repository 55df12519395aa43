Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpRotationSetup

#Region "Select Commands"

#Region "DataTable"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataTable.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' An order by clause to be applied to the resulting SELECT statment (without the
    ''' words "order by").</param>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="aspParams">
    ''' Array of parameters to be appended to the SELECT statement's WHERE clause. Caller
    ''' must supply parameter name (with leading "@"). String values are compared with
    ''' LIKE, all others with =. Results will be filtered by AND'ing the parameters
    ''' passed in.</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort _
        (ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
           ByVal ParamArray aspParams() As SqlParameter) _
            As clsDbpRotationSetup.clsDtpRotationSetup

        Dim strParameters As New List(Of String)
        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' The sort text is joined into the SQL as it stands, because ORDER BY column names
            ' cannot be passed as SqlParameter values. That is why it is checked before any
            ' statement is built. The check runs inside the Try, so a rejected clause reaches the
            ' caller wrapped in the ApplicationException below.
            CheckOrderBy(strOrderBy)

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup]"

            For Each sp As SqlParameter In aspParams
                ' The name is used twice: as the placeholder, and without the "@" as the column to
                ' filter on. "@PlayerID" produces "[PlayerID] = @PlayerID". Without the prefix the
                ' right-hand side would read as a column name, "[PlayerID] = PlayerID". That
                ' compares the column with itself instead of with the value.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                  sp.ParameterName)
                End If
                ' Only a value that is a String at call time gets LIKE. A Guid, number, Boolean or
                ' DBNull.Value gets "=". With "=", a DBNull.Value filter matches no rows while
                ' ANSI_NULLS is on, which is the SQL Server default.
                If TypeOf sp.Value Is String Then
                    ' callers add any wildcards to the string themselves
                    strParameters.Add("[" & sp.ParameterName.Trim("@"c) & "]" & _
                                     " LIKE " & sp.ParameterName)
                Else
                    strParameters.Add("[" & sp.ParameterName.Trim("@"c) & "]" & _
                                     " = " & sp.ParameterName)
                End If
            Next

            ' An empty ParamArray leaves out WHERE and returns every row of the table. Because the
            ' filters are joined with AND, each added parameter can only narrow the result.
            If strParameters.Count > 0 Then strSql &= " WHERE " & _
                                                    Join(strParameters.ToArray, " AND ")

            ' ORDER BY has to follow the WHERE clause, so it is appended only after the filters
            ' are in place.
            strSql &= " ORDER BY " & strOrderBy

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                ' Five seconds replaces the SqlCommand default of 30. A query that runs longer
                ' raises a timeout SqlException, and the catch below wraps it like any other
                ' failure.
                scmSelect.CommandTimeout = 5 ' More reasonable

                ' These are the caller's own SqlParameter objects, not copies. SqlClient lets a
                ' parameter belong to only one collection at a time, so each call needs instances
                ' that are not already held by another command.
                scmSelect.Parameters.AddRange(aspParams)

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                ' Fill opens the connection if it is closed and closes it again afterwards. An
                ' already open connection is left open. The connection is never disposed here, so
                ' the caller keeps ownership of it.
                Using sdaSelect
                    ' A fresh table is created on every call, so a query with no matching rows
                    ' returns an empty table rather than Nothing.
                    Dim dtpResults As New clsDbpRotationSetup.clsDtpRotationSetup

                    ' Fill the DataTable
                    sdaSelect.Fill(dtpResults)

                    ' Done!
                    Return dtpResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown as it is, so a thread abort keeps its own type instead of being wrapped as
            ' a data error by the next handler.
            Throw
        Catch ex As Exception
            ' Every other failure ends up here with the original kept as InnerException. That
            ' includes a rejected sort or parameter name, a timeout and a SQL error.
            Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataTable.
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="guidRotationSetupID">
    ''' Input parameter for field [RotationSetupID] (::
    ''' [id  (SQL:uniqueidentifier)]).</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTable _
        (ByVal scConnection As SqlConnection, _
           ByVal guidRotationSetupID As Guid) _
            As clsDbpRotationSetup.clsDtpRotationSetup

        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup] " & _
                     "WHERE [RotationSetupID] = @RotationSetupID"

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                ' AddWithValue infers uniqueidentifier from the Guid, so no string conversion
                ' takes part in the comparison. An ID with no row gives an empty table.
                scmSelect.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)
                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtpResults As New clsDbpRotationSetup.clsDtpRotationSetup

                    ' Fill the DataTable
                    sdaSelect.Fill(dtpResults)

                    ' Done!
                    Return dtpResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataTable.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' An order by clause to be applied to the resulting SELECT statment (without the
    ''' words "order by").</param>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="guidRotationSetupID">
    ''' Input parameter for field [RotationSetupID] (::
    ''' [id  (SQL:uniqueidentifier)]).</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort _
        (ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
           ByVal guidRotationSetupID As Guid) _
            As clsDbpRotationSetup.clsDtpRotationSetup

        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Checked before the text is joined into the statement below. Here the ORDER BY
            ' follows a fixed WHERE on the ID.
            CheckOrderBy(strOrderBy)

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup] " & _
                     "WHERE [RotationSetupID] = @RotationSetupID " & _
                     "ORDER BY " & strOrderBy
            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                ' Same inference as in GetDataTable: the Guid is sent as uniqueidentifier.
                scmSelect.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)
                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtpResults As New clsDbpRotationSetup.clsDtpRotationSetup

                    ' Fill the DataTable
                    sdaSelect.Fill(dtpResults)

                    ' Done!
                    Return dtpResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

#End Region

#Region "DataSet"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataSet. The table name in the DataSet will be "pRotationSetup".
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <remarks>
    ''' This function doesn't expect any parameters.</remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet _
        (ByVal scConnection As SqlConnection) _
            As DataSet

        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup]"

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                ' Same five-second limit as the other selects. With no filter, this read covers
                ' the whole table, so a large table reaches the limit first here.
                scmSelect.CommandTimeout = 5 ' More reasonable

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    ' Fill names the table "pRotationSetup", so callers read it with
                    ' Tables("pRotationSetup") and not under the default name "Table".
                    Dim dtsResults As New DataSet

                    ' Fill the DataTable
                    sdaSelect.Fill(dtsResults, "pRotationSetup")

                    ' Done!
                    Return dtsResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataSet. The table name in the DataSet will be "pRotationSetup".
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' An order by clause to be applied to the resulting SELECT statment (without the
    ''' words "order by").</param>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <remarks>
    ''' This function doesn't expect any parameters.</remarks>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort _
        (ByVal strOrderBy As String, ByVal scConnection As SqlConnection) _
            As DataSet

        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' The statement has no WHERE, so the checked sort text can be appended directly after
            ' the FROM clause.
            CheckOrderBy(strOrderBy)

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup] " & _
                     "ORDER BY " & strOrderBy

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtsResults As New DataSet

                    ' Fill the DataTable
                    sdaSelect.Fill(dtsResults, "pRotationSetup")

                    ' Done!
                    Return dtsResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataSet. The table name in the DataSet will be "pRotationSetup".
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="aspParams">
    ''' Array of parameters to be appended to the SELECT statement's WHERE clause. Caller
    ''' must supply parameter name (with leading "@"). Results will be filtered by
    ''' AND'ing the parameters passed in. ex: (in C#): cmd.Parameters.Add(new
    ''' SqlParameter("@Username",
    ''' txtUserName.Text));</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet _
        (ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As DataSet

        Dim strParameters As New List(Of String)
        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup]"

            For Each sp As SqlParameter In aspParams
                ' Same rule as in GetDataTableLikeSort. A missing prefix would compare the column
                ' with itself instead of with the value.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                  sp.ParameterName)
                End If
                ' Unlike the Like variants, every value here is compared with "=". A "%" or "_"
                ' inside a string is matched literally and not as a wildcard.
                strParameters.Add("[" & sp.ParameterName.Trim("@"c) & "]" & _
                                 " = " & sp.ParameterName)
            Next

            ' With no parameters this returns the whole table, the same result as the overload
            ' without a filter.
            If strParameters.Count > 0 Then strSql &= " WHERE " & _
                                                    Join(strParameters.ToArray, " AND ")

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                ' The caller's parameter objects move into this command's collection, so the same
                ' one-collection rule applies.
                scmSelect.Parameters.AddRange(aspParams)

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtsResults As New DataSet

                    ' Fill the DataTable
                    sdaSelect.Fill(dtsResults, "pRotationSetup")

                    ' Done!
                    Return dtsResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataSet. The table name in the DataSet will be "pRotationSetup".
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' An order by clause to be applied to the resulting SELECT statment (without the
    ''' words "order by").</param>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="aspParams">
    ''' Array of parameters to be appended to the SELECT statement's WHERE clause. Caller
    ''' must supply parameter name (with leading "@"). Results will be filtered by
    ''' AND'ing the parameters passed in. ex: (in C#): cmd.Parameters.Add(new
    ''' SqlParameter("@Username",
    ''' txtUserName.Text));</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort _
        (ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As DataSet

        Dim strParameters As New List(Of String)
        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Validated before the text is concatenated; a failure surfaces wrapped in the
            ' ApplicationException below.
            CheckOrderBy(strOrderBy)

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                  sp.ParameterName)
                End If
                ' Exact match for every value type, strings included.
                strParameters.Add("[" & sp.ParameterName.Trim("@"c) & "]" & _
                                 " = " & sp.ParameterName)
            Next

            If strParameters.Count > 0 Then strSql &= " WHERE " & _
                                                    Join(strParameters.ToArray, " AND ")

            ' Appended after the optional WHERE so the clause order stays valid when no filters
            ' are given.
            strSql &= " ORDER BY " & strOrderBy

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                scmSelect.Parameters.AddRange(aspParams)

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtsResults As New DataSet

                    ' Fill the DataTable
                    sdaSelect.Fill(dtsResults, "pRotationSetup")

                    ' Done!
                    Return dtsResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataSet. The table name in the DataSet will be "pRotationSetup".
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="aspParams">
    ''' Array of parameters to be appended to the SELECT statement's WHERE clause. Caller
    ''' must supply parameter name (with leading "@"). Results will be filtered by
    ''' AND'ing the parameters passed in. ex: (in C#): cmd.Parameters.Add(new
    ''' SqlParameter("@Username",
    ''' txtUserName.Text));</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike _
        (ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As DataSet

        Dim strParameters As New List(Of String)
        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup]"

            For Each sp As SqlParameter In aspParams
                ' Same prefix rule: the trimmed name becomes the bracketed column name.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                  sp.ParameterName)
                End If
                ' Strings get LIKE and every other type gets "=". A string value with no wildcard
                ' therefore still behaves much like an exact match.
                If TypeOf sp.Value Is String Then
                    ' callers add any wildcards to the string themselves
                    strParameters.Add("[" & sp.ParameterName.Trim("@"c) & "]" & _
                                     " LIKE " & sp.ParameterName)
                Else
                    strParameters.Add("[" & sp.ParameterName.Trim("@"c) & "]" & _
                                     " = " & sp.ParameterName)
                End If
            Next

            ' An empty ParamArray means no WHERE and every row.
            If strParameters.Count > 0 Then strSql &= " WHERE " & _
                                                    Join(strParameters.ToArray, " AND ")

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                scmSelect.Parameters.AddRange(aspParams)

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtsResults As New DataSet

                    ' Fill the DataTable
                    sdaSelect.Fill(dtsResults, "pRotationSetup")

                    ' Done!
                    Return dtsResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataSet. The table name in the DataSet will be "pRotationSetup".
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' An order by clause to be applied to the resulting SELECT statment (without the
    ''' words "order by").</param>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="aspParams">
    ''' Array of parameters to be appended to the SELECT statement's WHERE clause. Caller
    ''' must supply parameter name (with leading "@"). Results will be filtered by
    ''' AND'ing the parameters passed in. ex: (in C#): cmd.Parameters.Add(new
    ''' SqlParameter("@Username",
    ''' txtUserName.Text));</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort _
        (ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As DataSet

        Dim strParameters As New List(Of String)
        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Checked first, because the sort text goes into the SQL without parameters.
            CheckOrderBy(strOrderBy)

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                  sp.ParameterName)
                End If
                ' Same LIKE-or-equals choice as in GetDataSetLike, decided by the value's runtime
                ' type.
                If TypeOf sp.Value Is String Then
                    ' callers add any wildcards to the string themselves
                    strParameters.Add("[" & sp.ParameterName.Trim("@"c) & "]" & _
                                     " LIKE " & sp.ParameterName)
                Else
                    strParameters.Add("[" & sp.ParameterName.Trim("@"c) & "]" & _
                                     " = " & sp.ParameterName)
                End If
            Next

            If strParameters.Count > 0 Then strSql &= " WHERE " & _
                                                    Join(strParameters.ToArray, " AND ")

            ' Must come after the optional WHERE.
            strSql &= " ORDER BY " & strOrderBy

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                scmSelect.Parameters.AddRange(aspParams)

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtsResults As New DataSet

                    ' Fill the DataTable
                    sdaSelect.Fill(dtsResults, "pRotationSetup")

                    ' Done!
                    Return dtsResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataSet. The table name in the DataSet will be "pRotationSetup".
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="guidRotationSetupID">
    ''' Input parameter for field [RotationSetupID] (::
    ''' [id  (SQL:uniqueidentifier)]).</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet _
        (ByVal scConnection As SqlConnection, _
           ByVal guidRotationSetupID As Guid) _
            As DataSet

        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup] " & _
                     "WHERE [RotationSetupID] = @RotationSetupID"

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                ' The ID goes through a parameter, so only the fixed statement text reaches the
                ' server.
                scmSelect.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtsResults As New DataSet

                    ' Fill the DataTable
                    sdaSelect.Fill(dtsResults, "pRotationSetup")

                    ' Done!
                    Return dtsResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves records from table "pRotationSetup" and returns the results in a
    ''' DataSet. The table name in the DataSet will be "pRotationSetup".
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' An order by clause to be applied to the resulting SELECT statment (without the
    ''' words "order by").</param>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="guidRotationSetupID">
    ''' Input parameter for field [RotationSetupID] (::
    ''' [id  (SQL:uniqueidentifier)]).</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort _
        (ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
           ByVal guidRotationSetupID As Guid) _
            As DataSet

        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Validated before it is joined after the fixed WHERE on the ID.
            CheckOrderBy(strOrderBy)

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup] " & _
                     "WHERE [RotationSetupID] = @RotationSetupID " & _
                     "ORDER BY " & strOrderBy
            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                scmSelect.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtsResults As New DataSet

                    ' Fill the DataTable
                    sdaSelect.Fill(dtsResults, "pRotationSetup")

                    ' Done!
                    Return dtsResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

#End Region

#Region "DataRecord"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves a single record from table "pRotationSetup" and returns the results in
    ''' a DataSet. The table name in the DataSet will be "pRotationSetup".
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="guidRotationSetupID">
    ''' Input parameter for field [RotationSetupID] (::
    ''' [id  (SQL:uniqueidentifier)]).</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetRecord _
        (ByVal scConnection As SqlConnection, _
           ByVal guidRotationSetupID As Guid) _
            As DataSet

        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup] " & _
                     "WHERE [RotationSetupID] = @RotationSetupID"

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                ' Same lookup as GetDataSet by ID; nothing here checks how many rows come back.
                scmSelect.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtsResults As New DataSet

                    ' Fill the DataTable
                    sdaSelect.Fill(dtsResults, "pRotationSetup")

                    ' Done!
                    Return dtsResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetRecord: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Retrieves a single record from table "pRotationSetup" and returns the results in
    ''' a DataSet. The table name in the DataSet will be "pRotationSetup".
    ''' </summary>
    ''' <param name="scConnection">
    ''' The SqlConnection to be used when retrieving the data.</param>
    ''' <param name="aspParams">
    ''' Array of parameters that comprise the unique key. It's intended that this method
    ''' retrieve at most one record from the database. Caller must supply parameter name
    ''' (with leading "@"). ex: (in C#): cmd.Parameters.Add(new
    ''' SqlParameter("@Username",
    ''' txtUserName.Text));</param>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetRecord _
        (ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) _
            As DataSet

        Dim strParameters As New List(Of String)
        Dim strSql As String
        Dim scmSelect As SqlCommand
        Dim sdaSelect As SqlDataAdapter

        Try

            ' Build SELECT statement

            strSql = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], " & _
                     "[PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], " & _
                     "[RotationPlayerBench] FROM [pRotationSetup]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                  sp.ParameterName)
                End If
                ' Nothing here limits the result to one row. If the parameters do not form a
                ' unique key, every matching row is returned. With no parameters the whole table
                ' comes back.
                strParameters.Add("[" & sp.ParameterName.Trim("@"c) & "]" & _
                                 " = " & sp.ParameterName)
            Next

            If strParameters.Count > 0 Then strSql &= " WHERE " & _
                                                    Join(strParameters.ToArray, " AND ")

            ' Create command object

            scmSelect = New SqlCommand(strSql, scConnection)

            Using scmSelect
                scmSelect.CommandTimeout = 5 ' More reasonable

                ' The same one-collection rule for SqlParameter objects applies here as in the
                ' other filtered selects.
                scmSelect.Parameters.AddRange(aspParams)

                ' Create data adapter

                sdaSelect = New SqlDataAdapter(scmSelect)

                Using sdaSelect
                    Dim dtpResults As New DataSet

                    ' Fill the DataTable
                    sdaSelect.Fill(dtpResults, "pRotationSetup")

                    ' Done!
                    Return dtpResults
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpRotationSetup.GetRecord: " & _
                                          "Error retrieving data from table ""pRotationSetup"": " & _
                                          ex.Message, ex)
        End Try

    End Function

#End Region

#End Region ' Select Commands

    ' Each comma-separated item must be a (possibly qualified, possibly bracketed)
    ' column name, optionally followed by ASC or DESC.
    Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
        ' Each item needs one or more name parts joined by dots, then an optional ASC or DESC in
        ' any letter case. A name part is either bracketed or a run of word characters. For
        ' example "[RotationSetupQuarter] DESC, PlayerID" passes item by item. "PlayerID; x" and
        ' "LEN(RotationNote)" fail, because semicolons and parentheses fit neither form. A bare
        ' number such as "2 DESC" also passes, since digits count as word characters.
        Dim rxItem As New Regex("^\s*(\[[^\]]+\]|\w+)(\s*\.\s*(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?\s*$", _
                                RegexOptions.IgnoreCase)
        ' Without this test the Split below would raise a NullReferenceException instead of this
        ' message.
        If strOrderBy Is Nothing Then
            Throw New ApplicationException("Invalid order by clause.")
        End If
        ' Every comma starts a new item, so an empty string, a trailing comma as in "PlayerID," or
        ' a doubled comma gives an empty item that fails the pattern. A bracketed name that holds
        ' a comma is split in two and rejected as well.
        For Each strItem As String In strOrderBy.Split(","c)
            If Not rxItem.IsMatch(strItem) Then
                Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            End If
        Next
    End Sub

End Class
