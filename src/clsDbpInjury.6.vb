' Reads rows from the pInjury table into a typed table (clsDtpInjury), a single typed row
' (clsDrpInjury) or a plain DataSet, and every query selects the same seven columns. Each method
' builds its SQL text, runs it through a SqlCommand tied to the caller's connection and
' transaction with a five-second timeout, and fills the result with a SqlDataAdapter. The
' ParamArray overloads turn each SqlParameter's name into both the filtered column and its
' placeholder, joined with AND. The Like variants compare string values with LIKE. The Sort
' variants append an ORDER BY that CheckedOrderBy has accepted. Every failure except a thread
' abort is rethrown as an ApplicationException that keeps the original as its inner exception.
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpInjury

#Region " Methods - Helpers "

	''' <summary>
	''' Accepts a comma-separated list of the seven pInjury columns, matched without regard to case;
	''' each may carry a "pInjury." prefix, square brackets and ASC or DESC. For example
	''' "pInjury.InjuryDateStart DESC, [PlayerID]" passes, while "PlayerID, Foo" throws because Foo
	''' is not listed. A string that passes is returned unchanged and is pasted into the SQL text.
	''' </summary>
	Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
		' A single sort term: an optional table prefix, one of the listed column names, then an
		' optional direction separated by whitespace.
		Dim lstr_Column As String = "(?:\[?pInjury\]?\.)?\[?(?:InjuryID|PlayerID|InjuryDateStart|InjuryDateExpectedRecovery|InjuryDateActualRecovery|InjuryNote|InjuryIsActive)\]?(?:\s+(?:ASC|DESC))?"
		' Anchored at both ends, so the whole string must consist of sort terms. It needs at least
		' one term, which means an empty or all-blank string is rejected.
		Dim lstr_Pattern As String = "^\s*" & lstr_Column & "(?:\s*,\s*" & lstr_Column & ")*\s*$"

		' The Nothing test comes first and OrElse short-circuits, so Regex.IsMatch is never handed
		' a null input.
		If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, lstr_Pattern, RegexOptions.IgnoreCase) Then
			Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
		End If

		CheckedOrderBy = strOrderBy
	End Function

#End Region

