' Reads the EndPoint and Hidden columns of the ScreenHide table through shared query methods that
' keep no state between calls, each opening its own connection from g_strConnectionString and
' running one SELECT. Optional SqlParameter arguments become a WHERE clause joined with AND, where
' each parameter name without its '@' is used as the column name. The Like variants switch string
' values from "=" to LIKE. Sort variants append the caller's ORDER BY text after any filter. Every
' failure except a thread abort is rethrown as an ApplicationException that keeps the original
' error as its inner exception.
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic

Partial Friend NotInheritable Class clsDbScreenHide

  ''' <summary>
  ''' Called with no arguments, the ParamArray is empty, so no WHERE is added and the whole table is
  ''' returned. Called with a single String, the EndPoint overload further down is chosen instead.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHide
  ' ----------------------------------------------------------
  ' Retrieves all records in the table.
  ' ----------------------------------------------------------

    Try

      Dim _dt As clsDtScreenHide
      ' Collects one condition per parameter and is joined only after every name has passed the
      ' '@' check.
      Dim lstWhere As New List(Of String)
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

      For Each sp As SqlParameter In aspParams
        ' The check runs inside the Try, so this exception lands in the Catch below and reaches
        ' the caller wrapped in a second ApplicationException with the table-error prefix.
        If (sp.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' The parameter name doubles as the column name, so @Hidden with value True yields
        ' "[Hidden] = @Hidden". Trim strips '@' from both ends. A name that is not a ScreenHide
        ' column fails only when the server parses the query.
        lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
      Next
      ' Parameters @EndPoint and @Hidden give " WHERE [EndPoint] = @EndPoint AND [Hidden] =
      ' @Hidden", with the conditions in argument order.
      If (lstWhere.Count > 0) Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          ' The limit is five seconds. A slower query raises a SqlException, which the Catch wraps
          ' like any other error.
          sqlcomMain.CommandTimeout = 5
          ' The caller's own SqlParameter objects are attached, so they supply the values for the
          ' placeholders built above. A parameter already held by another command's collection is
          ' rejected here, because a parameter can belong to only one collection.
          sqlcomMain.Parameters.AddRange(aspParams)

          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            ' The code creates a DataTable made from our inherited class
            ' that we then return in the method.
            _dt = New clsDtScreenHide
            ' Fill reuses the connection already opened above and leaves it open. The rows go into
            ' a new clsDtScreenHide, so each call returns its own table.
            sdapMain.Fill(_dt)

          End Using
        End Using

        ' Dispose at End Using would also close the connection, so the connection is released even
        ' when Fill throws.
        sqlconMain.Close()
      End Using

      Return _dt

    Catch ex As System.Threading.ThreadAbortException
      ' A thread abort is passed on unchanged rather than being turned into a data error by the
      ' wrap below.
      Throw
    Catch ex As Exception
      ' The message names the table, and the inner exception keeps the original error and its
      ' stack trace.
      Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Filters in the same way as the ParamArray GetDataTable, then sorts. Passing only strOrderBy
  ''' returns the whole table sorted.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHide
  ' ----------------------------------------------------------
  ' Retrieves all records in the table.
  ' ----------------------------------------------------------

    Try

      Dim _dt As clsDtScreenHide
      Dim lstWhere As New List(Of String)
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

      For Each sp As SqlParameter In aspParams
        If (sp.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
      Next
      If (lstWhere.Count > 0) Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' strOrderBy is appended verbatim after the WHERE, so it must be valid ORDER BY text such as
      ' "[EndPoint] DESC". An empty string leaves " ORDER BY " with nothing after it; the server
      ' rejects that, and the Catch wraps the error.
      strSql &= " ORDER BY " & strOrderBy

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          sqlcomMain.CommandTimeout = 5
          sqlcomMain.Parameters.AddRange(aspParams)

          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            ' The code creates a DataTable made from our inherited class
            ' that we then return in the method.
            _dt = New clsDtScreenHide
            sdapMain.Fill(_dt)

          End Using
        End Using

        sqlconMain.Close()
      End Using

      Return _dt

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Builds its filter as the ParamArray GetDataTable does, except that string values are matched
  ''' with LIKE instead of "=".
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHide
  ' ----------------------------------------------------------
  ' Retrieves all records in the table.
  ' ----------------------------------------------------------

    Try

      Dim _dt As clsDtScreenHide
      Dim lstWhere As New List(Of String)
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

      For Each sp As SqlParameter In aspParams
        If (sp.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' Only a String value switches to LIKE. Nothing and DBNull.Value fail TypeOf ... Is String
        ' and fall back to "=", as do numbers and Booleans such as a Hidden flag.
        If (TypeOf sp.Value Is String) Then
          ' Wildcards come from the value itself. "web%" matches every EndPoint that starts with
          ' "web", while a value with no SQL Server wildcard compares as plain text.
          lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
        Else
          lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next
      If (lstWhere.Count > 0) Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          sqlcomMain.CommandTimeout = 5
          sqlcomMain.Parameters.AddRange(aspParams)

          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            ' The code creates a DataTable made from our inherited class
            ' that we then return in the method.
            _dt = New clsDtScreenHide
            sdapMain.Fill(_dt)

          End Using
        End Using

        sqlconMain.Close()
      End Using

      Return _dt

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Combines the LIKE filtering of GetDataTableLike with sorting. The ORDER BY follows the WHERE,
  ''' so only the filtered rows are sorted.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtScreenHide
  ' ----------------------------------------------------------
  ' Retrieves all records in the table.
  ' ----------------------------------------------------------

    Try

      Dim _dt As clsDtScreenHide
      Dim lstWhere As New List(Of String)
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

      For Each sp As SqlParameter In aspParams
        If (sp.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' String values use LIKE and every other value uses "=", so one call can match a pattern
        ' on EndPoint together with an exact Hidden value.
        If (TypeOf sp.Value Is String) Then
          lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
        Else
          lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next
      If (lstWhere.Count > 0) Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Appended after the optional WHERE, because SQL requires ORDER BY to come last. The same
      ' rules for valid text apply as in GetDataTableSort.
      strSql &= " ORDER BY " & strOrderBy

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          sqlcomMain.CommandTimeout = 5
          sqlcomMain.Parameters.AddRange(aspParams)

          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            ' The code creates a DataTable made from our inherited class
            ' that we then return in the method.
            _dt = New clsDtScreenHide
            sdapMain.Fill(_dt)

          End Using
        End Using

        sqlconMain.Close()
      End Using

      Return _dt

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Filters on EndPoint alone. The table holds however many rows match, which is zero when the
  ''' value is absent.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal strEndPoint As String) As clsDtScreenHide
  ' ----------------------------------------------------------
  ' Retrieves a single table record.
  ' To retrieve multiple records, use the overload that
  '   allows the WHERE clause to be defined.
  ' ----------------------------------------------------------

    Try

      Dim _dt As clsDtScreenHide
      ' The query text is fixed, so only the EndPoint value changes between calls.
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] WHERE [EndPoint] = @EndPoint"

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          sqlcomMain.CommandTimeout = 5
          ' AddWithValue infers the SQL type from the .NET String and sends it as Unicode text.
          sqlcomMain.Parameters.AddWithValue("@EndPoint", strEndPoint)
          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            ' The code creates a DataTable made from our inherited class
            ' that we then return in the method.
            _dt = New clsDtScreenHide
            sdapMain.Fill(_dt)

          End Using
        End Using

        sqlconMain.Close()
      End Using

      Return _dt

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' A String as the second argument selects this overload rather than the ParamArray
  ''' GetDataTableSort.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal strEndPoint As String) As clsDtScreenHide
  ' ----------------------------------------------------------
  ' Retrieves a single table record.
  ' To retrieve multiple records, use the overload that
  '   allows the WHERE clause to be defined.
  ' ----------------------------------------------------------

    Try

      Dim _dt As clsDtScreenHide
      ' The sort applies only after the filter on one EndPoint value, so it orders just the rows
      ' that share that value.
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] WHERE [EndPoint] = @EndPoint ORDER BY " & strOrderBy

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          sqlcomMain.CommandTimeout = 5
          sqlcomMain.Parameters.AddWithValue("@EndPoint", strEndPoint)
          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            ' The code creates a DataTable made from our inherited class
            ' that we then return in the method.
            _dt = New clsDtScreenHide
            sdapMain.Fill(_dt)

          End Using
        End Using

        sqlconMain.Close()
      End Using

      Return _dt

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbScreenHide.GetDataTable: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Returns a plain DataSet rather than a clsDtScreenHide. Called with no arguments, Visual Basic
  ''' picks this overload over the ParamArray GetDataSet, and both would return the whole table.
  ''' </summary>
  Friend Shared Function GetDataSet() As DataSet
  ' ----------------------------------------------------------
  ' Retrieves all records in the table.
  ' ----------------------------------------------------------

    Try

      Dim _ds As DataSet
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          sqlcomMain.CommandTimeout = 5

          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            _ds = New DataSet
            ' Naming the table lets callers read it as Tables("ScreenHide") instead of the default
            ' name Fill would give it.
            sdapMain.Fill(_ds, "ScreenHide")

          End Using
        End Using

        sqlconMain.Close()
      End Using

      Return _ds

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' A call with only strOrderBy resolves here rather than to the ParamArray GetDataSetSort,
  ''' because Visual Basic prefers an overload that needs no empty ParamArray.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet
  ' ----------------------------------------------------------
  ' Retrieves all records in the table.
  ' ----------------------------------------------------------

    Try

      Dim _ds As DataSet
      ' With no filter, every row is returned in the order strOrderBy gives.
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide] ORDER BY " & strOrderBy

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          sqlcomMain.CommandTimeout = 5

          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            _ds = New DataSet
            sdapMain.Fill(_ds, "ScreenHide")

          End Using
        End Using

        sqlconMain.Close()
      End Using

      Return _ds

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Filters exactly as the ParamArray GetDataTable does, but returns the rows in a DataSet.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As DataSet
  ' ----------------------------------------------------------
  ' Retrieves all records in the table.
  ' ----------------------------------------------------------

    Try

      Dim _ds As DataSet
      Dim lstWhere As New List(Of String)
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

      For Each sp As SqlParameter In aspParams
        ' As in the DataTable methods, a name without '@' is rejected before any SQL runs and then
        ' wrapped by the Catch.
        If (sp.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
      Next
      If (lstWhere.Count > 0) Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          sqlcomMain.CommandTimeout = 5
          sqlcomMain.Parameters.AddRange(aspParams)

          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            _ds = New DataSet
            ' Every DataSet method uses the same table name, so callers can read the result by one
            ' key whichever method they call.
            sdapMain.Fill(_ds, "ScreenHide")

          End Using
        End Using

        sqlconMain.Close()
      End Using

      Return _ds

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Filters with "=" and then sorts, returning a DataSet. Passing no parameters gives the same
  ''' rows as GetDataSetSort(strOrderBy).
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As DataSet
  ' ----------------------------------------------------------
  ' Retrieves all records in the table.
  ' ----------------------------------------------------------

    Try

      Dim _ds As DataSet
      Dim lstWhere As New List(Of String)
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

      For Each sp As SqlParameter In aspParams
        If (sp.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
      Next
      If (lstWhere.Count > 0) Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Comes after the WHERE so that the filter runs before the sort.
      strSql &= " ORDER BY " & strOrderBy

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          sqlcomMain.CommandTimeout = 5
          sqlcomMain.Parameters.AddRange(aspParams)

          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            _ds = New DataSet
            sdapMain.Fill(_ds, "ScreenHide")

          End Using
        End Using

        sqlconMain.Close()
      End Using

      Return _ds

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

  ''' <summary>
  ''' Matches string values with LIKE and every other value with "=", returning a DataSet.
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As DataSet
  ' ----------------------------------------------------------
  ' Retrieves all records in the table.
  ' ----------------------------------------------------------

    Try

      Dim _ds As DataSet
      Dim lstWhere As New List(Of String)
      Dim strSql As String = "SELECT [EndPoint], [Hidden] FROM [ScreenHide]"

      For Each sp As SqlParameter In aspParams
        If (sp.ParameterName.StartsWith("@") = False) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
        ' The choice depends on the runtime type of each value, not on the column, so a number
        ' passed for any column always compares with "=".
        If (TypeOf sp.Value Is String) Then
          lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
        Else
          lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
        End If
      Next
      If (lstWhere.Count > 0) Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using sqlconMain As New SqlConnection(g_strConnectionString)
        sqlconMain.Open()

        Using sqlcomMain As New SqlCommand(strSql, sqlconMain)
          sqlcomMain.CommandTimeout = 5
          sqlcomMain.Parameters.AddRange(aspParams)

          Using sdapMain As SqlDataAdapter = New SqlDataAdapter(sqlcomMain)

            _ds = New DataSet
            ' The filled table is still named "ScreenHide", as in the other DataSet methods.
            sdapMain.Fill(_ds, "ScreenHide")

          End Using
        End Using

        sqlconMain.Close()
      End Using

      ' The DataSet is disconnected, so it stays usable after the connection is disposed above.
      Return _ds

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbScreenHide.GetDataSet: Error retrieving data from table ""ScreenHide"": " & ex.Message, ex)
    End Try

  End Function

End Class
