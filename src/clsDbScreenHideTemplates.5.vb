Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbScreenHideTemplates
#Region "GetDataSet"

#Region "GetDataSetLike"

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns a DataSet of the required records from the table
  '''   [ScreenHideTemplates], where all the supplied parameters match
  '''   using a LIKE comparison.
  '''   </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="aspParams">Parameters to query against (ParameterName, Value)</param>
  ''' <returns>A (possibly empty) DataSet</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As DataSet
    Try
      Dim alParamVals As New List(Of String)
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
      For Each sp As SqlParameter In aspParams
        ' The parameter name doubles as the column name. For example, "@TemplateName" with the
        ' value "Test%" becomes "[TemplateName] LIKE @TemplateName". A name without "@" is
        ' rejected before any SQL runs.
        If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' Only the runtime type of Value decides the operator. A Nothing or DBNull value is not a
        ' String, so it takes the "=" branch, which under SQL Server's default ANSI_NULLS never
        ' matches a NULL column.
        If TypeOf (sp.Value) Is String Then
          ' String values use LIKE, so the caller can pass % and _ wildcards. Square brackets in
          ' the text also act as LIKE pattern characters.
          alParamVals.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
        Else
          alParamVals.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next
      ' With no parameters there is no WHERE clause, so the whole table is returned.
      If alParamVals.Count > 0 Then
        ' Terms are joined with AND, so every parameter must match. Two parameters give "WHERE
        ' [TemplateName] LIKE @TemplateName AND [TemplateSortOrder] = @TemplateSortOrder".
        sql &= " WHERE " & Join(alParamVals.ToArray(), " AND ")
      End If

      Using scCommand As New SqlCommand(sql, scConnection)
        ' A query running longer than five seconds throws, and the Catch below reports it as an
        ' ApplicationException.
        scCommand.CommandTimeout = 5
        ' These are the caller's own parameter objects. ADO.NET rejects a SqlParameter already
        ' held by another command's collection, so pass new ones on every call.
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New DataSet
          ' The DataSet table is named "ScreenHideTemplates". With no matching rows the table is
          ' still present but empty.
          sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
          Return dsDataSet
        End Using ' sdaAdapter
      End Using ' scCommand

    Catch exThreadAbort As System.Threading.ThreadAbortException
      ' Rethrown as is so that a thread abort is not wrapped into an ApplicationException by the
      ' next Catch.
      Throw

    Catch excError As Exception
      ' The original exception is kept as InnerException, which preserves its type and stack
      ' trace.
      Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns a DataSet of the required records from the table
  '''   [ScreenHideTemplates], where all the supplied parameters match
  '''   using a LIKE comparison, and the records are sorted as specified.
  '''   </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="aspParams">Parameters to query against (ParameterName, Value)</param>
  ''' <returns>A (possibly empty) DataSet</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As DataSet
    Try
      Dim alParamVals As New List(Of String)
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        If TypeOf (sp.Value) Is String Then
          alParamVals.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
        Else
          alParamVals.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next
      If alParamVals.Count > 0 Then
        sql &= " WHERE " & Join(alParamVals.ToArray(), " AND ")
      End If
      ' CheckOrderBy runs inside the Try, so a rejected clause reaches the caller wrapped like a
      ' database error, and no query is sent.
      sql &= " ORDER BY " & CheckOrderBy(strOrderBy)
      Using scCommand As New SqlCommand(sql, scConnection)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New DataSet
          sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
          Return dsDataSet
        End Using ' sdaAdapter
      End Using ' scCommand

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