#Region " Methods - Accessors - GetRow "

	''' <summary>
	''' Returns the first row matching every given parameter, or Nothing if no row matches. With no
	''' parameters there is no WHERE clause and the whole table is read. The query has no ORDER BY,
	''' so when several rows match, the query does not fix which one comes first.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrpInjury
		Dim la_Return As clsDrpInjury = Nothing
		Dim lastr_Where As List(Of String)
		Dim lstr_Sql As String
		Dim lsp_Param As SqlParameter

		Try
	
			lastr_Where = New List(Of String)
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			For Each lsp_Param In aspParams
				' The parameter name does double duty, as the placeholder and, with the "@"
				' removed, as the column name. It must therefore start with "@" to be a valid
				' placeholder.
				If Not lsp_Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lsp_Param.ParameterName)
				' For example, @PlayerID produces "[PlayerID] = @PlayerID". The bracketed name
				' comes straight from the parameter name, so it must match a pInjury column or the
				' server rejects the statement.
				lastr_Where.Add("[" & lsp_Param.ParameterName.Trim("@"c) & "] = " & lsp_Param.ParameterName)
			Next
	
			If lastr_Where.Count > 0 Then
				' Two parameters give " WHERE [A] = @A AND [B] = @B". The clause is added only
				' when there is at least one parameter, because a bare WHERE would be invalid SQL.
				lstr_Sql &= " WHERE " & Join(lastr_Where.ToArray, " AND ")
			End If

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				' Five seconds. A query that runs longer fails with a SqlException, which the
				' handler below wraps.
				lcmdToExecute.CommandTimeout = 5
				' The placeholders written into the WHERE text are resolved by these same
				' parameter objects.
				lcmdToExecute.Parameters.AddRange(aspParams)
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					Using ldtb_Table As clsDtpInjury = New clsDtpInjury
						ldap_Adapter.Fill(ldtb_Table)
						' Only the first row is kept, and any further matches are discarded. The
						' cast relies on clsDtpInjury producing clsDrpInjury rows.
						If ldtb_Table.Rows.Count > 0 Then la_Return = CType(ldtb_Table.Rows(0), clsDrpInjury)
					End Using
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			' Rethrown as-is so that a thread abort passes through without being wrapped by the
			' general handler that follows.
			Throw
		Catch lex_Exception As Exception
			' The message names the method and the table and adds the original message. The
			' original exception is kept as the inner exception.
			Throw New ApplicationException("clsDbpInjury.GetDataRow: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataRow = la_Return
	End Function
	
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDrpInjury
		Dim la_Return As clsDrpInjury = Nothing
		Dim lastr_Where As List(Of String)
		Dim lstr_Sql As String
		Dim lsp_Param As SqlParameter

		Try
	
			lastr_Where = New List(Of String)
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			For Each lsp_Param In aspParams
				If Not lsp_Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lsp_Param.ParameterName)
				' The choice depends on the runtime type of Value, not on the parameter's
				' SqlDbType. A value of Nothing or DBNull is not a String and falls through to
				' "=".
				If TypeOf lsp_Param.Value Is String Then
					lastr_Where.Add("[" & lsp_Param.ParameterName.Trim("@"c) & "] LIKE " & lsp_Param.ParameterName)
				Else
					lastr_Where.Add("[" & lsp_Param.ParameterName.Trim("@"c) & "] = " & lsp_Param.ParameterName)
				End If
			Next
	
			If lastr_Where.Count > 0 Then
				lstr_Sql &= " WHERE " & Join(lastr_Where.ToArray, " AND ")
			End If

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				lcmdToExecute.Parameters.AddRange(aspParams)
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					Using ldtb_Table As clsDtpInjury = New clsDtpInjury
						ldap_Adapter.Fill(ldtb_Table)
						If ldtb_Table.Rows.Count > 0 Then la_Return = CType(ldtb_Table.Rows(0), clsDrpInjury)
					End Using
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataRow: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataRowLike = la_Return
	End Function

	''' <summary>
	''' Looks up a row by its InjuryID with a fixed, fully parameterised query. It returns Nothing
	''' when no row has that ID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidInjuryID As Guid) As clsDrpInjury
		Dim la_Return As clsDrpInjury = Nothing
		Dim lstr_Sql As String

		Try
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID"

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				' Because the value is a Guid, AddWithValue gives the parameter the
				' uniqueidentifier type.
				lcmdToExecute.Parameters.AddWithValue("@InjuryID", guidInjuryID)
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					Using ldtb_Table As clsDtpInjury = New clsDtpInjury
						ldap_Adapter.Fill(ldtb_Table)
						If ldtb_Table.Rows.Count > 0 Then la_Return = CType(ldtb_Table.Rows(0), clsDrpInjury)
					End Using
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataRow: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataRow = la_Return
	End Function

#End Region

#Region " Methods - Accessors - GetTable "
	
	''' <summary>
	''' Reads the whole table with no filter and no ordering. The returned table is not disposed
	''' here, so the caller owns it.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtpInjury
		Dim ldtb_Return As clsDtpInjury
		Dim lstr_Sql As String

		Try
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					' The table is created inside the adapter's Using block but is not itself
					' disposed, so it outlives the block and is returned. If Fill throws, the
					' handler below rethrows and nothing is returned.
					ldtb_Return = New clsDtpInjury
					ldap_Adapter.Fill(ldtb_Return)
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataTable = ldtb_Return
	End Function
	
	''' <summary>
	''' Reads the whole table ordered by a caller-supplied sort expression.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtpInjury
		Dim ldtb_Return As clsDtpInjury
		Dim lstr_Sql As String

		Try
	
			' CheckedOrderBy runs while the SQL is being built, before any command exists, so a
			' rejected sort never reaches the server. Its ApplicationException is raised inside
			' the Try, so the general handler wraps it a second time.
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] ORDER BY " & CheckedOrderBy(strOrderBy)

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					ldtb_Return = New clsDtpInjury
					ldap_Adapter.Fill(ldtb_Return)
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataTableSort = ldtb_Return
	End Function

	''' <summary>
	''' Returns every row matching all the given parameters, using the same WHERE construction as
	''' the ParamArray GetDataRow. With an empty parameter list it reads the whole table.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtpInjury
		Dim ldtb_Return As clsDtpInjury
		Dim lastr_Where As List(Of String)
		Dim lstr_Sql As String
		Dim lsp_Param As SqlParameter

		Try
	
			lastr_Where = New List(Of String)
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			For Each lsp_Param In aspParams
				If Not lsp_Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lsp_Param.ParameterName)
				lastr_Where.Add("[" & lsp_Param.ParameterName.Trim("@"c) & "] = " & lsp_Param.ParameterName)
			Next
	
			If lastr_Where.Count > 0 Then
				lstr_Sql &= " WHERE " & Join(lastr_Where.ToArray, " AND ")
			End If

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				lcmdToExecute.Parameters.AddRange(aspParams)
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					ldtb_Return = New clsDtpInjury
					ldap_Adapter.Fill(ldtb_Return)
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataTable = ldtb_Return
	End Function

	''' <summary>
	''' Combines the equality filter of the ParamArray GetDataTable with a checked sort expression.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtpInjury
		Dim ldtb_Return As clsDtpInjury
		Dim lastr_Where As List(Of String)
		Dim lstr_Sql As String
		Dim lsp_Param As SqlParameter

		Try
	
			lastr_Where = New List(Of String)
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			For Each lsp_Param In aspParams
				If Not lsp_Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lsp_Param.ParameterName)
				lastr_Where.Add("[" & lsp_Param.ParameterName.Trim("@"c) & "] = " & lsp_Param.ParameterName)
			Next
	
			If lastr_Where.Count > 0 Then
				lstr_Sql &= " WHERE " & Join(lastr_Where.ToArray, " AND ")
			End If
			' ORDER BY is appended only after the optional WHERE clause, because SQL requires this
			' order. The sort check happens after the parameter-name checks, so a bad parameter
			' name is reported first.
			lstr_Sql &= " ORDER BY " & CheckedOrderBy(strOrderBy)

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				lcmdToExecute.Parameters.AddRange(aspParams)
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					ldtb_Return = New clsDtpInjury
					ldap_Adapter.Fill(ldtb_Return)
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataTableSort = ldtb_Return
	End Function

	''' <summary>
	''' Returns all rows matching the parameters, with LIKE for string values and "=" for everything
	''' else, exactly as in GetDataRowLike.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtpInjury
		Dim ldtb_Return As clsDtpInjury
		Dim lastr_Where As List(Of String)
		Dim lstr_Sql As String
		Dim lsp_Param As SqlParameter

		Try
	
			lastr_Where = New List(Of String)
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			For Each lsp_Param In aspParams
				If Not lsp_Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lsp_Param.ParameterName)
				If TypeOf lsp_Param.Value Is String Then
					lastr_Where.Add("[" & lsp_Param.ParameterName.Trim("@"c) & "] LIKE " & lsp_Param.ParameterName)
				Else
					lastr_Where.Add("[" & lsp_Param.ParameterName.Trim("@"c) & "] = " & lsp_Param.ParameterName)
				End If
			Next
	
			If lastr_Where.Count > 0 Then
				lstr_Sql &= " WHERE " & Join(lastr_Where.ToArray, " AND ")
			End If

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				lcmdToExecute.Parameters.AddRange(aspParams)
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					ldtb_Return = New clsDtpInjury
					ldap_Adapter.Fill(ldtb_Return)
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataTableLike = ldtb_Return
	End Function
	
	''' <summary>
	''' The pattern filter of GetDataTableLike followed by a checked ORDER BY. An empty parameter
	''' list therefore gives the whole table sorted.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtpInjury
		Dim ldtb_Return As clsDtpInjury
		Dim lastr_Where As List(Of String)
		Dim lstr_Sql As String
		Dim lsp_Param As SqlParameter

		Try
	
			lastr_Where = New List(Of String)
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"
			For Each lsp_Param In aspParams
				If Not lsp_Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lsp_Param.ParameterName)
				If TypeOf lsp_Param.Value Is String Then
					lastr_Where.Add("[" & lsp_Param.ParameterName.Trim("@"c) & "] LIKE " & lsp_Param.ParameterName)
				Else
					lastr_Where.Add("[" & lsp_Param.ParameterName.Trim("@"c) & "] = " & lsp_Param.ParameterName)
				End If
			Next
	
			If lastr_Where.Count > 0 Then
				lstr_Sql &= " WHERE " & Join(lastr_Where.ToArray, " AND ")
			End If
			lstr_Sql &= " ORDER BY " & CheckedOrderBy(strOrderBy)

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				lcmdToExecute.Parameters.AddRange(aspParams)
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					ldtb_Return = New clsDtpInjury
					ldap_Adapter.Fill(ldtb_Return)
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataTableLikeSort = ldtb_Return
	End Function

#End Region

#Region " Methods - Accessors - GetTableRelatedData "
	
	''' <summary>
	''' Returns, as a table rather than a single row, every row whose InjuryID equals the given
	''' Guid. The table is empty when nothing matches.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidInjuryID As Guid) As clsDtpInjury
		Dim ldtb_Return As clsDtpInjury
		Dim lstr_Sql As String

		Try
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID"

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				lcmdToExecute.Parameters.AddWithValue("@InjuryID", guidInjuryID)
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					ldtb_Return = New clsDtpInjury
					ldap_Adapter.Fill(ldtb_Return)
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataTable = ldtb_Return
	End Function

	''' <summary>
	''' The InjuryID lookup as a table, with a checked ORDER BY placed after the fixed WHERE clause.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidInjuryID As Guid) As clsDtpInjury
		Dim ldtb_Return As clsDtpInjury
		Dim lstr_Sql As String

		Try
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] WHERE [InjuryID] = @InjuryID ORDER BY " & CheckedOrderBy(strOrderBy)

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				lcmdToExecute.Parameters.AddWithValue("@InjuryID", guidInjuryID)
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					ldtb_Return = New clsDtpInjury
					ldap_Adapter.Fill(ldtb_Return)
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataTable: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataTableSort = ldtb_Return
	End Function

