' Reads rows of the pRotationSetup table into either a typed clsDtpRotationSetup table or a
' DataSet whose table is named "pRotationSetup". Every method builds a SELECT over the same eight
' columns, opens its own connection from g_strConnectionString, fills through a SqlDataAdapter and
' returns the result. Filters come either from a GUID key or from caller-supplied SqlParameters,
' whose names become column names. Every ORDER BY is rebuilt by NormalizeOrderBy from the
' s_astrSortColumns list before it is joined to the SQL. Any failure except a thread abort is
' rethrown as an ApplicationException that carries a method label and the inner exception.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpRotationSetup

	''' <summary>
	''' The only column names NormalizeOrderBy accepts. Matching ignores case, but the spelling
	''' stored here is what reaches the SQL, so a column added to the SELECT lists can only be
	''' sorted on once it is also added here.
	''' </summary>
	Private Shared ReadOnly s_astrSortColumns As String() = { _
		"RotationSetupID", "GameDayID", "RotationSetupQuarter", "PlayerID", _
		"RotationSetupRow", "RotationSetupColumn", "RotationNote", "RotationPlayerBench"}

	''' <summary>
	''' Rebuilds the caller's order-by text from checked pieces instead of passing it through. For
	''' example, "playerid desc, [RotationSetupRow]" becomes "[PlayerID] DESC, [RotationSetupRow]".
	''' An empty string splits into one empty item with zero tokens and throws, so callers must
	''' always name at least one column.
	''' </summary>
	Private Shared Function NormalizeOrderBy(ByVal strOrderBy As String) As String
		' Checked before Split so that a missing argument gives this message rather than a
		' NullReferenceException, which the callers' catch blocks would wrap anyway.
		If strOrderBy Is Nothing Then Throw New ApplicationException("Order by statement missing.")
		Dim aParts As New List(Of String)
		' Each comma-separated item is one sort term. A trailing comma, as in "PlayerID,",
		' produces an empty item that the token check below rejects.
		For Each strItem As String In strOrderBy.Split(","c)
			' Splitting on spaces, tabs and line breaks with RemoveEmptyEntries lets any amount of
			' whitespace separate the column from the direction.
			Dim astrTokens As String() = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
			' Allows a bare column or a column plus direction only. A third token, such as
			' "PlayerID DESC extra", throws, and so does a bracketed name containing a space.
			If astrTokens.Length < 1 OrElse astrTokens.Length > 2 Then Throw New ApplicationException("Invalid order by statement: " & strOrderBy)
			Dim strColumn As String = astrTokens(0)
			' Removes one enclosing pair of brackets so that "[GameDayID]" matches too. The length
			' test leaves "[]" unchanged, and it then fails the lookup.
			If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
			Dim strMatch As String = Nothing
			' The scan does not stop early, but the listed names differ even ignoring case, so at
			' most one can match.
			For Each strKnown As String In s_astrSortColumns
				If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strKnown
			Next
			' The error quotes the token exactly as given, brackets included, rather than the
			' stripped name.
			If strMatch Is Nothing Then Throw New ApplicationException("Invalid order by column: " & astrTokens(0))
			' The canonical spelling from the list is bracketed again, so nothing the caller typed
			' is copied into the SQL.
			Dim strPart As String = "[" & strMatch & "]"
			If astrTokens.Length = 2 Then
				' Upper-casing lets "desc" or "Asc" through and makes the output use ASC or DESC
				' in capitals.
				Dim strDirection As String = astrTokens(1).ToUpperInvariant()
				If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then Throw New ApplicationException("Invalid order by direction: " & astrTokens(1))
				strPart &= " " & strDirection
			End If
			aParts.Add(strPart)
		Next
		' An input of "RotationSetupQuarter,PlayerID asc" joins to "[RotationSetupQuarter],
		' [PlayerID] ASC".
		Return String.Join(", ", aParts.ToArray())
	End Function

#Region " Database Procedures "

#Region " Select "

#Region " GetDataTable "

#Region " GetDataTableLikeSort "
	''' <summary>
	''' Retrieves data from the database table filtered on wildcard values. Orders the results.
	''' </summary>
	''' <param name="strOrderBy">Order by statement (without 'ORDER BY').</param>
	''' <param name="aspParams">Parameters used to select records.</param>
	''' <returns>DataTable of fetched records.</returns>
	''' <remarks>
	''' Will automatically convert string parameters to "LIKE" statements.
	''' </remarks>
	Friend Shared Function GetDataTableLikeSort( ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter() ) As clsDtpRotationSetup

		Try
		

			'Build statement
			Dim aParams As New List(Of String)
			' The column list fixes which fields the typed table receives. It must stay in step
			' with s_astrSortColumns and the other SELECT texts below.
			Dim strStmt As String = "SELECT [RotationSetupID], [GameDayID], [RotationSetupQuarter], [PlayerID], [RotationSetupRow], [RotationSetupColumn], [RotationNote], [RotationPlayerBench] FROM [pRotationSetup]"
			' The text after the leading '@' is used as the column name, for example "@PlayerID"
			' gives "[PlayerID]". Each parameter name must therefore be a column of
			' pRotationSetup. Trim removes '@' from both ends of the name.
			For Each pParam As SqlParameter In aspParams

				If Not pParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				' String values are compared with LIKE, so the caller puts wildcards such as '%'
				' into the value itself. All other values, GUIDs included, use equality.
				If TypeOf pParam.Value Is String Then
					aParams.Add("[" & pParam.ParameterName.Trim(new Char() {"@"c}) & "] LIKE " & pParam.ParameterName)
				Else
					aParams.Add("[" & pParam.ParameterName.Trim(new Char() {"@"c}) & "] = " & pParam.ParameterName)
				End If

			Next
			' Conditions are joined with AND. With no parameters there is no WHERE and every row
			' is returned.
			If aParams.Count > 0 Then strStmt &= " WHERE " & String.Join(" AND ", aParams.ToArray())
			' The ORDER BY is added after the WHERE clause. If NormalizeOrderBy throws, this
			' happens before any connection is opened, and the error is wrapped by the catch
			' below.
			strStmt &= " ORDER BY " & NormalizeOrderBy(strOrderBy)

			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				Using cmSQL As New SqlCommand(strStmt, cnSQL)
					' Five seconds. A slower query times out and surfaces as the wrapped
					' ApplicationException.
					cmSQL.CommandTimeout = 5
					' The caller's SqlParameter objects themselves are added to this command's
					' collection. Their names must match the placeholders written into the WHERE
					' text above.
					cmSQL.Parameters.AddRange(aspParams)

					Using adSQL As New SqlDataAdapter(cmSQL)

						' Fill on an already open connection leaves it open. The Using blocks
						' close and dispose it.
						Dim dt As New clsDtpRotationSetup
						adSQL.Fill(dt)
						' Returning from inside the Using blocks still disposes the adapter,
						' command and connection in reverse order.
						Return dt

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			' A thread abort is rethrown as it is, so it never becomes an ApplicationException.
			Throw
		Catch ex As Exception
			' The wrapper keeps the original exception as InnerException and repeats its message,
			' so callers can inspect either.
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region " GetDataTable(1) RotationSetupID "
	''' <summary>
	''' Retrieves data from the database table using the
	''' primary key to specify the row.
	''' </summary>
	''' <param name="guidRotationSetupID">RotationSetupID</param>
	''' <returns>DataTable of fetched records.</returns>
	Friend Shared Function GetDataTable( _
			ByVal guidRotationSetupID As System.Guid _
		)  As clsDtpRotationSetup

		' Looks up rows by key. When no row matches, it returns an empty typed table, not Nothing.
		Try

			' Const works here because the statement has no runtime parts; the key travels only as
			' the parameter.
			Const strStmt As String = "SELECT " & _
					"[RotationSetupID], " & _
					"[GameDayID], " & _
					"[RotationSetupQuarter], " & _
					"[PlayerID], " & _
					"[RotationSetupRow], " & _
					"[RotationSetupColumn], " & _
					"[RotationNote], " & _
					"[RotationPlayerBench] " & _
				"FROM [pRotationSetup] " & _
				"WHERE [RotationSetupID] = @RotationSetupID"


			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				Using cmSQL As New SqlCommand(strStmt, cnSQL)
					cmSQL.CommandTimeout = 5

					' AddWithValue infers the SQL type from the Guid argument. Guid.Empty is
					' queried like any other value.
					cmSQL.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)

					Using adSQL As New SqlDataAdapter(cmSQL)

						Dim dt As New clsDtpRotationSetup
						adSQL.Fill(dt)
						Return dt

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region " GetDataTable(2) RotationSetupID Sort "
	''' <summary>
	''' Retrieves data from the database table using the
	''' primary key to specify the row. Orders the results.
	''' </summary>
	''' <param name="strOrderBy">Order by statement (without 'ORDER BY').</param>
	''' <param name="guidRotationSetupID">RotationSetupID</param>
	''' <returns>DataTable of fetched records.</returns>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal guidRotationSetupID As System.Guid _
		)  As clsDtpRotationSetup

		Try

			' The constant ends in "ORDER BY " on purpose; the checked sort terms are appended
			' when the command is created.
			Const strStmt As String = "SELECT " & _
					"[RotationSetupID], " & _
					"[GameDayID], " & _
					"[RotationSetupQuarter], " & _
					"[PlayerID], " & _
					"[RotationSetupRow], " & _
					"[RotationSetupColumn], " & _
					"[RotationNote], " & _
					"[RotationPlayerBench] " & _
				"FROM [pRotationSetup] " & _
				"WHERE [RotationSetupID] = @RotationSetupID " & _
				"ORDER BY "

			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				' NormalizeOrderBy runs after the connection has opened, so an invalid sort string
				' throws with a connection already open. The Using block still disposes that
				' connection.
				Using cmSQL As New SqlCommand(strStmt & NormalizeOrderBy(strOrderBy), cnSQL)
					cmSQL.CommandTimeout = 5

					cmSQL.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)

					Using adSQL As New SqlDataAdapter(cmSQL)

						Dim dt As New clsDtpRotationSetup
						adSQL.Fill(dt)
						Return dt

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataTable: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#End Region

#Region " GetDataSet "

#Region " GetDataSet(1) "
	''' <summary>
	''' Retrieves data from the database table.
	''' </summary>
	''' <returns>DataSet of fetched records.</returns>
	Friend Shared Function GetDataSet() As DataSet

		Try

			' No filter and no ordering: every row of the table is read in the server's order.
			Const strStmt As String = "SELECT " & _
					"[RotationSetupID], " & _
					"[GameDayID], " & _
					"[RotationSetupQuarter], " & _
					"[PlayerID], " & _
					"[RotationSetupRow], " & _
					"[RotationSetupColumn], " & _
					"[RotationNote], " & _
					"[RotationPlayerBench] " & _
				"FROM [pRotationSetup]"

			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				Using cmSQL As New SqlCommand(strStmt, cnSQL)
					cmSQL.CommandTimeout = 5

					Using adSQL As New SqlDataAdapter(cmSQL)
						Dim ds As New DataSet
						' Naming the table in Fill lets callers use ds.Tables("pRotationSetup")
						' rather than the default name.
						adSQL.Fill(ds, "pRotationSetup")
						Return ds

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region " GetDataSetSort(2) "
	''' <summary>
	''' Retrieves data from the database table.
	''' </summary>
	''' <param name="strOrderBy">Order by statement (without 'ORDER BY').</param>
	''' <returns>DataSet of fetched records.</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As DataSet

		Try

			' A Dim instead of a Const because the sort text is computed at run time. An invalid
			' sort string throws here, inside the Try, before any connection opens.
			Dim strStmt As String = "SELECT " & _
					"[RotationSetupID], " & _
					"[GameDayID], " & _
					"[RotationSetupQuarter], " & _
					"[PlayerID], " & _
					"[RotationSetupRow], " & _
					"[RotationSetupColumn], " & _
					"[RotationNote], " & _
					"[RotationPlayerBench] " & _
				"FROM [pRotationSetup] " & _
				"ORDER BY " & NormalizeOrderBy(strOrderBy)

			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				Using cmSQL As New SqlCommand(strStmt, cnSQL)
					cmSQL.CommandTimeout = 5

					Using adSQL As New SqlDataAdapter(cmSQL)
						Dim ds As New DataSet
						adSQL.Fill(ds, "pRotationSetup")
						Return ds

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region " GetDataSet(3) "
	''' <summary>
	''' Retrieves data from the database table.
	''' </summary>
	''' <param name="aspParams">Parameters used to select records.</param>
	''' <returns>DataSet of fetched records.</returns>
	Friend Shared Function GetDataSet( _
			ByVal ParamArray aspParams As SqlParameter() _
		) As DataSet

		Try


			'Build statement
			Dim aParams As New List(Of String)
			Dim strStmt As String = "SELECT " & _
					"[RotationSetupID], " & _
					"[GameDayID], " & _
					"[RotationSetupQuarter], " & _
					"[PlayerID], " & _
					"[RotationSetupRow], " & _
					"[RotationSetupColumn], " & _
					"[RotationNote], " & _
					"[RotationPlayerBench] " & _
				"FROM [pRotationSetup]"
			' Unlike the LIKE variants, every parameter here uses equality, strings included.
			' Passing @GameDayID and @RotationSetupQuarter yields "WHERE [GameDayID] = @GameDayID
			' AND [RotationSetupQuarter] = @RotationSetupQuarter".
			For Each pParam As SqlParameter In aspParams

				If Not pParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				aParams.Add("[" & pParam.ParameterName.Trim(new Char() {"@"c}) & "] = " & pParam.ParameterName)

			Next
			If aParams.Count > 0 Then strStmt &= " WHERE " & String.Join(" AND ", aParams.ToArray())


			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				Using cmSQL As New SqlCommand(strStmt, cnSQL)
					cmSQL.CommandTimeout = 5
					' The same parameter objects named in the WHERE text are bound here. A
					' parameter whose name does not match a column makes the server reject the
					' statement, and the catch then wraps that error.
					cmSQL.Parameters.AddRange(aspParams)

					Using adSQL As New SqlDataAdapter(cmSQL)
						Dim ds As New DataSet
						adSQL.Fill(ds, "pRotationSetup")
						Return ds

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region " GetDataSetSort(4) "
	''' <summary>
	''' Retrieves data from the database table.
	''' </summary>
	''' <param name="strOrderBy">Order by statement (without 'ORDER BY').</param>
	''' <param name="aspParams">Parameters used to select records.</param>
	''' <returns>DataSet of fetched records.</returns>
	Friend Shared Function GetDataSetSort( _
			ByVal strOrderBy As String, _
			ByVal ParamArray aspParams As SqlParameter() _
		) As DataSet

		Try


			'Build statement
			Dim aParams As New List(Of String)
			Dim strStmt As String = "SELECT " & _
					"[RotationSetupID], " & _
					"[GameDayID], " & _
					"[RotationSetupQuarter], " & _
					"[PlayerID], " & _
					"[RotationSetupRow], " & _
					"[RotationSetupColumn], " & _
					"[RotationNote], " & _
					"[RotationPlayerBench] " & _
				"FROM [pRotationSetup]"
			' The filter is built just as in the unsorted equality version. The sort is appended
			' only after every condition is in place.
			For Each pParam As SqlParameter In aspParams

				If Not pParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				aParams.Add("[" & pParam.ParameterName.Trim(new Char() {"@"c}) & "] = " & pParam.ParameterName)

			Next
			If aParams.Count > 0 Then strStmt &= " WHERE " & String.Join(" AND ", aParams.ToArray())
			' Sorting is validated after the filter is built, so a parameter-name error is
			' reported before an order-by error.
			strStmt &= " ORDER BY " & NormalizeOrderBy(strOrderBy)

			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				Using cmSQL As New SqlCommand(strStmt, cnSQL)
					cmSQL.CommandTimeout = 5
					cmSQL.Parameters.AddRange(aspParams)

					Using adSQL As New SqlDataAdapter(cmSQL)
						Dim ds As New DataSet
						adSQL.Fill(ds, "pRotationSetup")
						Return ds

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region " GetDataSet(5) Like "
	''' <summary>
	''' Retrieves data from the database table filtered on wildcard values.
	''' </summary>
	''' <param name="aspParams">Parameters used to select records.</param>
	''' <returns>DataSet of fetched records.</returns>
	''' <remarks>
	''' Will automatically convert string parameters to "LIKE" statements.
	''' </remarks>
	Friend Shared Function GetDataSetLike( _
		ByVal ParamArray aspParams As SqlParameter() _
	) As DataSet

		Try

			'Build statement
			Dim aParams As New List(Of String)
			' The same column list as the other methods, indented differently; any column change
			' must be made here as well.
			Dim strStmt As String = "SELECT " & _
		"[RotationSetupID], " & _
		"[GameDayID], " & _
		"[RotationSetupQuarter], " & _
		"[PlayerID], " & _
		"[RotationSetupRow], " & _
		"[RotationSetupColumn], " & _
		"[RotationNote], " & _
		"[RotationPlayerBench] " & _
	"FROM [pRotationSetup]"

			For Each pParam As SqlParameter In aspParams

				If Not pParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				' A string value such as "A%" matches by pattern, while a Guid or number for
				' another column still matches exactly. Both kinds can be mixed in one call.
				If TypeOf pParam.Value Is String Then
					aParams.Add("[" & pParam.ParameterName.Trim(new Char() {"@"c}) & "] LIKE " & pParam.ParameterName)
				Else
					aParams.Add("[" & pParam.ParameterName.Trim(new Char() {"@"c}) & "] = " & pParam.ParameterName)
				End If

			Next
			' With no arguments this returns the whole table, just like the parameterless
			' GetDataSet.
			If aParams.Count > 0 Then strStmt &= " WHERE " & String.Join(" AND ", aParams.ToArray())


			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				Using cmSQL As New SqlCommand(strStmt, cnSQL)
					cmSQL.CommandTimeout = 5
					cmSQL.Parameters.AddRange(aspParams)

					Using adSQL As New SqlDataAdapter(cmSQL)
						Dim ds As New DataSet
						adSQL.Fill(ds, "pRotationSetup")
						Return ds

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region " GetDataSetLikeSort(6) "
	''' <summary>
	''' Retrieves data from the database table filtered on wildcard values.
	''' </summary>
	''' <param name="strOrderBy">Order by statement (without 'ORDER BY').</param>
	''' <param name="aspParams">Parameters used to select records.</param>
	''' <returns>DataSet of fetched records.</returns>
	''' <remarks>
	''' Will automatically convert string parameters to "LIKE" statements.
	''' </remarks>
	Friend Shared Function GetDataSetLikeSort( _
			ByVal strOrderBy As String, _
			ByVal ParamArray aspParams As SqlParameter() _
		) As DataSet

		Try


			'Build statement
			Dim aParams As New List(Of String)
			Dim strStmt As String = "SELECT " & _
					"[RotationSetupID], " & _
					"[GameDayID], " & _
					"[RotationSetupQuarter], " & _
					"[PlayerID], " & _
					"[RotationSetupRow], " & _
					"[RotationSetupColumn], " & _
					"[RotationNote], " & _
					"[RotationPlayerBench] " & _
				"FROM [pRotationSetup]"
			For Each pParam As SqlParameter In aspParams

				If Not pParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				' This is the DataSet counterpart of GetDataTableLikeSort and uses the same rule:
				' LIKE for strings, equality for other values.
				If TypeOf pParam.Value Is String Then
					aParams.Add("[" & pParam.ParameterName.Trim(new Char() {"@"c}) & "] LIKE " & pParam.ParameterName)
				Else
					aParams.Add("[" & pParam.ParameterName.Trim(new Char() {"@"c}) & "] = " & pParam.ParameterName)
				End If

			Next
			If aParams.Count > 0 Then strStmt &= " WHERE " & String.Join(" AND ", aParams.ToArray())
			' Ordering applies after the LIKE and equality filters; NormalizeOrderBy rejects any
			' column outside s_astrSortColumns.
			strStmt &= " ORDER BY " & NormalizeOrderBy(strOrderBy)

			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				Using cmSQL As New SqlCommand(strStmt, cnSQL)
					cmSQL.CommandTimeout = 5
					cmSQL.Parameters.AddRange(aspParams)

					Using adSQL As New SqlDataAdapter(cmSQL)
						Dim ds As New DataSet
						adSQL.Fill(ds, "pRotationSetup")
						Return ds

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region " GetDataSet(7) RotationSetupID "
	''' <summary>
	''' Retrieves data from the database table using the
	''' primary key to specify the row.
	''' </summary>
	''' <param name="guidRotationSetupID">RotationSetupID</param>
	''' <returns>DataSet of fetched records.</returns>
	Friend Shared Function GetDataSet( _
			ByVal guidRotationSetupID As System.Guid _
		) As DataSet

		Try

			' This is the same keyed query as GetDataTable(Guid), except that the rows are placed
			' in a DataSet table named "pRotationSetup".
			Const strStmt As String = "SELECT " & _
					"[RotationSetupID], " & _
					"[GameDayID], " & _
					"[RotationSetupQuarter], " & _
					"[PlayerID], " & _
					"[RotationSetupRow], " & _
					"[RotationSetupColumn], " & _
					"[RotationNote], " & _
					"[RotationPlayerBench] " & _
				"FROM [pRotationSetup] " & _
				"WHERE [RotationSetupID] = @RotationSetupID"

			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				Using cmSQL As New SqlCommand(strStmt, cnSQL)
					cmSQL.CommandTimeout = 5

					' The key is bound by value, so the statement text stays constant whatever ID
					' is requested.
					cmSQL.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)

					Using adSQL As New SqlDataAdapter(cmSQL)
						Dim ds As New DataSet
						adSQL.Fill(ds, "pRotationSetup")
						Return ds

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#Region " GetDataSet(8) RotationSetupID Sort "
	''' <summary>
	''' Retrieves data from the database table using the
	''' primary key to specify the row. Orders the results.
	''' </summary>
	''' <param name="strOrderBy">Order by statement (without 'ORDER BY').</param>
	''' <param name="guidRotationSetupID">RotationSetupID</param>
	''' <returns>DataSet of fetched records.</returns>
	Friend Shared Function GetDataSetSort( _
			ByVal strOrderBy As String, _
			ByVal guidRotationSetupID As System.Guid _
		) As DataSet

		Try

			Const strStmt As String = "SELECT " & _
					"[RotationSetupID], " & _
					"[GameDayID], " & _
					"[RotationSetupQuarter], " & _
					"[PlayerID], " & _
					"[RotationSetupRow], " & _
					"[RotationSetupColumn], " & _
					"[RotationNote], " & _
					"[RotationPlayerBench] " & _
				"FROM [pRotationSetup] " & _
				"WHERE [RotationSetupID] = @RotationSetupID " & _
				"ORDER BY "

			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				' The validated sort terms are joined to the constant at command creation. The
				' ordering only matters if more than one row shares the requested ID.
				Using cmSQL As New SqlCommand(strStmt & NormalizeOrderBy(strOrderBy), cnSQL)
					cmSQL.CommandTimeout = 5

					cmSQL.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)

					Using adSQL As New SqlDataAdapter(cmSQL)
						Dim ds As New DataSet
						adSQL.Fill(ds, "pRotationSetup")
						Return ds

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbpRotationSetup.GetDataSet: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#End Region

#Region " GetRecord "

#Region " GetRecord 1 "
	''' <summary>
	''' Retrieves data for a single record from the database table
	''' using the primary key to specify the row.
	''' </summary>
	''' <param name="guidRotationSetupID">RotationSetupID</param>
	''' <returns>DataSet of fetched records.</returns>
	Friend Shared Function GetRecord( _
			ByVal guidRotationSetupID As Guid _
		) As DataSet

		Try

			' This is the same statement as the keyed GetDataSet. A missing row gives a DataSet
			' whose "pRotationSetup" table has zero rows, so callers must check the row count
			' instead of testing for Nothing.
			Const strStmt As String = "SELECT " & _
					"[RotationSetupID], " & _
					"[GameDayID], " & _
					"[RotationSetupQuarter], " & _
					"[PlayerID], " & _
					"[RotationSetupRow], " & _
					"[RotationSetupColumn], " & _
					"[RotationNote], " & _
					"[RotationPlayerBench] " & _
				"FROM [pRotationSetup] " & _
				"WHERE [RotationSetupID] = @RotationSetupID"

			Using cnSQL As New SqlConnection(g_strConnectionString)
				cnSQL.Open()
				Using cmSQL As New SqlCommand(strStmt, cnSQL)
					cmSQL.CommandTimeout = 5

					cmSQL.Parameters.AddWithValue("@RotationSetupID", guidRotationSetupID)

					Using adSQL As New SqlDataAdapter(cmSQL)
						Dim ds As New DataSet
						adSQL.Fill(ds, "pRotationSetup")
						' The caller receives the whole DataSet, not a single row; the record, if
						' any, is Tables("pRotationSetup").Rows(0).
						Return ds

					End Using

				End Using
				cnSQL.Close()
			End Using

		Catch tax As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The label in this message names GetRecord, which lets callers tell its failures
			' apart from those of the GetDataSet overloads.
			Throw New ApplicationException("clsDbpRotationSetup.GetRecord: Error retrieving data from table ""pRotationSetup"": " & ex.Message, ex)
		End Try

	End Function
#End Region

#End Region

#End Region

#End Region

End Class
