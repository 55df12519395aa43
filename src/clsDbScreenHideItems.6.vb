Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Partial Friend NotInheritable Class clsDbScreenHideItems

#Region "Methods"

#Region "Typed Dataset Table"

    ''' <summary>Returns a populated, filled data table (no WHERE clause).</summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <returns>Typed data table of table data.</returns>
    ''' <remarks>No WHERE clause is applied.</remarks>
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As clsDtScreenHideItems

        ' This method takes no filter, so every row in the table comes back. On success the result
        ' is never Nothing, and an empty table gives a table with no rows. When stTransaction is
        ' given it must belong to scConnection.
        Try
            ' Create the SQL statement
            Dim strSQL As String = _
            "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
             "FROM [ScreenHideItems]"

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new data table
                    Dim dtScreenHideItems As New clsDtScreenHideItems

                    ' Fill the data table
                    da.Fill(dtScreenHideItems)

                    ' Return this filled data table
                    Return dtScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it is not wrapped as an
            ' ApplicationException below. This Catch must stay ahead of the general one, which
            ' would also match it.
            Throw
        Catch ex As Exception
            ' The original exception is kept as the inner exception. A SqlException, including one
            ' from the 5-second command timeout, can still be read from InnerException.
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataTable: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Returns a populated, filled and sorted data table (no WHERE clause).</summary>
    ''' <param name="strOrderBy">The ORDER BY clause without the term "Order By", e.g. 
    '''   "OrderDate DESC".</param>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <returns>Typed data table of table data.</returns>
    ''' <remarks>No WHERE clause is applied.</remarks>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As clsDtScreenHideItems

        ' The sort text is checked by SafeOrderBy while the SQL string is built, before the
        ' command is created. A rejected clause therefore raises inside this Try.
        Try
            ' Create the SQL statement
            Dim strSQL As String = _
            "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
             "FROM [ScreenHideItems]" & If(String.IsNullOrEmpty(strOrderBy), "", " ORDER BY " & SafeOrderBy(strOrderBy))

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new data table
                    Dim dtScreenHideItems As New clsDtScreenHideItems

                    ' Fill the data table
                    da.Fill(dtScreenHideItems)

                    ' Return this filled data table
                    Return dtScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Must stay before the general Catch for the same reason as in GetDataTable.
            Throw
        Catch ex As Exception
            ' A rejected ORDER BY clause also ends up here, wrapped, with the SafeOrderBy message
            ' as the inner exception.
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataTable: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Returns a populated, filled data table based on the WHERE clause
    '''   of the SqlParameters.</summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <param name="aspParams">A variable number of SqlParameters, each defining
    '''   a WHERE clause item.</param>
    ''' <returns>Typed data table of table data.</returns>
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHideItems

        ' Each parameter becomes one equality term. The parameter name, minus its "@", must be a
        ' column of ScreenHideItems, or the query fails on the server and is wrapped below.
        Try
            ' Create a list to store the parameter names in
            Dim lsParams As New List(Of String)

            ' Create the basic SQL statement
            Dim strSQL As String = _
            "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
             "FROM [ScreenHideItems]"

            ' Add the parameters to the strSQL string
            For Each spParam In aspParams

                ' Check this parameter has a leading "@" in name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The name must start with "@" because the column name is made by trimming "@"
                    ' characters from both ends of it. "@TemplateID" becomes "[TemplateID] =
                    ' @TemplateID". The check runs before any command exists, and the outer Catch
                    ' wraps this exception as well.
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. " & _
                      "Parameter: " & spParam.ParameterName)
                End If

                ' Add the parameter to our list, e.g. "[ParamName] = @ParamName"
                lsParams.Add("[" & spParam.ParameterName.Trim("@"c) & _
                  "] = " & spParam.ParameterName)

            Next

            ' Add the array elements to the WHERE clause
            If lsParams.Count > 0 Then
                ' Conditions are joined with AND, so a row must match every parameter. Two
                ' parameters give "WHERE [TemplateID] = @TemplateID AND [Hidden] = @Hidden". With
                ' no parameters, no WHERE is added and every row comes back. These same
                ' SqlParameter objects are then added to the command, and ADO.NET allows a
                ' parameter in only one collection at a time.
                strSQL &= " WHERE " & Join(lsParams.ToArray, " AND ")
            End If

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Add the parameter array to the command object
                cmd.Parameters.AddRange(aspParams)

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new data table
                    Dim dtScreenHideItems As New clsDtScreenHideItems

                    ' Fill the dataset
                    da.Fill(dtScreenHideItems)

                    ' Return this filled data table
                    Return dtScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataTable: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Returns a populated, filled and sorted data table based on the
    '''   WHERE clause of the SqlParameters.</summary>
    ''' <param name="strOrderBy">The ORDER BY clause without the term "Order By", e.g. 
    '''   "OrderDate DESC".</param>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <param name="aspParams">A variable number of SqlParameters, each defining
    '''   a WHERE clause item.</param>
    ''' <returns>Typed data table of table data.</returns>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHideItems

        ' WHERE terms are built as in the filtered GetDataTable, and the sort clause is checked
        ' only after all parameter names have passed.
        Try
            ' Create a list to store the parameter names in
            Dim lsParams As New List(Of String)

            ' Create the basic SQL statement
            Dim strSQL As String = _
            "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
             "FROM [ScreenHideItems]"

            ' Add the parameters to the strSQL string
            For Each spParam In aspParams

                ' Check this parameter has a leading "@" in name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Thrown before SafeOrderBy runs, so a bad parameter name is reported even
                    ' when the sort clause is also invalid.
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. " & _
                      "Parameter: " & spParam.ParameterName)
                End If

                ' Add the parameter to our list, e.g. "[ParamName] = @ParamName"
                lsParams.Add("[" & spParam.ParameterName.Trim("@"c) & _
                  "] = " & spParam.ParameterName)

            Next

            ' Add the array elements to the WHERE clause
            If lsParams.Count > 0 Then
                ' A DBNull value is compared with "=", which matches no NULL column under the
                ' default ANSI_NULLS setting.
                strSQL &= " WHERE " & Join(lsParams.ToArray, " AND ")
            End If

            ' Add the ORDER BY clause without the term Order By
            If Not String.IsNullOrEmpty(strOrderBy) Then strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Add the parameter array to the command object
                cmd.Parameters.AddRange(aspParams)

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new data table
                    Dim dtScreenHideItems As New clsDtScreenHideItems

                    ' Fill the dataset
                    da.Fill(dtScreenHideItems)

                    ' Return this filled data table
                    Return dtScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is not wrapped.
            Throw
        Catch ex As Exception
            ' Errors from parameter names, the sort clause and the query all arrive here with the
            ' original exception as inner exception.
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataTable: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Returns a populated, filled data table based on the WHERE clause
    '''   of the SqlParameters. All string comparisons are treated as LIKE
    '''   clauses.</summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <param name="aspParams">A variable number of SqlParameters, each defining
    '''   a WHERE clause item.</param>
    ''' <returns>Typed data table of table data.</returns>
    Friend Shared Function GetDataTableLike( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHideItems

        ' The match type is chosen per parameter from the runtime type of its Value, not from its
        ' SqlDbType.
        Try
            ' Create a list to store the parameter names in
            Dim lsParams As New List(Of String)

            ' Create the basic SQL statement
            Dim strSQL As String = _
            "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
             "FROM [ScreenHideItems]"

            ' Add the parameters to the strSQL string
            For Each spParam In aspParams

                ' Check this parameter has a leading "@" in name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The "@" check runs before the String test, so a badly named parameter is
                    ' rejected whatever its value.
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. " & _
                      "Parameter: " & spParam.ParameterName)
                End If

                ' Check parameter type
                If TypeOf spParam.Value Is String Then
                    ' Create LIKE comparison for strings
                    lsParams.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] LIKE " & spParam.ParameterName)
                Else
                    ' Add the parameter to our list, e.g. "[ParamName] = @ParamName"
                    lsParams.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] = " & spParam.ParameterName)
                End If


            Next

            ' Add the array elements to the WHERE clause
            If lsParams.Count > 0 Then
                ' A parameter becomes a LIKE term only when its Value is a String. Any other
                ' value, including DBNull, keeps "=". No wildcards are added here, so a prefix
                ' match needs a value such as "abc%" from the caller. The characters %, _ and [ in
                ' a string value act as pattern characters.
                strSQL &= " WHERE " & Join(lsParams.ToArray, " AND ")
            End If

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Add the parameter array to the command object
                cmd.Parameters.AddRange(aspParams)

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new data table
                    Dim dtScreenHideItems As New clsDtScreenHideItems

                    ' Fill the dataset
                    da.Fill(dtScreenHideItems)

                    ' Return this filled data table
                    Return dtScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataTable: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Returns a populated, filled data table based on the WHERE clause
    '''   of the SqlParameters. All string comparisons are treated as LIKE
    '''   clauses.</summary>
    ''' <param name="strOrderBy">The ORDER BY clause without the term "Order By", e.g. 
    '''   "OrderDate DESC".</param>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <param name="aspParams">A variable number of SqlParameters, each defining
    '''   a WHERE clause item.</param>
    ''' <returns>Typed data table of table data.</returns>
    Friend Shared Function GetDataTableLikeSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHideItems

        ' Combines the LIKE filtering of GetDataTableLike with a checked ORDER BY clause. This
        ' function is not declared Overloads, unlike the others.
        Try
            ' Create a list to store the parameter names in
            Dim lsParams As New List(Of String)

            ' Create the basic SQL statement
            Dim strSQL As String = _
            "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
             "FROM [ScreenHideItems]"

            ' Add the parameters to the strSQL string
            For Each spParam In aspParams

                ' Check this parameter has a leading "@" in name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The name must start with "@" because the column name is derived by trimming
                    ' "@" from both ends.
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. " & _
                      "Parameter: " & spParam.ParameterName)
                End If

                ' Check parameter type
                If TypeOf spParam.Value Is String Then
                    ' Create LIKE comparison for strings
                    lsParams.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] LIKE " & spParam.ParameterName)
                Else
                    ' Add the parameter to our list, e.g. "[ParamName] = @ParamName"
                    lsParams.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] = " & spParam.ParameterName)
                End If


            Next

            ' Add the array elements to the WHERE clause
            If lsParams.Count > 0 Then
                ' WHERE terms follow the same String/LIKE rule as GetDataTableLike. The ORDER BY
                ' text is checked and appended after the WHERE clause, so the sort applies only to
                ' the matching rows.
                strSQL &= " WHERE " & Join(lsParams.ToArray, " AND ")
            End If

            ' Add the ORDER BY clause without the term Order By
            If Not String.IsNullOrEmpty(strOrderBy) Then strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Add the parameter array to the command object
                cmd.Parameters.AddRange(aspParams)

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new data table
                    Dim dtScreenHideItems As New clsDtScreenHideItems

                    ' Fill the dataset
                    da.Fill(dtScreenHideItems)

                    ' Return this filled data table
                    Return dtScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is not wrapped.
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataTable: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

#Region "Primary Key Methods"

    ''' <summary>Returns a populated, filled, data table based on the Primary Key.
    '''   </summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <param name="guidItemID">The Primary Key value.</param>
    ''' <returns>A populated, filled data table.</returns>
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal guidItemID As System.Guid) As clsDtScreenHideItems

        ' The Guid is bound with AddWithValue, which gives a uniqueidentifier parameter. A key
        ' with no matching row returns an empty table, not an error.
        Try
            ' Create the SQL statement
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems] " & _
                "WHERE [ItemID] = @ItemID"

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Add the parameters collection to the command object
                cmd.Parameters.AddWithValue("@ItemID", guidItemID)

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new data table
                    Dim dtScreenHideItems As New clsDtScreenHideItems

                    ' Fill the dataset
                    da.Fill(dtScreenHideItems)

                    ' Return the populated dataset
                    Return dtScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is not wrapped.
            Throw
        Catch ex As Exception
            ' A missing row does not reach this Catch; only command or connection errors do.
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataTable: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Returns a sorted, populated, filled, data table based on the Primary Key.
    '''   </summary>
    ''' <param name="strOrderBy">The ORDER BY clause without the term "Order By", e.g. 
    '''   "OrderDate DESC".</param>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <param name="guidItemID">The Primary Key value.</param>
    ''' <returns>A populated, filled data table.</returns>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal guidItemID As System.Guid) As clsDtScreenHideItems

        ' The WHERE clause is fixed to the key, and the checked sort text is appended after it.
        Try
            ' Create the SQL statement
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems] " & _
                "WHERE [ItemID] = @ItemID " & _
                If(String.IsNullOrEmpty(strOrderBy), "", "ORDER BY " & SafeOrderBy(strOrderBy))

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Add the parameters collection to the command object
                cmd.Parameters.AddWithValue("@ItemID", guidItemID)

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new data table
                    Dim dtScreenHideItems As New clsDtScreenHideItems

                    ' Fill the dataset
                    da.Fill(dtScreenHideItems)

                    ' Return the populated dataset
                    Return dtScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is not wrapped.
            Throw
        Catch ex As Exception
            ' A rejected sort clause arrives here wrapped, since SafeOrderBy runs inside the Try.
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataTable: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

