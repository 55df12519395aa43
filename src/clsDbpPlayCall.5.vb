Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbpPlayCall

#Region "	Data Retrieval Methods"

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This sub returns a sorted dataset filled with all of the records in the 
	'''     database that meet the filter restrictions passed in the associated 
	'''     parameter list. If an invalid column name is passed in the sort field,
	'''     or the parameter list is malformed an exception will be thrown.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
		ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection, _
		ByVal ParamArray aspParams As SqlParameter() _
		) As DataSet
		Try

			Dim colQueryParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				' The parameter name, minus its '@', becomes the column name, so each parameter
				' must be named after a column of [pPlayCall]. For example, @PlayCallIsActive
				' yields "[PlayCallIsActive] = @PlayCallIsActive". Trim removes '@' from both ends
				' of the name, not just the front.
				colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If colQueryParams.Count > 0 Then
				' With no parameters there is no WHERE clause and every row is returned.
				' Conditions are joined with AND, so a row must satisfy all of them. For example,
				' two parameters give "WHERE [A] = @A AND [B] = @B".
				strSQL &= " WHERE " & Join(colQueryParams.ToArray(), " AND ")
			End If
			' Validation runs inside the Try, so a rejected sort expression reaches the caller
			' wrapped in an ApplicationException, with the validation message kept as
			' InnerException.
			ValidateOrderBy(strOrderBy)
			If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				' The timeout is in seconds. A query running longer than 5 seconds fails with a
				' SqlException, which the general catch wraps.
				cmdSelect.CommandTimeout = 5
				' AddRange attaches the caller's own SqlParameter objects to this command. A
				' SqlParameter can belong to only one parameter collection at a time, so the same
				' instances cannot be added to another command afterwards without being recreated
				' or cloned.
				cmdSelect.Parameters.AddRange(aspParams)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Dim dsReturn As New DataSet
					' Fill opens the connection if it is closed and closes it again afterwards; an
					' already open connection is left open. The table is named "pPlayCall", so
					' callers reach it through Tables("pPlayCall").
					sdA.Fill(dsReturn, "pPlayCall")
					Return dsReturn
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			' Every failure except a thread abort is wrapped here, and the original exception,
			' such as a SqlException, is kept as InnerException. The thread-abort catch above must
			' stay ahead of this one, or the abort would be wrapped as well.
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table """ & _
			 "pPlayCall" & """: " & ex.Message, ex)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This sub returns an unsorted dataset filled with all of the records in the 
	'''     database that meet the LIKE filter restrictions passed in the associated
	'''     parameter list. Unlike GetDataSet, GetDataSetLike assumes that string 
	'''     parameters (SqlDbType.VarChar, SqlDbType.NVarChar, etc.) are wildcards
	'''     whose value needs to be fed into a "LIKE" statement as opposed to an "="
	'''     statement.
	''' </summary>
	''' <remarks>
	'''		If the parameter list is malformed, or is strongly typed to the wrong data
	'''		types (e.g. a string data type is used for [PlayCallID] instead of a GUID
	'''     data type, an exception will be thrown.
	''' </remarks>
	Friend Shared Function GetDataSetLike( _
		ByVal scConnection As SqlConnection, _
		ByVal ParamArray aspParams As SqlParameter() _
		) As DataSet
		Try
			Dim colQueryParams As New List(Of String)
			Dim strSQL As String = _
				 "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				' The choice between LIKE and = follows the runtime type of Value, not the
				' parameter's SqlDbType. A parameter declared as NVarChar whose Value is DBNull or
				' Nothing is not a String here, so it gets = instead of LIKE.
				If TypeOf spParam.Value Is String Then
					' The caller supplies the wildcards % and _ inside the value. For example,
					' "Blitz%" on @PlayCallDescription gives "[PlayCallDescription] LIKE
					' @PlayCallDescription" and matches every description starting with Blitz. A
					' string without wildcards acts as an equality match.
					colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If colQueryParams.Count > 0 Then
				strSQL &= " WHERE " & Join(colQueryParams.ToArray(), " AND ")
			End If
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.CommandTimeout = 5
				cmdSelect.Parameters.AddRange(aspParams)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Dim dsReturn As New DataSet
					sdA.Fill(dsReturn, "pPlayCall")
					Return dsReturn
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table """ & _
			 "pPlayCall" & """: " & ex.Message, ex)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This sub returns sorted dataset filled with all of the records in the 
	'''     database that meet the LIKE filter restrictions passed in the associated
	'''     parameter list. Unlike GetDataSet, GetDataSetLike assumes that string 
	'''     parameters (SqlDbType.VarChar, SqlDbType.NVarChar, etc.) are wildcards
	'''     whose value needs to be fed into a "LIKE" statement as opposed to an "="
	'''     statement. If an invalid column name is passed in the sort field,
	'''     or the parameter list is malformed an exception will be thrown.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort( _
		ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection, _
		ByVal ParamArray aspParams As SqlParameter() _
		) As DataSet
		Try

			Dim colQueryParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If colQueryParams.Count > 0 Then
				strSQL &= " WHERE " & Join(colQueryParams.ToArray(), " AND ")
			End If
			' The sort expression is checked only after the WHERE clause has been built. It is
			' still checked before the SQL text reaches a command.
			ValidateOrderBy(strOrderBy)
			If Trim(strOrderBy) <> "" Then strSQL &= " ORDER BY " & strOrderBy
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.CommandTimeout = 5
				cmdSelect.Parameters.AddRange(aspParams)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Dim dsReturn As New DataSet
					sdA.Fill(dsReturn, "pPlayCall")
					Return dsReturn
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table """ & _
			 "pPlayCall" & """: " & ex.Message, ex)
		End Try
	End Function


	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This sub returns an unsorted dataset filled with the record that matches
	'''     the provided primary key.
	''' </summary>
	''' <remarks>
	'''		If the parameter list is malformed, or is strongly typed to the wrong data
	'''		types (e.g. a string data type is used for [PlayCallID] instead of a GUID
	'''     data type, an exception will be thrown.
	''' </remarks>
	Friend Shared Function GetDataSet( _
		ByVal scConnection As SqlConnection, _
		ByVal guidPlayCallID As Guid) As DataSet
		Try
			Dim strSQL As String = _
				 "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID"
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.CommandTimeout = 5
				' AddWithValue infers UniqueIdentifier from the Guid argument, so the key is
				' compared as a GUID rather than as text.
				cmdSelect.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Dim dsReturn As New DataSet
					sdA.Fill(dsReturn, "pPlayCall")
					Return dsReturn
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table """ & _
			 "pPlayCall" & """: " & ex.Message, ex)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This sub sorted returns a dataset filled with the record that matches
	'''     the provided primary key.
	''' </summary>
	''' <remarks>
	'''		If the parameter list is malformed, or is strongly typed to the wrong data
	'''		types (e.g. a string data type is used for [PlayCallID] instead of a GUID
	'''     data type, an exception will be thrown.
	''' </remarks>
	Friend Shared Function GetDataSetSort( _
		ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection, _
		ByVal guidPlayCallID As Guid) As DataSet
		Try
			' The sort expression is checked before the SQL text is built, so a rejected
			' expression never reaches a command.
			ValidateOrderBy(strOrderBy)
			Dim strSQL As String = _
				 "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID" & If(Trim(strOrderBy) = "", "", " ORDER BY " & strOrderBy)
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.CommandTimeout = 5
				' The key is bound as a GUID parameter; only the sort expression is concatenated
				' into the text.
				cmdSelect.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Dim dsReturn As New DataSet
					sdA.Fill(dsReturn, "pPlayCall")
					Return dsReturn
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataSet: Error retrieving data from table """ & _
			 "pPlayCall" & """: " & ex.Message, ex)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This sub returns a unsorted dataset filled with the database record 
	'''     matching the provided primary key.
	''' </summary>
	''' <remarks>
	'''		If the parameter list is malformed, or is strongly typed to the wrong data
	'''		types (e.g. a string data type is used for [PlayCallID] instead of a GUID
	'''     data type, an exception will be thrown.
	''' </remarks>
	Friend Shared Function GetRecord( _
		ByVal scConnection As SqlConnection, _
		ByVal guidPlayCallID As Guid) As DataSet
		Try
			Dim strSQL As String = _
				 "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID"
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.CommandTimeout = 5
				cmdSelect.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Dim dsReturn As New DataSet
					sdA.Fill(dsReturn, "pPlayCall")
					Return dsReturn
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetRecord: Error retrieving data from table """ & _
			 "pPlayCall" & """: " & ex.Message, ex)
		End Try
	End Function

		#Region "	GetRecord() Overloads - Retrieve by ParameterArray"

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This sub retrieves the record that matches the provided parameters into
	'''     a DataSet. Unlike GetDataSet the parameters are matched on equality, and 
	'''     as a result only one record should be returned. If multiple records are returned
	'''     by this function, this is due to the fact that the [PlayCallID], no primary key, 
	'''     is a GUID and not an Integer, i.e. [PlayCallID] column's value should have
	'''     been generated with the NewSequentialID() function.
	''' </summary>
	''' <remarks>
	'''		If the parameter list is malformed, or is strongly typed to the wrong data
	'''		types (e.g. a string data type is used for [PlayCallID] instead of a GUID
	'''     data type), an exception will be thrown.
	''' </remarks>
	Friend Shared Function GetRecord( _
		ByVal scConnection As SqlConnection, _
		ByVal ParamArray aspParams As SqlParameter()) _
		 As DataSet
		Try

			Dim colQueryParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				' Every parameter is compared with =, including strings, so wildcard characters in
				' a value are matched literally.
				colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' Without parameters this returns the whole table, not a single record.
			If colQueryParams.Count > 0 Then
				strSQL &= " WHERE " & Join(colQueryParams.ToArray(), " AND ")
			End If
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.CommandTimeout = 5
				cmdSelect.Parameters.AddRange(aspParams)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Dim dsReturn As New DataSet
					sdA.Fill(dsReturn, "pPlayCall")
					Return dsReturn
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbpPlayCall.GetRecord: Error retrieving data from table """ & "pPlayCall" & """: " & ex.Message, ex)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This sub retrieves the record that matches the provided parameters into
	'''     a DataSet. Unlike GetDataSet the parameters are matched on equality, and 
	'''     as a result only one record should be returned. If multiple records are returned
	'''     by this function, this is due to the fact that the [PlayCallID], no primary key, 
	'''     is a GUID and not an Integer, i.e. [PlayCallID] column's value should have
	'''     been generated with the NewSequentialID() function.
	''' </summary>
	''' <remarks>
	'''		Unlike GetRecord, GetRecordLike assumes that string parameters 
	'''     (SqlDbType.VarChar, SqlDbType.NVarChar, etc.) are wildcards whose value 
	'''     needs to be fed into a "LIKE" statement as opposed to an "=" statement.
	'''     If the parameter list is malformed, or is strongly typed to the wrong data
	'''		types (e.g. a string data type is used for [PlayCallID] instead of a GUID
	'''     data type), an exception will be thrown.
	''' </remarks>
	Friend Shared Function GetRecordLike( _
		ByVal scConnection As SqlConnection, _
		ByVal ParamArray aspParams As SqlParameter()) _
		 As DataSet
		Try

			Dim colQueryParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				' String values become LIKE conditions, so a wildcard value can return many
				' records, despite the method's name.
				If TypeOf spParam.Value Is String Then
					colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If colQueryParams.Count > 0 Then
				strSQL &= " WHERE " & Join(colQueryParams.ToArray(), " AND ")
			End If
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.CommandTimeout = 5
				cmdSelect.Parameters.AddRange(aspParams)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Dim dsReturn As New DataSet
					sdA.Fill(dsReturn, "pPlayCall")
					Return dsReturn
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbpPlayCall.GetRecord: Error retrieving data from table """ & "pPlayCall" & """: " & ex.Message, ex)
		End Try
	End Function

		#End Region

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This function returns a clsDrpPlayCall containing the first record of
	'''     the table within the scope of the provided connection and transaction.
	''' </summary>
	''' <remarks>
	'''		Returns Nothing if the table holds no records.
	''' </remarks>
	Friend Shared Function GetDataRow( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) As clsDrpPlayCall
		Dim drReturn As clsDrpPlayCall = Nothing
		Try
			Dim strSQL As String = _
				 "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			' When the connection has a pending local transaction, SqlCommand refuses to execute
			' unless that same transaction is set on the command. With a transaction present the
			' connection is already open, and Fill leaves it open.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdSelect.CommandTimeout = 5
				Using sdA As New SqlDataAdapter(cmdSelect)
					Using dtTable As New clsDtpPlayCall
						sdA.Fill(dtTable)
						If dtTable.Rows.Count > 0 Then
							' This cast relies on clsDtpPlayCall creating its rows as
							' clsDrpPlayCall. Nothing is returned when the table is empty.
							drReturn = CType(dtTable.Rows(0), clsDrpPlayCall)
						End If
					End Using
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataRow: Error retrieving data from table """ & _
			 "pPlayCall" & """: " & ex.Message, ex)
		End Try
		Return drReturn
	End Function

		#Region "	GetDataRow() Overloads - Retrieve by ParameterArray"

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This function returns a clsDrpPlayCall containing the record that matches
	'''     the provided parameters within the provided scope of the provided transaction.
	'''		Unlike GetDataSet the parameters are matched on equality, and as a result
	'''     only one record should be returned. If multiple records are returned
	'''     by this function, this is due to the fact that the [PlayCallID], the table's
	'''     primary key, is a GUID and not an Integer, i.e. [PlayCallID] column's value 
	'''     should have been generated with the NewSequentialID() function.
	''' </summary>
	''' <remarks>
	'''		If the parameter list is malformed, or is strongly typed to the wrong data
	'''		types (e.g. a string data type is used for [PlayCallID] instead of a GUID
	'''     data type), an exception will be thrown.
	''' </remarks>
	Friend Shared Function GetDataRow( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams As SqlParameter()) _
		 As clsDrpPlayCall
		Dim drReturn As clsDrpPlayCall = Nothing
		Try
			Dim colQueryParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If colQueryParams.Count > 0 Then
				strSQL &= " WHERE " & Join(colQueryParams.ToArray(), " AND ")
			End If
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdSelect.CommandTimeout = 5
				cmdSelect.Parameters.AddRange(aspParams)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Using dtTable As New clsDtpPlayCall
						sdA.Fill(dtTable)
						' When several rows match, only the first is returned and the rest are
						' dropped without any indication. Nothing means no row matched.
						If dtTable.Rows.Count > 0 Then
							'We can't use the Strongly Typed DataRow here because it comes from a 
							'different instance of the DataTable, so we'll implicitly type to the
							'base DataRow, then cast to the Typed DataRow.
							drReturn = CType(dtTable.Rows(0), clsDrpPlayCall)
						End If
					End Using
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbpPlayCall.GetDataRow: Error retrieving data from table """ & "pPlayCall" & """: " & ex.Message, ex)
		End Try
		Return drReturn
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This function returns a clsDrpPlayCall containing the record that matches
	'''     the provided parameters within the provided scope of the provided transaction.
	'''     Unlike Like, GetDataRowLike assumes that string 
	'''     parameters (SqlDbType.VarChar, SqlDbType.NVarChar, etc.) are wildcards
	'''     whose value needs to be fed into a "LIKE" statement as opposed to an "="
	'''     statement.
	'''		Unlike GetDataSet the parameters are matched on equality, and as a result
	'''     only one record should be returned. If multiple records are returned
	'''     by this function, this is due to the fact that the [PlayCallID], the table's
	'''     primary key, is a GUID and not an Integer, i.e. [PlayCallID] column's value 
	'''     should have been generated with the NewSequentialID() function.
	''' </summary>
	''' <remarks>
	'''		If the parameter list is malformed, or is strongly typed to the wrong data
	'''		types (e.g. a string data type is used for [PlayCallID] instead of a GUID
	'''     data type), an exception will be thrown.
	''' </remarks>
	Friend Shared Function GetDataRowLike( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams As SqlParameter()) _
		 As clsDrpPlayCall
		Dim drReturn As clsDrpPlayCall = Nothing
		Try
			Dim colQueryParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					 spParam.ParameterName)
				End If
				' String values become LIKE conditions and all others become = conditions, the
				' same rule as GetDataSetLike.
				If TypeOf spParam.Value Is String Then
					colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					colQueryParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If colQueryParams.Count > 0 Then
				strSQL &= " WHERE " & Join(colQueryParams.ToArray(), " AND ")
			End If
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdSelect.CommandTimeout = 5
				cmdSelect.Parameters.AddRange(aspParams)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Using dtTable As New clsDtpPlayCall
						sdA.Fill(dtTable)
						' A wildcard value can match many rows; only the first in server order is
						' returned, and the others are discarded.
						If dtTable.Rows.Count > 0 Then
							drReturn = CType(dtTable.Rows(0), clsDrpPlayCall)
						End If
					End Using
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			 "clsDbpPlayCall.GetDataRow: Error retrieving data from table """ & "pPlayCall" & """: " & ex.Message, ex)
		End Try
		Return drReturn
	End Function

		#End Region

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		This function returns a clsDrpPlayCall containing the record that matches
	'''     the provided primary key within the provided scope of the provided
	'''     transaction.
	''' </summary>
	''' <remarks>
	'''		If the parameter list is malformed, or is strongly typed to the wrong data
	'''		types (e.g. a string data type is used for [PlayCallID] instead of a GUID
	'''     data type), an exception will be thrown.
	'''     Returns Nothing if no records match the primary key.
	''' </remarks>
	Friend Shared Function GetDataRow( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal guidPlayCallID As Guid) As clsDrpPlayCall
		Dim drReturn As clsDrpPlayCall = Nothing
		Try
			Dim strSQL As String = _
				 "SELECT [PlayCallID], [PlayCallDescription], [PlayCallIsActive], [PlayCallIsCurrent] FROM [pPlayCall] WHERE [PlayCallID] = @PlayCallID"
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdSelect.CommandTimeout = 5
				' The key is bound through AddWithValue as a GUID, so the command carries both the
				' key and the transaction.
				cmdSelect.Parameters.AddWithValue("@PlayCallID", guidPlayCallID)
				Using sdA As New SqlDataAdapter(cmdSelect)
					Using dtTable As New clsDtpPlayCall
						sdA.Fill(dtTable)
						' At most the first matching row is returned. Nothing means no row has
						' this key.
						If dtTable.Rows.Count > 0 Then
							drReturn = CType(dtTable.Rows(0), clsDrpPlayCall)
						End If
					End Using
				End Using
			End Using
		Catch ex As ThreadAbortException
			'	Allow this exception - thrown by Response.End, Response.Redirect
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpPlayCall.GetDataRow: Error retrieving data from table """ & _
			 "pPlayCall" & """: " & ex.Message, ex)
		End Try
		Return drReturn
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''		Rejects a sort expression that holds anything but column names,
	'''     brackets, commas, dots and sort keywords.
	''' </summary>
	Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)
		' Nothing and an empty string both pass this check. Otherwise only a comma-separated
		' list of column names (plain or bracketed, optionally dotted), each optionally
		' followed by ASC or DESC, is allowed. So "[PlayCallDescription] DESC, PlayCallID"
		' passes, while any other word, quote, semicolon, dash or parenthesis is rejected.
		' The expression is concatenated into the SQL text rather than sent as a parameter,
		' so it must pass this check first.
		Const strName As String = "(?:\[[\w\s]+\]|\w+)"
		Const strTerm As String = strName & "(?:\." & strName & ")*(?:\s+(?:ASC|DESC))?"
		If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, _
		 "^\s*(?:" & strTerm & "(?:\s*,\s*" & strTerm & ")*)?\s*$", RegexOptions.IgnoreCase) Then
			Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
		End If
	End Sub

#End Region

End Class