#End Region ' GetDataSetLike

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns a DataSet of the required records from the table
  '''   [ScreenHideTemplates].
  '''   </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="guidTemplateID">Field value to match</param>
  ''' <returns>A (possibly empty) DataSet</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidTemplateID As System.Guid) As DataSet
    Try
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"
      Using scCommand As New SqlCommand(sql, scConnection)
        scCommand.CommandTimeout = 5
        ' AddWithValue infers uniqueidentifier from the Guid. Guid.Empty is sent as an actual
        ' value, not as NULL.
        scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New DataSet
          sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
          Return dsDataSet
        End Using ' sdaAdapter
      End Using ' scCommand

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns a DataSet of the required records from the table
  '''   [ScreenHideTemplates], sorted as specified.
  '''   </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="guidTemplateID">Field value to match</param>
  ''' <returns>A (possibly empty) DataSet</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidTemplateID As System.Guid) As DataSet
    Try
      ' Sorting applies only to the rows that match this TemplateID.
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID ORDER BY " & CheckOrderBy(strOrderBy)
      Using scCommand As New SqlCommand(sql, scConnection)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New DataSet
          sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
          Return dsDataSet
        End Using ' sdaAdapter
      End Using ' scCommand

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetDataSet: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns a DataSet of the required records from the table
  '''   [ScreenHideTemplates].
  '''   </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <returns>A (possibly empty) DataSet</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidTemplateID As System.Guid) As DataSet
    Try
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] WHERE [TemplateID] = @TemplateID"
      Using scCommand As New SqlCommand(sql, scConnection)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New DataSet
          sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
          Return dsDataSet
        End Using ' sdaAdapter
      End Using ' scCommand

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetRecord: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns a DataSet of the required records from the table
  '''   [ScreenHideTemplates], where all the supplied parameters match
  '''   exactly.
  '''   </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="aspParams">Parameters to query against (ParameterName, Value)</param>
  ''' <returns>A (possibly empty) DataSet</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As DataSet
    Try
      Dim alParamVals As New List(Of String)
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' Strings are compared with "=" here, so % and _ in a value are literal characters, unlike
        ' in the Like variants.
        alParamVals.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
      Next
      If alParamVals.Count > 0 Then
        sql &= " WHERE " & Join(alParamVals.ToArray(), " AND ")
      End If

      Using scCommand As New SqlCommand(sql, scConnection)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New DataSet
          sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
          Return dsDataSet
        End Using ' sdaAdapter
      End Using ' scCommand

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetRecord: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns a DataSet of the required records from the table
  '''   [ScreenHideTemplates], where all the supplied parameters match
  '''   using a LIKE comparison.
  '''   </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="aspParams">Parameters to query against (ParameterName, Value)</param>
  ''' <returns>A (possibly empty) DataSet</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As DataSet
    Try
      Dim alParamVals As New List(Of String)
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        If TypeOf (sp.Value) Is String Then
          alParamVals.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
        Else
          alParamVals.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next
      If alParamVals.Count > 0 Then
        sql &= " WHERE " & Join(alParamVals.ToArray(), " AND ")
      End If

      Using scCommand As New SqlCommand(sql, scConnection)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Dim dsDataSet As New DataSet
          sdaAdapter.Fill(dsDataSet, "ScreenHideTemplates")
          Return dsDataSet
        End Using ' sdaAdapter
      End Using ' scCommand

    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetRecord: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

#End Region ' GetDataSet