#End Region


#End Region

#Region "Untyped Dataset Table"

    ''' <summary>Returns a populated, filled dataset (no WHERE clause).</summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <returns>Populated dataset of table data.</returns>
    ''' <remarks>No WHERE clause is applied.</remarks>
    Friend Shared Function GetDataSet( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As DataSet

        ' The rows go into a plain DataSet, in a table named "ScreenHideItems", so callers read
        ' Tables("ScreenHideItems"). Column types come from the result set rather than from
        ' clsDtScreenHideItems.
        Try
            ' Create the SQL statement
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems]"

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new dataset
                    Dim dsScreenHideItems As New DataSet

                    ' Fill the dataset
                    da.Fill(dsScreenHideItems, "ScreenHideItems")

                    ' Return the populated dataset
                    Return dsScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is not wrapped.
            Throw
        Catch ex As Exception
            ' This message names GetDataSet, so DataSet errors can be told apart from the
            ' typed-table ones.
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataSet: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Returns a sorted, populated, filled dataset (no WHERE clause).</summary>
    ''' <param name="strOrderBy">The ORDER BY clause without the term "Order By", e.g. 
    '''   "OrderDate DESC".</param>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <returns>Populated dataset of table data.</returns>
    ''' <remarks>No WHERE clause is applied.</remarks>
    Friend Shared Function GetDataSetSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As DataSet

        ' The same query as GetDataTableSort, returned as an untyped DataSet with a table named
        ' "ScreenHideItems".
        Try
            ' Create the SQL statement
            Dim strSQL As String = _
                "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
                "FROM [ScreenHideItems] " & _
                If(String.IsNullOrEmpty(strOrderBy), "", "ORDER BY " & SafeOrderBy(strOrderBy))

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new dataset
                    Dim dsScreenHideItems As New DataSet

                    ' Fill the dataset
                    da.Fill(dsScreenHideItems, "ScreenHideItems")

                    ' Return the populated dataset
                    Return dsScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is not wrapped.
            Throw
        Catch ex As Exception
            ' A rejected sort clause arrives here wrapped, with the SafeOrderBy message inside.
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataSet: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Returns a populated, filled dataset based on the
    '''   WHERE clause of the SqlParameters.</summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <param name="aspParams">A variable number of SqlParameters, each defining
    '''   a WHERE clause item.</param>
    ''' <returns>Populated dataset of table data.</returns>
    Friend Shared Function GetDataSet( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As DataSet

        ' Equality filtering as in the filtered GetDataTable, filled into a DataSet table named
        ' "ScreenHideItems".
        Try

            ' Create a list to store the parameter names in
            Dim lsParams As New List(Of String)

            ' Create the basic SQL statement
            Dim strSQL As String = _
            "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
             "FROM [ScreenHideItems]"

            ' Add the parameters to the strSQL string
            For Each spParam In aspParams

                ' Check this parameter has a leading "@" in name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The column name comes from trimming "@" from the parameter name, so the "@"
                    ' must be present.
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. " & _
                      "Parameter: " & spParam.ParameterName)
                End If

                ' Add the parameter to our list, e.g. "[ParamName] = @ParamName"
                lsParams.Add("[" & spParam.ParameterName.Trim("@"c) & _
                  "] = " & spParam.ParameterName)

            Next

            ' Add the array elements to the WHERE clause
            If lsParams.Count > 0 Then
                ' Terms are joined with AND. With no parameters, no WHERE is added and every row
                ' is returned.
                strSQL &= " WHERE " & Join(lsParams.ToArray, " AND ")
            End If

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Add the parameter array to the command object
                cmd.Parameters.AddRange(aspParams)

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new dataset
                    Dim dsScreenHideItems As New DataSet

                    ' Fill the dataset
                    da.Fill(dsScreenHideItems, "ScreenHideItems")

                    ' Return the populated dataset
                    Return dsScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is not wrapped.
            Throw
        Catch ex As Exception
            ' The original exception stays available as InnerException.
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataSet: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Returns a sorted, populated, filled dataset based on the
    '''   WHERE clause of the SqlParameters.</summary>
    ''' <param name="strOrderBy">The ORDER BY clause without the term "Order By", e.g. 
    '''   "OrderDate DESC".</param>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <param name="aspParams">A variable number of SqlParameters, each defining
    '''   a WHERE clause item.</param>
    ''' <returns>Populated dataset of table data.</returns>
    Friend Shared Function GetDataSetSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As DataSet

        ' Equality filtering followed by a checked ORDER BY clause, filled into a DataSet.
        Try

            ' Create a list to store the parameter names in
            Dim lsParams As New List(Of String)

            ' Create the basic SQL statement
            Dim strSQL As String = _
            "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
             "FROM [ScreenHideItems]"

            ' Add the parameters to the strSQL string
            For Each spParam In aspParams

                ' Check this parameter has a leading "@" in name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Thrown before the sort clause is checked, so a bad name is reported first.
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. " & _
                      "Parameter: " & spParam.ParameterName)
                End If

                ' Add the parameter to our list, e.g. "[ParamName] = @ParamName"
                lsParams.Add("[" & spParam.ParameterName.Trim("@"c) & _
                  "] = " & spParam.ParameterName)

            Next

            ' Add the array elements to the WHERE clause
            If lsParams.Count > 0 Then
                ' The ORDER BY text is appended after the WHERE terms, and is checked only once
                ' every parameter name has passed.
                strSQL &= " WHERE " & Join(lsParams.ToArray, " AND ")
            End If

            ' Add the ORDER BY clause without the term Order By
            If Not String.IsNullOrEmpty(strOrderBy) Then strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Add the parameter array to the command object
                cmd.Parameters.AddRange(aspParams)

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new dataset
                    Dim dsScreenHideItems As New DataSet

                    ' Fill the dataset
                    da.Fill(dsScreenHideItems, "ScreenHideItems")

                    ' Return the populated dataset
                    Return dsScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is not wrapped.
            Throw
        Catch ex As Exception
            ' Parameter, sort-clause and query errors all arrive here wrapped.
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataSet: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Returns a populated, filled dataset based on the
    '''   WHERE clause of the SqlParameters. All string comparisons are
    '''   treated as LIKE clauses.</summary>
    ''' <param name="scConnection">The SQL connection to use.</param>
    ''' <param name="stTransaction">The SQL transaction to run under.</param>
    ''' <param name="aspParams">A variable number of SqlParameters, each defining
    '''   a WHERE clause item.</param>
    ''' <returns>Populated dataset of table data.</returns>
    Friend Shared Function GetDataSetLike( _
      ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction, _
      ByVal ParamArray aspParams() As SqlParameter) As DataSet

        ' String values become LIKE terms and all other values use "=", filled into a DataSet
        ' table named "ScreenHideItems".
        Try

            ' Create a list to store the parameter names in
            Dim lsParams As New List(Of String)

            ' Create the basic SQL statement
            Dim strSQL As String = _
            "SELECT [ItemID], [TemplateID], [EndPoint], [Hidden] " & _
             "FROM [ScreenHideItems]"

            ' Add the parameters to the strSQL string
            For Each spParam In aspParams

                ' Check this parameter has a leading "@" in name
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The "@" check runs before the String test, whatever the value.
                    Throw New ApplicationException( _
                      "Parameter name missing leading '@'. " & _
                      "Parameter: " & spParam.ParameterName)
                End If

                ' Check parameter type
                If TypeOf spParam.Value Is String Then
                    ' Create LIKE comparison for strings
                    lsParams.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] LIKE " & spParam.ParameterName)
                Else
                    ' Add the parameter to our list, e.g. "[ParamName] = @ParamName"
                    lsParams.Add("[" & spParam.ParameterName.Trim("@"c) & _
                      "] = " & spParam.ParameterName)
                End If

            Next

            ' Add the array elements to the WHERE clause
            If lsParams.Count > 0 Then
                ' LIKE and "=" terms are joined with AND. Wildcards in string values are up to the
                ' caller.
                strSQL &= " WHERE " & Join(lsParams.ToArray, " AND ")
            End If

            ' Create the command object
            Using cmd As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Set command timeout
                cmd.CommandTimeout = 5

                ' Add the parameter array to the command object
                cmd.Parameters.AddRange(aspParams)

                ' Create the data adapter, and fill table
                Using da As New SqlDataAdapter(cmd)

                    ' Create a new dataset
                    Dim dsScreenHideItems As New DataSet

                    ' Fill the dataset
                    da.Fill(dsScreenHideItems, "ScreenHideItems")

                    ' Return the populated dataset
                    Return dsScreenHideItems

                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Kept ahead of the general Catch so a thread abort is not wrapped.
            Throw
        Catch ex As Exception
            ' The original exception stays available as InnerException.
            Throw New ApplicationException( _
              "clsDbScreenHideItems.GetDataSet: Error retrieving data from table " & _
              """ScreenHideItems"": " & ex.Message, ex)
        End Try
    End Function

#End Region

    ''' <summary>Checks that an ORDER BY clause names only this table's columns,
    '''   each optionally followed by ASC or DESC.</summary>
    ''' <param name="strOrderBy">The ORDER BY clause without the term "Order By".</param>
    ''' <returns>The clause, unchanged.</returns>
    Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String

        ' Leave an empty clause as it is; the callers then leave the ORDER BY out
        If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy

        ' The columns that may be sorted on
        Dim astrColumns() As String = {"ItemID", "TemplateID", "EndPoint", "Hidden"}

        ' Check each item of the clause
        For Each strItem In strOrderBy.Split(","c)
            ' Commas separate sort items, and spaces or tabs separate words within an item, with
            ' runs of blanks dropped. " TemplateID   DESC" therefore gives the two words
            ' "TemplateID" and "DESC". A line break is not a separator, so "ItemID" followed by a
            ' line break and "DESC" stays one word and is rejected.
            Dim astrWords() As String = strItem.Split(New Char() {" "c, ControlChars.Tab}, _
              StringSplitOptions.RemoveEmptyEntries)
            ' An item passes only if it is one or two words: a listed column name, then optionally
            ' ASC or DESC. The column name is matched without regard to case, and surrounding
            ' square brackets are ignored. "templateid desc" and "[Hidden]" pass. "ItemID DESC
            ' DESC" fails, and so does the empty item left by a trailing comma in "ItemID,".
            Dim blnValid As Boolean = astrWords.Length >= 1 AndAlso astrWords.Length <= 2 AndAlso _
              astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) AndAlso _
              (astrWords.Length = 1 OrElse _
               String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
               String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase))
            ' Checking stops at the first bad item, and the whole clause is rejected, even if
            ' earlier items were valid.
            If Not blnValid Then
                ' Every caller runs this inside its own Try block. The caller therefore receives a
                ' second ApplicationException wrapping this one, and this message is its inner
                ' exception.
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next

        ' The text comes back exactly as given, including brackets, case and spacing. The checks
        ' above only accept or reject it and rewrite nothing.
        Return strOrderBy
    End Function

#End Region

End Class
