Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbWebUser



#Region "Methods: Public Shared Retrieve"
		''' <summary> Method to get a DataSet from table "WebUser".</summary>
		Friend Shared Function GetDataSetSort( _
				ByVal strOrderBy As String, _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter) As DataSet
			' Every parameter adds an equality test on its column, and the tests are joined with
			' AND. With no parameters the select has no WHERE clause and returns all rows. The
			' caller's SqlParameter objects go straight into this command's collection, and
			' SqlClient allows a parameter in only one collection at a time, so fresh parameters
			' are needed for each call.
			Try
				' Concat the Where Clause if applicable
				Dim strSQLWhereClause As New List(Of String)
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
				For Each pParameter As SqlParameter In aspParams
					' A name without "@" would produce a broken column name and a parameter the
					' SQL text never references, so it is rejected before any SQL runs.
					If Not pParameter.ParameterName.StartsWith("@") Then
						Throw New ApplicationException("Parameter name missing leading '@'. " & _
								"Parameter: " & pParameter.ParameterName)
					Else
						' The column name is the parameter name without its "@", so "@WebUserName"
						' becomes "[WebUserName] = @WebUserName". Parameter names must therefore
						' match WebUser column names exactly.
						strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & _
								pParameter.ParameterName)
					End If
				Next
				' With no parameters the WHERE keyword is left out entirely, because an empty
				' condition list would make the statement invalid.
				If strSQLWhereClause.Count > 0 Then
					strSQLSelect &= " WHERE " & Join(strSQLWhereClause.ToArray, " AND ")
				End If
				' Only column names, commas and sort directions are allowed in the sort clause
				If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then
					Throw New ApplicationException("Invalid sort clause: " & strOrderBy)
				End If
				' The sort text is added to the SQL as it stands, not as a parameter, so the
				' pattern check above is its only guard. It lets through only column names, each with
				' an optional ASC or DESC, so "[WebUserName] DESC, WebUserID" is accepted
				' and anything with a quote, semicolon, hyphen or other word is refused. A Nothing sort clause
				' skips the check.
				If Trim(strOrderBy) <> "" Then strSQLSelect &= " ORDER BY " & strOrderBy
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter
					cmSQL.Parameters.AddRange(aspParams)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Dim dsResult As New DataSet
						' Fill the dataset
						daSQL.Fill(dsResult, "WebUser")
						' Return the data set to the calling method
						Return dsResult
					End Using
				End Using
			Catch ex As ThreadAbortException
				' ThreadAbortException is rethrown as it is so that a thread abort is not wrapped
				' into an ApplicationException below.
				Throw
			Catch ex As Exception
				' Any other failure is wrapped with the table name, and the original exception is
				' kept as the inner exception.
				Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		''' <summary> Method to get a DataSet from table "WebUser" using SQL 'LIKE" with wildcards for string parameter values</summary>
		Friend Shared Function GetDataSetLike( _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter) As DataSet
			' Works like GetDataSetSort but uses LIKE for string values and adds no ORDER BY.
			' SqlDataAdapter.Fill opens a closed connection and closes it again, and it leaves an
			' already open connection open.
			Try
				' Concat the Where Clause if applicable
				Dim strSQLWhereClause As New List(Of String)
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
				For Each pParameter As SqlParameter In aspParams
					If Not pParameter.ParameterName.StartsWith("@") Then
						Throw New ApplicationException("Parameter name missing leading '@'. " & _
								"Parameter: " & pParameter.ParameterName)
					Else
						' Only String values are compared with LIKE, so the caller puts the
						' wildcards in the value itself, for example "jo%" or "%smith%". A value
						' with no wildcard matches only the exact text. Guid, Boolean and other
						' non-string values still use "=".
						If TypeOf pParameter.Value Is String Then
							strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] LIKE " & _
									pParameter.ParameterName)
						Else
							strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & _
									pParameter.ParameterName)
						End If
					End If
				Next
				If strSQLWhereClause.Count > 0 Then
					strSQLSelect &= " WHERE " & Join(strSQLWhereClause.ToArray, " AND ")
				End If
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter
					cmSQL.Parameters.AddRange(aspParams)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Dim dsResult As New DataSet
						' Fill the dataset
						daSQL.Fill(dsResult, "WebUser")
						' Return the data set to the calling method
						Return dsResult
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		''' <summary> Method to get a DataSet from table "WebUser" using SQL 'LIKE" with wildcards for string parameter values</summary>
		Friend Shared Function GetDataSetLikeSort( _
				ByVal strOrderBy As String, _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter) As DataSet
			' Combines the LIKE filter of GetDataSetLike with the validated sort clause of
			' GetDataSetSort.
			Try
				' Concat the Where Clause if applicable
				Dim strSQLWhereClause As New List(Of String)
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
				For Each pParameter As SqlParameter In aspParams
					If Not pParameter.ParameterName.StartsWith("@") Then
						Throw New ApplicationException("Parameter name missing leading '@'. " & _
								"Parameter: " & pParameter.ParameterName)
					Else
						If TypeOf pParameter.Value Is String Then
							strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] LIKE " & _
									pParameter.ParameterName)
						Else
							strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & _
									pParameter.ParameterName)
						End If
					End If
				Next
				If strSQLWhereClause.Count > 0 Then
					strSQLSelect &= " WHERE " & Join(strSQLWhereClause.ToArray, " AND ")
				End If
				' Only column names, commas and sort directions are allowed in the sort clause
				If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then
					Throw New ApplicationException("Invalid sort clause: " & strOrderBy)
				End If
				If Trim(strOrderBy) <> "" Then strSQLSelect &= " ORDER BY " & strOrderBy
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter
					cmSQL.Parameters.AddRange(aspParams)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Dim dsResult As New DataSet
						' Fill the dataset
						daSQL.Fill(dsResult, "WebUser")
						' Return the data set to the calling method
						Return dsResult
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		''' <summary> Method to get a DataSet from table "WebUser".</summary>
		Friend Shared Function GetDataSet( _
				ByVal scConnection As SqlConnection, _
				ByVal guidWebUserID As Guid) As DataSet
			' Looks up by WebUserID. AddWithValue infers the uniqueidentifier type from the Guid.
			' If nothing matches, the "WebUser" table comes back empty rather than as Nothing.
			Try
				' Concat the Where Clause if applicable
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser] WHERE [WebUserID] = @WebUserID"
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter for @WebUserID
					cmSQL.Parameters.AddWithValue("@WebUserID", guidWebUserID)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Dim dsResult As New DataSet
						' Fill the dataset
						daSQL.Fill(dsResult, "WebUser")
						' Return the data set to the calling method
						Return dsResult
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		''' <summary> Method to get a DataSet from table "WebUser".</summary>
		Friend Shared Function GetDataSetSort( _
				ByVal strOrderBy As String, _
				ByVal scConnection As SqlConnection, _
				ByVal guidWebUserID As Guid) As DataSet
			' The sort clause is checked before the select text is built, so a refused clause
			' never reaches a command.
			Try
				' Only column names, commas and sort directions are allowed in the sort clause
				If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*((\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?)*)?\s*$", RegexOptions.IgnoreCase) Then
					Throw New ApplicationException("Invalid sort clause: " & strOrderBy)
				End If
				' Concat the Where Clause if applicable
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser] WHERE [WebUserID] = @WebUserID"
				If Trim(strOrderBy) <> "" Then strSQLSelect &= " ORDER BY " & strOrderBy
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter for @WebUserID
					cmSQL.Parameters.AddWithValue("@WebUserID", guidWebUserID)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Dim dsResult As New DataSet
						' Fill the dataset
						daSQL.Fill(dsResult, "WebUser")
						' Return the data set to the calling method
						Return dsResult
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetDataSet: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		''' <summary> Method to get a single record row form table "WebUser".</summary>
		Friend Shared Function GetRecord( _
				ByVal scConnection As SqlConnection, _
				ByVal guidWebUserID As Guid) As DataSet
			' Runs the same key lookup as GetDataSet. The caller checks the row count of the
			' "WebUser" table to tell whether the key exists.
			Try
				' Create the SQL select statement
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser] WHERE [WebUserID] = @WebUserID"
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter for @WebUserID
					cmSQL.Parameters.AddWithValue("@WebUserID", guidWebUserID)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Dim dsResult As New DataSet
						' Fill the dataset
						daSQL.Fill(dsResult, "WebUser")
						' Return the data set to the calling method
						Return dsResult
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetRecord: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		''' <summary> Method to get a record in table "WebUser" and return the DataSet.</summary>
		Friend Shared Function GetRecord( _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter) As DataSet
			' Uses exact "=" matches joined with AND, the same as GetDataSet but without a sort.
			Try
				' Concat the Where Clause if applicable
				Dim strSQLWhereClause As New List(Of String)
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
				For Each pParameter As SqlParameter In aspParams
					If Not pParameter.ParameterName.StartsWith("@") Then
						Throw New ApplicationException("Parameter name missing leading '@'. " & _
								"Parameter: " & pParameter.ParameterName)
					Else
						strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & _
								pParameter.ParameterName)
					End If
				Next
				If strSQLWhereClause.Count > 0 Then
					strSQLSelect &= " WHERE " & Join(strSQLWhereClause.ToArray, " AND ")
				End If
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter
					cmSQL.Parameters.AddRange(aspParams)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Dim dsResult As New DataSet
						' Fill the dataset
						daSQL.Fill(dsResult, "WebUser")
						' Return the data set to the calling method
						Return dsResult
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetRecord: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		''' <summary> Method to get a record in table "WebUser" using SQL 'LIKE" with wildcards for string parameter values.</summary>
		Friend Shared Function GetRecordLike( _
				ByVal scConnection As SqlConnection, _
				ByVal ParamArray aspParams() As SqlParameter) As DataSet
			' Every String value is matched with LIKE, so a single pattern such as "%" on a text
			' column can return many rows.
			Try
				' Concat the Where Clause if applicable
				Dim strSQLWhereClause As New List(Of String)
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
				For Each pParameter As SqlParameter In aspParams
					If Not pParameter.ParameterName.StartsWith("@") Then
						Throw New ApplicationException("Parameter name missing leading '@'. " & _
								"Parameter: " & pParameter.ParameterName)
					Else
						If TypeOf pParameter.Value Is String Then
							strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] LIKE " & _
									pParameter.ParameterName)
						Else
							strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & _
									pParameter.ParameterName)
						End If
					End If
				Next
				If strSQLWhereClause.Count > 0 Then
					strSQLSelect &= " WHERE " & Join(strSQLWhereClause.ToArray, " AND ")
				End If
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter
					cmSQL.Parameters.AddRange(aspParams)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Dim dsResult As New DataSet
						' Fill the dataset
						daSQL.Fill(dsResult, "WebUser")
						' Return the data set to the calling method
						Return dsResult
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetRecord: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		''' <summary> Method to get a single data row form table "WebUser".</summary>
		''' <returns>clsDtWebUser.clsDrWebUser</returns>
		Friend Shared Function GetDataRow( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction) As clsDbWebUser.clsDrWebUser
			' Starts as Nothing so that an empty table gives the caller Nothing instead of a row.
			GetDataRow = Nothing
			' The command has to carry the transaction when the connection has one pending, or
			' SqlClient refuses to run it. No filter is applied here, so the row returned is
			' simply the first one the server sends back.
			Try
				' Concat the Where Clause if applicable
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection, stTransaction)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Using dtResult As New clsDbWebUser.clsDtWebUser
							' Fill the data table "WebUser"
							daSQL.Fill(dtResult)
							' Grab the first record (if any) and return to calling method
							If dtResult.Rows.Count > 0 Then GetDataRow = dtResult.Rows(0)
						End Using
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetDataRow: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		''' <summary> Method to get a single record from table "WebUser".</summary>
		''' <returns>clsDtWebUser.clsDrWebUser</returns>
		Friend Shared Function GetDataRow( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal ParamArray aspParams() As SqlParameter) As clsDbWebUser.clsDrWebUser
			' Starts as Nothing so that an empty result gives Nothing.
			GetDataRow = Nothing
			' Several rows can match the filter. Only the first is returned, and with no ORDER BY
			' the server decides which one that is.
			Try
				' Concat the Where Clause if applicable
				Dim strSQLWhereClause As New List(Of String)
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
				For Each pParameter As SqlParameter In aspParams
					If Not pParameter.ParameterName.StartsWith("@") Then
						Throw New ApplicationException("Parameter name missing leading '@'. " & _
								"Parameter: " & pParameter.ParameterName)
					Else
						strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & _
								pParameter.ParameterName)
					End If
				Next
				If strSQLWhereClause.Count > 0 Then
					strSQLSelect &= " WHERE " & Join(strSQLWhereClause.ToArray, " AND ")
				End If
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection, stTransaction)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter
					cmSQL.Parameters.AddRange(aspParams)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Using dtResult As New clsDbWebUser.clsDtWebUser
							' Fill the data table "WebUser"
							daSQL.Fill(dtResult)
							' Grab the first record (if any) and return to calling method
							If dtResult.Rows.Count > 0 Then GetDataRow = dtResult.Rows(0)
						End Using
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetDataRow: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		''' <summary> Method to get a single record from table "WebUser" using SQL 'LIKE" with wildcards for string parameter values.</summary>
		''' <returns>clsDtWebUser.clsDrWebUser</returns>
		Friend Shared Function GetDataRowLike( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal ParamArray aspParams() As SqlParameter) As clsDbWebUser.clsDrWebUser
			' Starts as Nothing so that an empty result gives Nothing.
			GetDataRowLike = Nothing
			' String values are matched with LIKE and other values with "=". Only the first
			' matching row is returned, and with no ORDER BY the server decides which one that is.
			Try
				' Concat the Where Clause if applicable
				Dim strSQLWhereClause As New List(Of String)
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser]"
				For Each pParameter As SqlParameter In aspParams
					If Not pParameter.ParameterName.StartsWith("@") Then
						Throw New ApplicationException("Parameter name missing leading '@'. " & _
								"Parameter: " & pParameter.ParameterName)
					Else
						If TypeOf pParameter.Value Is String Then
							strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] LIKE " & _
									pParameter.ParameterName)
						Else
							strSQLWhereClause.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & _
									pParameter.ParameterName)
						End If
					End If
				Next
				If strSQLWhereClause.Count > 0 Then
					strSQLSelect &= " WHERE " & Join(strSQLWhereClause.ToArray, " AND ")
				End If
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection, stTransaction)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter
					cmSQL.Parameters.AddRange(aspParams)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Using dtResult As New clsDbWebUser.clsDtWebUser
							' Fill the data table "WebUser"
							daSQL.Fill(dtResult)
							' Grab the first record (if any) and return to calling method
							If dtResult.Rows.Count > 0 Then GetDataRowLike = dtResult.Rows(0)
						End Using
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetDataRow: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
		' GetDataRow by the primary key
		''' <summary> Method to get a single record from table "WebUser".</summary>
		''' <returns>clsDtWebUser.clsDrWebUser</returns>
		Friend Shared Function GetDataRow( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal guidWebUserID As Guid) As clsDbWebUser.clsDrWebUser
			' Starts as Nothing so that an unknown key gives Nothing.
			GetDataRow = Nothing
			' Looks up by primary key inside the given transaction, so it sees that transaction's
			' uncommitted changes.
			Try
				' Concat the Where Clause if applicable
				Dim strSQLSelect As String = "SELECT [WebUserID], [WebUserName], [WebUserPasswordHash], [WebUserHome], [WebUserActive], [WebUserDescription] FROM [WebUser] WHERE [WebUserID] = @WebUserID"
				' Create a SQL command object to get a data set
				Using cmSQL As New SqlCommand(strSQLSelect, scConnection, stTransaction)
					' Set SQL command time out
					cmSQL.CommandTimeout = 5
					' Add SqlParameter for @WebUserID
					cmSQL.Parameters.AddWithValue("@WebUserID", guidWebUserID)
					' Create a SQL data adapter to get a dataset from a SQL command
					Using daSQL As New SqlDataAdapter(cmSQL)
						' Create a new data set
						Using dtResult As New clsDbWebUser.clsDtWebUser
							' Fill the data table "WebUser"
							daSQL.Fill(dtResult)
							' Grab the first record (if any) and return to calling method
							If dtResult.Rows.Count > 0 Then GetDataRow = dtResult.Rows(0)
						End Using
					End Using
				End Using
			Catch ex As ThreadAbortException
				Throw
			Catch ex As Exception
				Throw New ApplicationException("clsDbWebUser.GetDataRow: Error retrieving data from table ""WebUser"": " & ex.Message, ex)
			End Try
		End Function
#End Region

End Class
