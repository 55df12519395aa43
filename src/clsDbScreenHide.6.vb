Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports GameDay.clsDbScreenHide

Partial Friend NotInheritable Class clsDbScreenHide

#Region "SELECT Methods"

	Partial Friend Class clsDtScreenHide
		Inherits Global.System.Data.TypedTableBase(Of clsDrScreenHide)

		Dim m_dcEndPoint As DataColumn
		Dim m_dcHidden As DataColumn

	End Class

	''' <summary>
	''' Reads the rows for one endpoint into the typed table. The connection and transaction must
	''' already be open and belong together, and the result is an empty table when no row matches.
	''' </summary>
	Friend Shared Function GetDataTable( _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal strEndPoint As String _
			   ) As clsDtScreenHide

		Try	' Read data from database, acquiring from supplied open transaction.

			' Define SQL SELECT statement.
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]" & _
					 " WHERE" & _
					 " [EndPoint] = @EndPoint"

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					' The timeout is 5 seconds. A slower query ends in a SqlException, which
					' surfaces wrapped in an ApplicationException.
					.CommandTimeout = 5
					' AddWithValue infers the parameter type from the String. A Nothing endpoint
					' leaves the parameter without a value, which SQL Server rejects as not
					' supplied.
					.Parameters.AddWithValue("@EndPoint", strEndPoint)
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data table and fill by submitting command above.
					Dim dt As New clsDtScreenHide

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(dt)

					' Return result.
					Return dt

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			' ThreadAbortException is caught on its own so it is re-raised unchanged instead of
			' being wrapped in an ApplicationException like every other error below.
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			' The original exception is kept as InnerException. The prefix names the method and
			' table so the failing call can be found from the message alone.
			Throw New ApplicationException("clsDbScreenHide.GetDataTable:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Same as GetDataTable, but sorted by a caller-supplied ORDER BY clause that must pass the
	''' column-list check below.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
				   ByVal strOrderBy As String, _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal strEndPoint As String _
			   ) As clsDtScreenHide

		Try	' Read data from database, acquiring from supplied open transaction.

			' Reject sort clauses that are not plain column lists.
			If Not Regex.IsMatch(strOrderBy & "", "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
				' This throw is inside the Try, so callers see it wrapped by the Catch below as
				' the InnerException of a second ApplicationException.
				Throw New ApplicationException("Invalid sort clause: " & strOrderBy)
			End If

			' Define SQL SELECT statement.
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]" & _
					 " WHERE" & _
					 " [EndPoint] = @EndPoint" & _
					 " ORDER BY " & strOrderBy

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
					.Parameters.AddWithValue("@EndPoint", strEndPoint)
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data table and fill by submitting command above.
					Dim dt As New clsDtScreenHide

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(dt)

					' Return result.
					Return dt

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetDataTable:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Returns every row of the table in a data set, under a table named "ScreenHide". Callers
	''' should look it up by that name.
	''' </summary>
	Friend Shared Function GetDataSet( _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction _
			   ) As DataSet

		Try	' Read data from database, acquiring from supplied open transaction.

			' Define SQL SELECT statement.
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]"

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data set and fill by submitting command above.
					Dim ds As New DataSet

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(ds, "ScreenHide")

					' Return result.
					Return ds

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetDataSet:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Returns every row, sorted by a caller-supplied clause that must pass the column-list check.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
				   ByVal strOrderBy As String, _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction _
			   ) As DataSet

		Try	' Read data from database, acquiring from supplied open transaction.

			' Reject sort clauses that are not plain column lists.
			If Not Regex.IsMatch(strOrderBy & "", "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
				Throw New ApplicationException("Invalid sort clause: " & strOrderBy)
			End If

			' Define SQL SELECT statement.
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]" & _
					 " ORDER BY " & strOrderBy

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data set and fill by submitting command above.
					Dim ds As New DataSet

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(ds, "ScreenHide")

					' Return result.
					Return ds

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetDataSet:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Exact-match filter built from any number of named parameters, all joined with AND. A call
	''' with only a connection and transaction binds to the unfiltered overload, and a String third
	''' argument binds to the endpoint overload.
	''' </summary>
	Friend Shared Function GetDataSet( _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal ParamArray aspParams() As SqlParameter _
			   ) As DataSet

		Try	' Read data from database, acquiring from supplied open transaction.

			' Define SQL SELECT statement, with any supplied SqlParameters.
			Dim lstrFilter As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]"
			For Each spParam As SqlParameter In aspParams
				' The leading @ is required because the same name is used both as the T-SQL
				' variable and, once stripped, as the column name.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If
				' The column name is taken from the parameter name, so each parameter must be
				' named exactly as a column. For example, "@Hidden" becomes "[Hidden] = @Hidden",
				' and two parameters give "[EndPoint] = @EndPoint AND [Hidden] = @Hidden".
				lstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next spParam
			' With no parameters there is no WHERE clause, and every row of the table is returned.
			If lstrFilter.Count > 0 Then
				strSQL &= " WHERE " & _
								 Join(lstrFilter.ToArray, " AND ")
			End If

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
					' A SqlParameter can belong to only one command's collection at a time.
					' Callers must therefore pass new parameter objects on each call rather than
					' reuse ones already added elsewhere.
					.Parameters.AddRange(aspParams)
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data set and fill by submitting command above.
					Dim ds As New DataSet

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(ds, "ScreenHide")

					' Return result.
					Return ds

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetDataSet:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Exact-match filter as above, followed by a validated ORDER BY.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
				   ByVal strOrderBy As String, _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal ParamArray aspParams() As SqlParameter _
			   ) As DataSet

		Try	' Read data from database, acquiring from supplied open transaction.

			' Define SQL SELECT statement, with any supplied SqlParameters.
			Dim lstrFilter As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If
				lstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next spParam
			If lstrFilter.Count > 0 Then
				strSQL &= " WHERE " & _
								 Join(lstrFilter.ToArray, " AND ")
			End If

			' Reject sort clauses that are not plain column lists.
			If Not Regex.IsMatch(strOrderBy & "", "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
				Throw New ApplicationException("Invalid sort clause: " & strOrderBy)
			End If
			strSQL &= " ORDER BY " & strOrderBy

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
					.Parameters.AddRange(aspParams)
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data set and fill by submitting command above.
					Dim ds As New DataSet

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(ds, "ScreenHide")

					' Return result.
					Return ds

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetDataSet:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Pattern filter: string parameters use LIKE and all others use =, joined with AND.
	''' </summary>
	Friend Shared Function GetDataSetLike( _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal ParamArray aspParams() As SqlParameter _
			   ) As DataSet

		Try	' Read data from database, acquiring from supplied open transaction.

			' Define SQL SELECT statement, with any supplied SqlParameters.
			Dim lstrFilter As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					' String values are matched with LIKE, so the caller supplies any % or _
					' wildcards. A value of "Scr%" matches every endpoint starting with "Scr"; a
					' string with no wildcards acts much like equality. Values of any other type,
					' including DBNull, fall through to = below.
					lstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			If lstrFilter.Count > 0 Then
				strSQL &= " WHERE " & _
								 Join(lstrFilter.ToArray, " AND ")
			End If

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
					.Parameters.AddRange(aspParams)
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data set and fill by submitting command above.
					Dim ds As New DataSet

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(ds, "ScreenHide")

					' Return result.
					Return ds

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetDataSet:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Pattern filter as above, followed by a validated ORDER BY.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort( _
				   ByVal strOrderBy As String, _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal ParamArray aspParams() As SqlParameter _
			   ) As DataSet

		Try	' Read data from database, acquiring from supplied open transaction.

			' Define SQL SELECT statement, with any supplied SqlParameters.
			Dim lstrFilter As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			If lstrFilter.Count > 0 Then
				strSQL &= " WHERE " & _
								 Join(lstrFilter.ToArray, " AND ")
			End If

			' Reject sort clauses that are not plain column lists.
			If Not Regex.IsMatch(strOrderBy & "", "^\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
				Throw New ApplicationException("Invalid sort clause: " & strOrderBy)
			End If
			strSQL &= " ORDER BY " & strOrderBy

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
					.Parameters.AddRange(aspParams)
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data set and fill by submitting command above.
					Dim ds As New DataSet

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(ds, "ScreenHide")

					' Return result.
					Return ds

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetDataSet:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Returns all rows for one endpoint in a data set table named "ScreenHide", or an empty table
	''' when the endpoint is absent.
	''' </summary>
	Friend Shared Function GetDataSet( _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal strEndPoint As String _
			   ) As DataSet

		Try	' Read data from database, acquiring from supplied open transaction.

			' Define SQL SELECT statement.
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]" & _
					 " WHERE" & _
					 " [EndPoint] = @EndPoint"

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
					.Parameters.AddWithValue("@EndPoint", strEndPoint)
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data set and fill by submitting command above.
					Dim ds As New DataSet

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(ds, "ScreenHide")

					' Return result.
					Return ds

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetDataSet:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Runs the same query as the endpoint overload of GetDataSet and returns every matching row,
	''' not just the first.
	''' </summary>
	Friend Shared Function GetRecord( _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal strEndPoint As String _
			   ) As DataSet

		Try	' Read data from database, acquiring from supplied open transaction.

			' Define SQL SELECT statement.
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]" & _
					 " WHERE" & _
					 " [EndPoint] = @EndPoint"

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
					.Parameters.AddWithValue("@EndPoint", strEndPoint)
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data set and fill by submitting command above.
					Dim ds As New DataSet

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(ds, "ScreenHide")

					' Return result.
					Return ds

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetRecord:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Exact-match filter over named parameters, the same as the matching GetDataSet overload.
	''' </summary>
	Friend Shared Function GetRecord( _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal ParamArray aspParams() As SqlParameter _
			   ) As DataSet

		Try	' Read data from database, acquiring from supplied open transaction.

			' Define SQL SELECT statement, with any supplied SqlParameters.
			Dim lstrFilter As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If
				lstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next spParam
			If lstrFilter.Count > 0 Then
				strSQL &= " WHERE " & _
								 Join(lstrFilter.ToArray, " AND ")
			End If

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
					.Parameters.AddRange(aspParams)
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data set and fill by submitting command above.
					Dim ds As New DataSet

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(ds, "ScreenHide")

					' Return result.
					Return ds

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetRecord:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Pattern filter over named parameters, the same as GetDataSetLike.
	''' </summary>
	Friend Shared Function GetRecordLike( _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal ParamArray aspParams() As SqlParameter _
			   ) As DataSet

		Try	' Read data from database, acquiring from supplied open transaction.

			' Define SQL SELECT statement, with any supplied SqlParameters.
			Dim lstrFilter As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT" & _
					 " [EndPoint]," & _
					 " [Hidden]" & _
					 " FROM [ScreenHide]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam
			If lstrFilter.Count > 0 Then
				strSQL &= " WHERE " & _
								 Join(lstrFilter.ToArray, " AND ")
			End If

			' Create SqlCommand to retrieve data.
			Using scmSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				With scmSelect
					.CommandTimeout = 5
					.Parameters.AddRange(aspParams)
				End With

				' Create DataAdapter to translate between command and data table.
				Using sdaAdapter As New SqlDataAdapter(scmSelect)

					' Create data set and fill by submitting command above.
					Dim ds As New DataSet

					' Fill data table with above DataAdapter.
					sdaAdapter.Fill(ds, "ScreenHide")

					' Return result.
					Return ds

				End Using	' sdaAdapter
			End Using	' scmSelect

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.GetRecord:" & _
						   " Error retrieving data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Function

#End Region

#Region "DELETE Methods"

	''' <summary>
	''' Opens its own connection from g_strConnectionString. The DELETE therefore runs outside any
	''' caller transaction and takes effect immediately.
	''' </summary>
	Friend Shared Sub Delete( _
				   ByVal strEndPoint As String _
			   )

		Try	' Connect to the database.

			' Define SQL DELETE statement.
			Dim strSQL As String
			strSQL = "DELETE" & _
					 " FROM [ScreenHide]" & _
					 " WHERE" & _
					 " [EndPoint] = @EndPoint"

			' Create DB connection and open for DELETE.
			Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
				scConnection.Open()

				' Create SqlCommand to execute DELETE.
				Using scmDelete As New SqlCommand(strSQL, scConnection)

					' Submit DELETE command to database.
					With scmDelete
						.CommandTimeout = 5
						.Parameters.AddWithValue("@EndPoint", strEndPoint)
						' Deleting an endpoint that has no row affects zero rows and raises no
						' error, since the returned row count is not checked.
						.ExecuteNonQuery()
					End With	' scmDelete
				End Using	' scmDelete
				scConnection.Close()
			End Using	' scConnection

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.Delete:" & _
						   " Error deleting data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Runs on the caller's open connection. The caller keeps ownership of that connection, which
	''' is left open.
	''' </summary>
	Friend Shared Sub Delete( _
				   ByVal scConnection As SqlConnection, _
				   ByVal strEndPoint As String _
			   )

		Try	' Delete from database, using supplied open connection.

			' Define SQL DELETE statement.
			Dim strSQL As String
			strSQL = "DELETE" & _
					 " FROM [ScreenHide]" & _
					 " WHERE" & _
					 " [EndPoint] = @EndPoint"

			' Create SqlCommand to execute DELETE.
			' @NOTE: Note this command exists outside the scope of any
			' @NOTE: transaction until acquired within supplied using-block.
			Using scmDelete As New SqlCommand(strSQL, scConnection)

				' Submit DELETE command to database.
				With scmDelete
					.CommandTimeout = 5
					.Parameters.AddWithValue("@EndPoint", strEndPoint)
					.ExecuteNonQuery()
				End With	' scmDelete
			End Using	' scmDelete

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.Delete:" & _
						   " Error deleting data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Runs inside the caller's transaction, so the delete commits or rolls back with it. The
	''' transaction must belong to the supplied connection.
	''' </summary>
	Friend Shared Sub Delete( _
				   ByVal scConnection As SqlConnection, _
				   ByVal stTransaction As SqlTransaction, _
				   ByVal strEndPoint As String _
			   )

		Try	' Delete from database, using supplied open connection, enlisted in open transaction.

			' Define SQL DELETE statement.
			Dim strSQL As String
			strSQL = "DELETE" & _
					 " FROM [ScreenHide]" & _
					 " WHERE" & _
					 " [EndPoint] = @EndPoint"

			' Create SqlCommand to execute DELETE.
			Using scmDelete As New SqlCommand(strSQL, scConnection, stTransaction)

				' Submit DELETE command to database.
				With scmDelete
					.CommandTimeout = 5
					.Parameters.AddWithValue("@EndPoint", strEndPoint)
					.ExecuteNonQuery()
				End With	' scmDelete
			End Using	' scmDelete

		Catch threadEx As Threading.ThreadAbortException
			Throw	' Ignore ThreadAbort, rethrow.

		Catch ex As Exception
			Throw New ApplicationException("clsDbScreenHide.Delete:" & _
						   " Error deleting data from table ""ScreenHide"": " & _
											   ex.Message, ex)
		End Try

	End Sub

#End Region

End Class