#Region "GetDataRow"

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns the first row of the table, or Nothing if the table is empty.
  ''' </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="stTransaction">The SQL Transaction to enrol in (may be Nothing)</param>
  ''' <returns>A DataRow or Nothing</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataRow( _
                        ByVal scConnection As SqlConnection, _
                        ByVal stTransaction As SqlTransaction _
                        ) As clsDrScreenHideTemplates
    ' Preset so that an empty result returns Nothing rather than a row.
    GetDataRow = Nothing
    Try
      ' With no WHERE and no ORDER BY, which row comes first is up to the server and may differ
      ' between calls.
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
      ' The transaction may be Nothing. When the connection has a pending local transaction, the
      ' command must be given it, or execution throws.
      Using scCommand As New SqlCommand(sql, scConnection, stTransaction)
        scCommand.CommandTimeout = 5

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtgDataTable As New clsDtScreenHideTemplates
            sdaAdapter.Fill(dtgDataTable)
            If dtgDataTable.Rows.Count > 0 Then
              ' The cast holds only while clsDtScreenHideTemplates creates its rows as
              ' clsDrScreenHideTemplates. Otherwise the InvalidCastException is wrapped below.
              GetDataRow = CType(dtgDataTable.Rows(0), clsDrScreenHideTemplates)
            End If
          End Using ' dtgDataTable
        End Using ' sdaAdapter
      End Using ' scCommand
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns the first row matching all the given parameters, or Nothing if no 
  '''   records were found.
  ''' </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="stTransaction">The SQL Transaction to enrol in (may be Nothing)</param>
  ''' <param name="aspParams">Parameters to query against (ParameterName, Value)</param>
  ''' <returns>A DataRow or Nothing</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataRow( _
                        ByVal scConnection As SqlConnection, _
                        ByVal stTransaction As SqlTransaction, _
                        ByVal ParamArray aspParams As SqlParameter()) As clsDrScreenHideTemplates
    GetDataRow = Nothing
    Try
      Dim alParamVals As New List(Of String)
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' Exact match even for strings. GetDataRowLike is the variant that treats string values as
        ' LIKE patterns.
        alParamVals.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
      Next
      If alParamVals.Count > 0 Then
        sql &= " WHERE " & Join(alParamVals.ToArray(), " AND ")
      End If

      Using scCommand As New SqlCommand(sql, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtgDataTable As New clsDtScreenHideTemplates
            sdaAdapter.Fill(dtgDataTable)
            If dtgDataTable.Rows.Count > 0 Then
              ' With several matches only the first is returned, and without ORDER BY which one
              ' that is is up to the server.
              GetDataRow = CType(dtgDataTable.Rows(0), clsDrScreenHideTemplates)
            End If
          End Using ' dtgDataTable
        End Using ' sdaAdapter
      End Using ' scCommand
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns the first row matching all the given parameters using LIKE, or 
  '''   Nothing if no records were found.
  ''' </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="stTransaction">The SQL Transaction to enrol in (may be Nothing)</param>
  ''' <param name="aspParams">Parameters to query against (ParameterName, Value)</param>
  ''' <returns>A DataRow or Nothing</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataRowLike( _
                        ByVal scConnection As SqlConnection, _
                        ByVal stTransaction As SqlTransaction, _
                        ByVal ParamArray aspParams As SqlParameter()) As clsDrScreenHideTemplates
    GetDataRowLike = Nothing
    Try
      Dim alParamVals As New List(Of String)
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
      For Each sp As SqlParameter In aspParams
        If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' The same operator choice as in GetDataSetLike: strings use LIKE, and every other value,
        ' including DBNull, uses "=".
        If TypeOf (sp.Value) Is String Then
          alParamVals.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
        Else
          alParamVals.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next
      If alParamVals.Count > 0 Then
        sql &= " WHERE " & Join(alParamVals.ToArray(), " AND ")
      End If

      Using scCommand As New SqlCommand(sql, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddRange(aspParams)

        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtgDataTable As New clsDtScreenHideTemplates
            sdaAdapter.Fill(dtgDataTable)
            If dtgDataTable.Rows.Count > 0 Then
              ' Several rows can match a pattern, but only the first is returned, in the server's
              ' unspecified order.
              GetDataRowLike = CType(dtgDataTable.Rows(0), clsDrScreenHideTemplates)
            End If
          End Using ' dtgDataTable
        End Using ' sdaAdapter
      End Using ' scCommand
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns one row matching the primary key, or Nothing if the record does not 
  '''   exist.
  ''' </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="stTransaction">The SQL Transaction to enrol in (may be Nothing)</param>
  ''' <param name="guidTemplateID">Field search condition</param>
  ''' <returns>A DataRow or Nothing</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataRow( _
                        ByVal scConnection As SqlConnection, _
                        ByVal stTransaction As SqlTransaction, _
                        ByVal guidTemplateID As System.Guid _
                        ) As clsDrScreenHideTemplates
    GetDataRow = Nothing
    Try
      Dim sql As String = _
              "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] " & _
              "FROM [ScreenHideTemplates] " & _
              "WHERE [TemplateID] = @TemplateID"
      Using scCommand As SqlCommand = New SqlCommand(sql, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.AddWithValue("@TemplateID", guidTemplateID)
        Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
          Using dtgDataTable As clsDtScreenHideTemplates = New clsDtScreenHideTemplates
            sdaAdapter.Fill(dtgDataTable)
            If dtgDataTable.Rows.Count > 0 Then
              GetDataRow = CType(dtgDataTable.Rows(0), clsDrScreenHideTemplates)
            End If
          End Using ' dtgDataTable
        End Using ' sdaAdapter
      End Using ' scCommand
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetDataRow: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

#End Region ' GetDataRow

#Region "GetDataTable"

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns a (possibly empty) collection of [ScreenHideTemplates] records.
  ''' </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="stTransaction">The SQL Transaction to enrol in (may be Nothing)</param>
  ''' <returns>A (possibly empty) ScreenHideTemplatesDataTable object</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataTable( _
                       ByVal scConnection As SqlConnection, _
                       ByVal stTransaction As SqlTransaction _
                       ) As clsDtScreenHideTemplates

    Try
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates]"
      Using scCommand As SqlCommand = New SqlCommand(sql, scConnection, stTransaction)
        scCommand.CommandTimeout = 5

        Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
          ' Not in a Using block because the table is returned; the caller owns it and disposes
          ' it.
          Dim dtgDataTable As New clsDtScreenHideTemplates
          sdaAdapter.Fill(dtgDataTable)
          Return dtgDataTable
        End Using ' sdaAdapter
      End Using ' scCommand
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Returns a (possibly empty) collection of [ScreenHideTemplates] records,
  '''   sorted as specified.
  ''' </summary>
  ''' <param name="scConnection">An open SQL Connection</param>
  ''' <param name="stTransaction">The SQL Transaction to enrol in (may be Nothing)</param>
  ''' <returns>A (possibly empty) ScreenHideTemplatesDataTable object</returns>
  ''' --------------------------------------------------------------------------------
  Friend Shared Function GetDataTableSort( _
                          ByVal strOrderBy As String, _
                          ByVal scConnection As SqlConnection, _
                          ByVal stTransaction As SqlTransaction _
                          ) As clsDtScreenHideTemplates

    Try
      ' There is no WHERE clause, so the whole table is sorted by the checked clause. A rejected
      ' clause is wrapped by the Catch below.
      Dim sql As String = "SELECT [TemplateID], [TemplateName], [TemplateSortOrder] FROM [ScreenHideTemplates] ORDER BY " & CheckOrderBy(strOrderBy)
      Using scCommand As SqlCommand = New SqlCommand(sql, scConnection, stTransaction)
        scCommand.CommandTimeout = 5

        Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
          Dim dtgDataTable As New clsDtScreenHideTemplates
          sdaAdapter.Fill(dtgDataTable)
          Return dtgDataTable
        End Using ' sdaAdapter
      End Using ' scCommand
    Catch exThreadAbort As System.Threading.ThreadAbortException
      Throw

    Catch excError As Exception
      Throw New ApplicationException("clsDbScreenHideTemplates.GetDataTable: Error retrieving data from table ""ScreenHideTemplates"": " & excError.Message, excError)
    End Try
  End Function

  ''' --------------------------------------------------------------------------------
  ''' <summary>
  '''   Accepts a sort clause only if it consists of this table's columns,
  '''   each optionally followed by ASC or DESC.
  ''' </summary>
  ''' <param name="strOrderBy">The sort clause</param>
  ''' <returns>The unchanged sort clause</returns>
  ''' --------------------------------------------------------------------------------
  Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
    ' Checks the clause term by term because it is pasted into the SQL text rather than passed as
    ' a parameter. Example: "TemplateSortOrder DESC, [TemplateName]" passes; "TemplateName, 1"
    ' fails because 1 is not a column.
    Dim astrColumns As String() = {"TemplateID", "TemplateName", "TemplateSortOrder"}
    ' An empty clause or a trailing comma gives an empty term with no words, which fails the check
    ' below. Nothing throws a NullReferenceException, which the caller's Catch wraps.
    For Each strTerm As String In strOrderBy.Split(","c)
      ' Only spaces and tabs separate words. A line break inside a term keeps the words joined, so
      ' the column lookup fails.
      Dim astrWords As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
      Dim blnValid As Boolean = astrWords.Length = 1 OrElse _
        (astrWords.Length = 2 AndAlso _
         (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
          String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)))
      If blnValid Then
        ' Square brackets around the name are optional, and the lookup ignores case, so
        ' "templatename asc" also passes.
        Dim strColumn As String = astrWords(0).TrimStart("["c).TrimEnd("]"c)
        blnValid = Array.Exists(astrColumns, Function(strName) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase))
      End If
      If Not blnValid Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
    Next
    ' The clause goes into the query exactly as given, keeping the caller's brackets and casing.
    Return strOrderBy
  End Function

#End Region ' GetDataTable

End Class ' clsDbScreenHideTemplates (GetData functions)
