Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient
Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpInjury

#Region "   Database Methods   "

#Region "       Select Methods       "

  ''' <summary>Returns data from the table, filtered by the given parameters.</summary>
  ''' <returns>A DataSet.</returns>
  Friend Shared Function GetDataSet( _
                    ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction, _
                    ByVal ParamArray aspParams() As SqlParameter _
                    ) As DataSet

    ' Each parameter name without its at sign is used as a column name, so "@PlayerID" gives
    ' "[PlayerID] = @PlayerID". Conditions are joined with AND, and an empty parameter list adds
    ' no WHERE clause, so every row is returned.
    Try
      'Holds the generated sql command.
      Dim astrWhereList As New List(Of String)

      'The initial sql command.
      Dim strSql As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

      'Add each parameter to the where clause
      For Each p As SqlParameter In aspParams

        'Ensure the parameter is preceded by
        'an at sign (@).
        If Not p.ParameterName.StartsWith("@") Then
          ' The generic catch below wraps this in a second ApplicationException, with this one as
          ' its inner exception.
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
        End If

        're-format the string by adding brackets
        astrWhereList.Add("[" + p.ParameterName.Trim("@"c) + "] = " + p.ParameterName)

      Next p

      'Add the where clause if there are values.
      If astrWhereList.Count > 0 Then _
            strSql += " WHERE " + Join(astrWhereList.ToArray, " AND ")

      'Declare the database helper objects.
      Using sqlCommand As New SqlCommand(strSql, scConnection, stTransaction), _
            sdpDataAdapter As New SqlDataAdapter(sqlCommand)

        'Declare the dataset to return.
        Dim dsDataSet As New DataSet()

        'Add the parameters to the parameters collection.
        sqlCommand.CommandTimeout = 5
        ' A SqlParameter can belong to only one parameter collection at a time, so callers should
        ' build new parameter objects for each call.
        sqlCommand.Parameters.AddRange(aspParams)

        'Fill the dataset with the records.
        sdpDataAdapter.Fill(dsDataSet, "pInjury")

        ' Return the dataset.
        Return dsDataSet

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      ' Rethrown unchanged so the handler below does not wrap a thread abort in an
      ' ApplicationException.
      Throw

    Catch ex As Exception

      ' Every other failure reaches the caller as an ApplicationException with the original as
      ' InnerException. This includes a SqlException from the 5 second command timeout.
      Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Function

  ''' <summary>Returns data from the table, filtered by the given parameters and sorted.</summary>
  ''' <returns>A DataSet.</returns>
  Friend Shared Function GetDataSetSort( _
                    ByVal strOrderBy As String, _
                    ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction, _
                    ByVal ParamArray aspParams() As SqlParameter _
                    ) As DataSet

    ' Filtering works as in GetDataSet. After the check below, strOrderBy is appended to the SQL
    ' text as it stands.
    Try
      'Holds the generated sql command.
      Dim astrWhereList As New List(Of String)

      'The initial sql command.
      Dim strSql As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

      'Add each parameter to the where clause
      For Each p As SqlParameter In aspParams

        'Ensure the parameter is preceded by
        'an at sign (@).
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
        End If

        're-format the string by adding brackets
        astrWhereList.Add("[" + p.ParameterName.Trim("@"c) + "] = " + p.ParameterName)

      Next p

      'Add the where clause if there are values.
      If astrWhereList.Count > 0 Then _
            strSql += " WHERE " + Join(astrWhereList.ToArray, " AND ")

      'Only allow column names and sort directions in the sort clause.
      If Not Regex.IsMatch(strOrderBy, "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
        ' The generic catch below wraps this, so callers receive an ApplicationException, not an
        ' ArgumentException. An empty string fails because the pattern needs at least one
        ' character. A Nothing value makes Regex.IsMatch throw ArgumentNullException, which is
        ' wrapped the same way.
        Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
      End If

      ' Input such as "InjuryDateStart DESC, [PlayerID]" passes the check, but quotes, semicolons,
      ' hyphens, parentheses and other words do not. Column names are not checked against the table, so an
      ' unknown name fails only on the server.
      strSql += " ORDER BY " & strOrderBy

      'Declare the database helper objects.
      Using sqlCommand As New SqlCommand(strSql, scConnection, stTransaction), _
            sdpDataAdapter As New SqlDataAdapter(sqlCommand)

        'Declare the dataset to return.
        Dim dsDataSet As New DataSet()

        'Add the parameters to the parameters collection.
        sqlCommand.CommandTimeout = 5
        sqlCommand.Parameters.AddRange(aspParams)

        'Fill the dataset with the records.
        sdpDataAdapter.Fill(dsDataSet, "pInjury")

        ' Return the dataset.
        Return dsDataSet

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Function

  ''' <summary>Returns data from the table, filtered by the given parameters (strings with LIKE).</summary>
  ''' <returns>A DataSet.</returns>
  Friend Shared Function GetDataSetLike( _
                    ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction, _
                    ByVal ParamArray aspParams() As SqlParameter _
                    ) As DataSet

    ' String values are compared with LIKE, and the caller supplies any wildcards. For example,
    ' "@InjuryNote" with the value "%knee%" matches every note containing "knee". The characters
    ' %, _ and [ in a value act as wildcards.
    Try
      'Holds the generated sql command.
      Dim astrWhereList As New List(Of String)

      'The initial sql command.
      Dim strSql As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

      'Add each parameter to the where clause
      For Each p As SqlParameter In aspParams

        'Ensure the parameter is preceded by
        'an at sign (@).
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
        End If

        'check to see if the parameter is a string
        If TypeOf p.Value Is String Then
          're-format the string by adding brackets
          astrWhereList.Add("[" + p.ParameterName.Trim("@"c) + "] LIKE " + p.ParameterName)
        Else    'all other data types
          're-format the string by adding brackets
          astrWhereList.Add("[" + p.ParameterName.Trim("@"c) + "] = " + p.ParameterName)
        End If 'TypeOf p.Value Is string

      Next p

      'Add the where clause if there are values.
      If astrWhereList.Count > 0 Then _
            strSql += " WHERE " + Join(astrWhereList.ToArray, " AND ")

      'Declare the database helper objects.
      Using sqlCommand As New SqlCommand(strSql, scConnection, stTransaction), _
            sdpDataAdapter As New SqlDataAdapter(sqlCommand)

        'Declare the dataset to return.
        Dim dsDataSet As New DataSet()

        'Add the parameters to the parameters collection.
        sqlCommand.CommandTimeout = 5
        sqlCommand.Parameters.AddRange(aspParams)

        'Fill the dataset with the records.
        sdpDataAdapter.Fill(dsDataSet, "pInjury")

        ' Return the dataset.
        Return dsDataSet

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Function

  ''' <summary>Returns data from the table, filtered by the given parameters (strings with LIKE) and sorted.</summary>
  ''' <returns>A DataSet.</returns>
  Friend Shared Function GetDataSetLikeSort( _
                    ByVal strOrderBy As String, _
                    ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction, _
                    ByVal ParamArray aspParams() As SqlParameter _
                    ) As DataSet

    ' Combines the LIKE filtering of GetDataSetLike with the sort check of GetDataSetSort.
    Try
      'Holds the generated sql command.
      Dim astrWhereList As New List(Of String)

      'The initial sql command.
      Dim strSql As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

      'Add each parameter to the where clause
      For Each p As SqlParameter In aspParams

        'Ensure the parameter is preceded by
        'an at sign (@).
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
        End If

        'check to see if the parameter is a string
        If TypeOf p.Value Is String Then
          're-format the string by adding brackets
          astrWhereList.Add("[" + p.ParameterName.Trim("@"c) + "] LIKE " + p.ParameterName)
        Else    'all other data types
          're-format the string by adding brackets
          astrWhereList.Add("[" + p.ParameterName.Trim("@"c) + "] = " + p.ParameterName)
        End If 'TypeOf p.Value Is string

      Next p

      'Add the where clause if there are values.
      If astrWhereList.Count > 0 Then _
            strSql += " WHERE " + Join(astrWhereList.ToArray, " AND ")

      'Only allow column names and sort directions in the sort clause.
      If Not Regex.IsMatch(strOrderBy, "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
        Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
      End If

      strSql += " ORDER BY " & strOrderBy

      'Declare the database helper objects.
      Using sqlCommand As New SqlCommand(strSql, scConnection, stTransaction), _
            sdpDataAdapter As New SqlDataAdapter(sqlCommand)

        'Declare the dataset to return.
        Dim dsDataSet As New DataSet()

        'Add the parameters to the parameters collection.
        sqlCommand.CommandTimeout = 5
        sqlCommand.Parameters.AddRange(aspParams)

        'Fill the dataset with the records.
        sdpDataAdapter.Fill(dsDataSet, "pInjury")

        ' Return the dataset.
        Return dsDataSet

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Function

  ''' <summary>Returns data given an ID.</summary>
  ''' <param name="guidInjuryID">The ID of the record to get.</param>
  ''' <returns>A DataSet.</returns>
  ''' <remarks>The SqlTransaction argument may be Nothing if no transaction is desired.</remarks>
  Friend Shared Function GetDataSet( _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction, _
                  ByVal guidInjuryID As Guid) As DataSet

    ' When no row matches, the returned DataSet still holds an empty "pInjury" table. Callers
    ' should check the row count, not test for Nothing.
    Try
      'The sql command.
      Dim strSql As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID"

      'Declare the database helper objects.
      Using sqlCommand As New SqlCommand(strSql, scConnection, stTransaction), _
            sdpDataAdapter As New SqlDataAdapter(sqlCommand)

        'Declare the dataset to return.
        Dim dsDataSet As New DataSet()

        'Add the parameters to the parameters collection.
        sqlCommand.CommandTimeout = 5
        ' AddWithValue infers the uniqueidentifier type from the Guid.
        sqlCommand.Parameters.AddWithValue("@InjuryID", guidInjuryID)

        'Fill the dataset with the records.
        sdpDataAdapter.Fill(dsDataSet, "pInjury")

        ' Return the dataset.
        Return dsDataSet

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Function

  ''' <summary>Returns the record with the given ID.</summary>
  ''' <param name="guidInjuryID">The ID of the record to get.</param>
  ''' <returns>A DataSet.</returns>
  ''' <remarks>The SqlTransaction argument may be Nothing if no transaction is desired.</remarks>
  Friend Shared Function GetRecord( _
                  ByVal scConnection As SqlConnection, _
                  ByVal stTransaction As SqlTransaction, _
                  ByVal guidInjuryID As Guid) As DataSet

    ' Same query and result as the Guid overload of GetDataSet; only the error text differs.
    Try
      'The sql command.
      Dim strSql As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID"

      'Declare the database helper objects.
      Using sqlCommand As New SqlCommand(strSql, scConnection, stTransaction), _
            sdpDataAdapter As New SqlDataAdapter(sqlCommand)

        'Declare the dataset to return.
        Dim dsDataSet As New DataSet()

        'Add the parameters to the parameters collection.
        sqlCommand.CommandTimeout = 5
        sqlCommand.Parameters.AddWithValue("@InjuryID", guidInjuryID)

        'Fill the dataset with the records.
        sdpDataAdapter.Fill(dsDataSet, "pInjury")

        ' Return the dataset.
        Return dsDataSet

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      Throw New ApplicationException("clsDbpInjury.GetRecord: Error retrieving data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Function

  ''' <summary>Returns data.</summary>
  ''' <param name="scConnection">An instance of SqlConnection.</param>
  '''  <param name="stTransaction">An instance of SqlTransaction or nothing.</param>
  ''' <param name="aspParams">An Array of SqlParameter objects.</param>
  ''' <returns>A DataSet.</returns>
  ''' <remarks>The SqlTransaction argument may be nothing if no transaction is desired.</remarks>
  Friend Shared Function GetRecord( _
                          ByVal scConnection As SqlConnection, _
                          ByVal stTransaction As SqlTransaction, _
                          ByVal ParamArray aspParams() As SqlParameter _
                          ) As DataSet

    ' Same filtering as the parameter-array GetDataSet. Every matching row is returned, not just
    ' one.
    Try

      'Holds the generated sql command.
      Dim astrWhereList As New List(Of String)

      'The initial sql command.
      Dim strSql As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

      'Add each parameter to the where clause
      For Each p As SqlParameter In aspParams

        'Ensure the parameter is preceded by
        'an at sign (@).
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
        End If

        're-format the string by adding brackets
        astrWhereList.Add("[" + p.ParameterName.Trim("@"c) + "] = " + p.ParameterName)

      Next p

      'Add the where clause if there are values.
      If astrWhereList.Count > 0 Then _
            strSql += " WHERE " + Join(astrWhereList.ToArray, " AND ")

      'Declare the database helper objects.
      Using sqlCommand As New SqlCommand(strSql, scConnection, stTransaction), _
            sdpDataAdapter As New SqlDataAdapter(sqlCommand)

        'Declare the dataset to return.
        Dim dsDataSet As New DataSet()

        'Add the parameters to the parameters collection.
        sqlCommand.CommandTimeout = 5
        sqlCommand.Parameters.AddRange(aspParams)

        'Fill the dataset with the records.
        sdpDataAdapter.Fill(dsDataSet, "pInjury")

        ' Return the dataset.
        Return dsDataSet

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      Throw New ApplicationException("clsDbpInjury.GetRecord: Error retrieving data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Function

  ''' <summary>Returns data from the table, filtered by the given parameters (strings with LIKE).</summary>
  ''' <returns>A DataSet.</returns>
  Friend Shared Function GetRecordLike( _
                    ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction, _
                    ByVal ParamArray aspParams() As SqlParameter _
                    ) As DataSet

    ' Same filtering as GetDataSetLike, with the GetRecord error text.
    Try
      'Holds the generated sql command.
      Dim astrWhereList As New List(Of String)

      'The initial sql command.
      Dim strSql As String = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

      'Add each parameter to the where clause
      For Each p As SqlParameter In aspParams

        'Ensure the parameter is preceded by
        'an at sign (@).
        If Not p.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + p.ParameterName)
        End If

        'check to see if the parameter is a string
        If TypeOf p.Value Is String Then
          're-format the string by adding brackets
          astrWhereList.Add("[" + p.ParameterName.Trim("@"c) + "] LIKE " + p.ParameterName)
        Else    'all other data types
          're-format the string by adding brackets
          astrWhereList.Add("[" + p.ParameterName.Trim("@"c) + "] = " + p.ParameterName)
        End If 'TypeOf p.Value Is string

      Next p

      'Add the where clause if there are values.
      If astrWhereList.Count > 0 Then _
            strSql += " WHERE " + Join(astrWhereList.ToArray, " AND ")

      'Declare the database helper objects.
      Using sqlCommand As New SqlCommand(strSql, scConnection, stTransaction), _
            sdpDataAdapter As New SqlDataAdapter(sqlCommand)

        'Declare the dataset to return.
        Dim dsDataSet As New DataSet()

        'Add the parameters to the parameters collection.
        sqlCommand.CommandTimeout = 5
        sqlCommand.Parameters.AddRange(aspParams)

        'Fill the dataset with the records.
        sdpDataAdapter.Fill(dsDataSet, "pInjury")

        ' Return the dataset.
        Return dsDataSet

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      Throw New ApplicationException("clsDbpInjury.GetRecord: Error retrieving data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Function

#End Region 'Select Methods

#Region "       Delete Methods       "

  ''' <summary>This will delete an existing record.</summary>
  ''' <param name="guidInjuryID">The key of the record to delete.</param>
  Friend Overloads Shared Sub Delete(ByVal guidInjuryID As Guid)

    ' This overload uses its own connection from g_strConnectionString. It runs outside any
    ' caller's transaction, and its delete is committed at once. An ID that matches no row deletes
    ' nothing and raises no error, because the row count from ExecuteNonQuery is discarded.
    Try
      'The sql command.
      Dim strSql As String = "DELETE FROM [pInjury] WHERE [InjuryID] = @InjuryID"

      'Declare the database helper objects.
      Using sqlConnection As New SqlConnection(g_strConnectionString)
        sqlConnection.Open()

        Using sqlCommand As New SqlCommand(strSql, sqlConnection)
          'Add the parameters to the parameters collection.
          sqlCommand.CommandTimeout = 5
          sqlCommand.Parameters.AddWithValue("@InjuryID", guidInjuryID)

          'Execute the delete statement.
          sqlCommand.ExecuteNonQuery()

        End Using

        sqlConnection.Close()

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      Throw New ApplicationException("clsDbpInjury.Delete: Error deleting data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Sub

  ''' <summary>This will delete an existing record without a transaction.</summary>
  ''' <param name="scConnection">An open database connection.</param>
  ''' <param name="guidInjuryID">The key of the record to delete.</param>
  Friend Overloads Shared Sub Delete(ByVal scConnection As SqlConnection, _
              ByVal guidInjuryID As Guid)

    ' scConnection must already be open and must have no pending transaction. SqlClient refuses to
    ' run a command that lacks the active transaction, and that error is wrapped like any other.
    Try
      'The sql command.
      Dim strSql As String = "DELETE FROM [pInjury] WHERE [InjuryID] = @InjuryID"

      'Declare the database helper objects.
      Using sqlCommand As New SqlCommand(strSql, scConnection)
        'Add the parameters to the parameters collection.
        sqlCommand.CommandTimeout = 5
        sqlCommand.Parameters.AddWithValue("@InjuryID", guidInjuryID)

        'Execute the delete statement.
        sqlCommand.ExecuteNonQuery()

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      Throw New ApplicationException("clsDbpInjury.Delete: Error deleting data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Sub

  ''' <summary>This will delete an existing record.</summary>
  ''' <param name="scConnection">An open database connection.</param>
  ''' <param name="stTransaction">An optional existing transaction.</param>
  ''' <param name="guidInjuryID">The key of the record to delete.</param>
  ''' <remarks>The SqlTransaction argument may be nothing if no transaction is desired.</remarks>
  Friend Overloads Shared Sub Delete(ByVal scConnection As SqlConnection, _
              ByVal stTransaction As SqlTransaction, _
              ByVal guidInjuryID As Guid)

    ' When stTransaction is given, it must belong to scConnection. As with the other overloads, a
    ' missing row is not an error.
    Try
      'The sql command.
      Dim strSql As String = "DELETE FROM [pInjury] WHERE [InjuryID] = @InjuryID"

      'Declare the database helper objects.
      Using sqlCommand As New SqlCommand(strSql, scConnection, stTransaction)
        'Add the parameters to the parameters collection.
        sqlCommand.CommandTimeout = 5
        sqlCommand.Parameters.AddWithValue("@InjuryID", guidInjuryID)

        'Execute the delete statement.
        sqlCommand.ExecuteNonQuery()

      End Using

    Catch threadEx As System.Threading.ThreadAbortException

      Throw

    Catch ex As Exception

      Throw New ApplicationException("clsDbpInjury.Delete: Error deleting data from table ""pInjury"": " + ex.Message, ex)

    End Try

  End Sub

#End Region 'Delete Methods

#Region "       Data Tables       "

  ''' <summary>This is the business entity.</summary>
  Friend Partial Class clsDtpInjury
    Inherits TypedTableBase(Of clsDrpInjury)

    Public Sub New()
      MyBase.New()
      ' Matches the table name that the select methods pass to Fill.
      Me.TableName = "pInjury"
      Me.BeginInit()
      Me.InitClass()
      Me.EndInit()
    End Sub

    Friend Sub New(ByVal table As DataTable)
      MyBase.New()
      Me.TableName = table.TableName
      ' table.DataSet is dereferenced, so the source table must belong to a DataSet or this throws
      ' NullReferenceException. Settings are copied only where they differ from the DataSet's, so
      ' the rest keep following the DataSet.
      If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
        Me.CaseSensitive = table.CaseSensitive
      End If
      ' Locales are compared by culture name.
      If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
        Me.Locale = table.Locale
      End If
      If (table.Namespace <> table.DataSet.Namespace) Then
        Me.Namespace = table.Namespace
      End If
      Me.Prefix = table.Prefix
      Me.MinimumCapacity = table.MinimumCapacity
    End Sub

    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
      ' InitVars runs only after the base constructor has restored the table from the serialized
      ' data.
      MyBase.New(info, context)
      Me.InitVars()
    End Sub

#Region "Properties"

    Public ReadOnly Property InjuryIDColumn() As DataColumn
      Get
        Return Me.m_dcInjuryID
      End Get
    End Property

    Public ReadOnly Property PlayerIDColumn() As DataColumn
      Get
        Return Me.m_dcPlayerID
      End Get
    End Property

    Public ReadOnly Property InjuryDateStartColumn() As DataColumn
      Get
        Return Me.m_dcInjuryDateStart
      End Get
    End Property

    Public ReadOnly Property InjuryDateExpectedRecoveryColumn() As DataColumn
      Get
        Return Me.m_dcInjuryDateExpectedRecovery
      End Get
    End Property

    Public ReadOnly Property InjuryDateActualRecoveryColumn() As DataColumn
      Get
        Return Me.m_dcInjuryDateActualRecovery
      End Get
    End Property

    Public ReadOnly Property InjuryNoteColumn() As DataColumn
      Get
        Return Me.m_dcInjuryNote
      End Get
    End Property

    Public ReadOnly Property InjuryIsActiveColumn() As DataColumn
      Get
        Return Me.m_dcInjuryIsActive
      End Get
    End Property

#End Region 'Properties

#Region "Methods"

    Public ReadOnly Property Count() As Integer
      Get
        ' Rows.Count includes rows marked Deleted until their changes are accepted.
        Return Me.Rows.Count
      End Get
    End Property

    Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrpInjury
      Get
        ' Throws IndexOutOfRangeException for an index outside 0 to Count - 1. Throws
        ' InvalidCastException if the row at that index is not a clsDrpInjury.
        Return CType(Me.Rows(index), clsDrpInjury)
      End Get
    End Property

#End Region 'Methods

#Region "Events"

    Public Event pInjuryRowChanging As pInjuryRowChangeEventHandler

    Public Event pInjuryRowChanged As pInjuryRowChangeEventHandler

    Public Event pInjuryRowDeleting As pInjuryRowChangeEventHandler

#End Region 'Events

  End Class 'clsDtpInjury

#End Region 'Data Tables

#End Region 'Database Methods

End Class 'clsDbpInjury