#End Region

#Region " Methods - Accessors - GetDataSet "
	
	''' <summary>
	''' Reads the whole table into a new untyped DataSet instead of the typed table.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As DataSet
		Dim ldst_Return As DataSet
		Dim lstr_Sql As String

		Try
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury]"

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					ldst_Return = New DataSet
					' The result table is named "pInjury", so callers find it as Tables("pInjury")
					' rather than under the adapter's default name.
					ldap_Adapter.Fill(ldst_Return, "pInjury")
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataSet = ldst_Return
	End Function
	
	''' <summary>
	''' The whole table as a DataSet, ordered by a sort expression that CheckedOrderBy has accepted.
	''' A rejected sort is wrapped by the handler below, as in the other Sort methods.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As DataSet
		Dim ldst_Return As DataSet
		Dim lstr_Sql As String

		Try
	
			lstr_Sql = "SELECT [InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive] FROM [pInjury] ORDER BY " & CheckedOrderBy(strOrderBy)

			Using lcmdToExecute As SqlCommand = New SqlCommand(lstr_Sql, scConnection, stTransaction)
				lcmdToExecute.CommandTimeout = 5
				Using ldap_Adapter As SqlDataAdapter = New SqlDataAdapter(lcmdToExecute)
					ldst_Return = New DataSet
					ldap_Adapter.Fill(ldst_Return, "pInjury")
				End Using
			End Using

		Catch lex_Exception As Threading.ThreadAbortException
			Throw
		Catch lex_Exception As Exception
			Throw New ApplicationException("clsDbpInjury.GetDataSet: Error retrieving data from table ""pInjury"": " & lex_Exception.Message, lex_Exception)
		End Try
	
		GetDataSetSort = ldst_Return
	End Function

#End Region

End Class
