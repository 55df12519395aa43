' Reads rows of the players table through ADO.NET and returns them either as a new clsDtpPlayers
' or as a new DataSet whose single table is named after the player table. Every method builds a
' SELECT of the same seventeen columns from the clsDatPlayers name constants, optionally adds a
' WHERE clause and an ORDER BY, then runs it through a SqlDataAdapter on the caller's connection
' with a five-second timeout. Filters come either from one PlayerID Guid bound as @PlayerID, or
' from caller-supplied SqlParameter objects whose names, minus the "@", double as column names and
' are joined with AND. Failures other than a thread abort are rethrown as ApplicationException
' with the original kept as the inner exception. The methods are Shared, use only locals and share
' no state, so they can be called in any order.
Option Strict On
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpPlayers

#Region "Get - selected fields for specific criteria - tPlayers"

#Region "Get - selected fields - tPlayers - criteria = Like + Wildcard"

	''' <summary>
	''' Returns matching player rows as a new clsDtpPlayers, sorted by strOrderBy. Each parameter
	''' becomes one condition on the column that carries the parameter's name: String values are
	''' compared with LIKE and all other values with equality. No "%" is added anywhere, so a caller
	''' wanting a partial match puts the wildcard in the value itself, for example "Jo%". With no
	''' parameters the WHERE clause is left out and every row comes back, sorted.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayers

		' Everything, including the "@" check below, sits inside this Try, so an
		' ApplicationException raised for a bad parameter name is caught again by the general
		' Catch at the bottom and wrapped a second time.
		Try

			Dim strSQLCommand As String
			' Holds one condition text per parameter, in the order the parameters were passed;
			' these texts become the WHERE clause.
			Dim arrstrSQLWhereClauses As New List(Of String)
			Dim strSQLQuery As String

			' Column names are bracketed so the server reads each one as an identifier even if it
			' contains a space or matches a reserved word. Every query in this file repeats this
			' same seventeen-column list in the same order, which keeps all methods returning rows
			' of the same shape.
			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "]"


			' A parameter's name is the only link between its value and the column it filters:
			' "@PlayerFullName" filters column [PlayerFullName], so a name that matches no column
			' makes the server reject the whole query.
			For Each prmParameter As SqlParameter In aspParams
				' The name serves both as the placeholder in the SQL and, without its "@", as the
				' column name, so a name lacking the leading "@" is rejected before any condition
				' is built for it.
				If Not prmParameter.ParameterName.StartsWith("@") Then _
				 Throw New ApplicationException("Parameter name missing leading " & Chr(39) & "@" & Chr(39) & ". Parameter: " & prmParameter.ParameterName)
				' The choice rests on the runtime type of Value: a String gives LIKE, while a
				' Guid, Boolean, number or Nothing gives "=". A String with no wildcard still uses
				' LIKE and then matches like equality, except for characters that LIKE itself
				' treats as patterns, such as "_".
				If TypeOf prmParameter.Value Is String Then
					' Trim strips "@" from both ends of the name, so "@PlayerAbbrName" yields the
					' column [PlayerAbbrName] while the untrimmed name stays as the placeholder,
					' giving "[PlayerAbbrName] LIKE @PlayerAbbrName".
					arrstrSQLWhereClauses.Add("[" & prmParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & prmParameter.ParameterName)
				Else
					arrstrSQLWhereClauses.Add("[" & prmParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmParameter.ParameterName)
				End If
			Next

			' Leaving out WHERE when the list is empty keeps the statement valid for a call with
			' no parameters, which then returns all rows.
			If arrstrSQLWhereClauses.Count > 0 Then
				' Example: @ClubID holding a Guid and @PlayerFullName holding "Jo%" produce "
				' WHERE [ClubID] = @ClubID AND [PlayerFullName] LIKE @PlayerFullName", so a row
				' must satisfy every condition to be returned.
				strSQLCommand &= " WHERE " & Microsoft.VisualBasic.Join(arrstrSQLWhereClauses.ToArray(), " AND ")
			End If

			' strOrderBy is appended as raw SQL text after any WHERE clause, so it must be a
			' complete ORDER BY list such as "[PlayerFullName] ASC"; an empty string leaves a bare
			' ORDER BY, which the server rejects and the Catch below wraps.
			strSQLCommand &= " ORDER BY " & strOrderBy

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				' Five seconds replaces the SqlCommand default of thirty; a query that runs longer
				' fails with a timeout error that is wrapped like any other failure.
				scCommand.CommandTimeout = 5
				' The caller's SqlParameter objects are attached to this command as they are;
				' because ADO.NET lets a SqlParameter belong to only one parameter collection at a
				' time, these same instances cannot be added to another command afterwards.
				scCommand.Parameters.AddRange(aspParams)

				' Fill opens the connection itself when it is closed and closes it again
				' afterwards; a connection the caller already opened is left open.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Assigning to the function name sets the return value; creating the object
					' before Fill means a query that matches nothing still returns an empty
					' clsDtpPlayers rather than Nothing.
					GetDataTableLikeSort = New clsDtpPlayers
					sdaAdapter.Fill(GetDataTableLikeSort)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			' A thread abort is rethrown unchanged so callers see the abort itself rather than an
			' ApplicationException wrapping it.
			Throw
		Catch Exc As Exception
			' Any other failure, whether from the parameter check, the server or the timeout, is
			' rethrown with its message appended and the original exception kept as
			' InnerException.
			Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

#End Region

#Region "Get - selected fields - tPlayers - criteria = PlayerID"

	''' <summary>
	''' Returns the player rows whose PlayerID equals guidPlayerID as a new clsDtpPlayers; an ID
	''' that no row carries gives an empty result, not an error.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidPlayerID As Guid) As clsDtpPlayers

		Try

			Dim strSQLCommand As String

			' The ID is bound through @PlayerID instead of being written into the text, so the
			' statement text is the same for every ID.
			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "] " &
                                  "WHERE [" & clsDatPlayers.strColNamPlayerID & "] = @PlayerID"

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				scCommand.CommandTimeout = 5
				' AddWithValue infers the SQL type from the Guid, so @PlayerID is sent as a
				' uniqueidentifier.
				scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetDataTable = New clsDtpPlayers
					' Fill adds rows to the table just created, so each call starts from an empty
					' table and no rows from an earlier call are mixed in.
					sdaAdapter.Fill(GetDataTable)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

	''' <summary>
	''' Performs the same PlayerID lookup as GetDataTable and appends strOrderBy after the WHERE
	''' clause; the ordering only makes a difference when more than one row carries that PlayerID.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidPlayerID As Guid) As clsDtpPlayers

		Try

			Dim strSQLCommand As String

			' The trailing space after "@PlayerID " keeps the WHERE clause and the ORDER BY apart,
			' and strOrderBy has to be a complete ORDER BY list because it is appended as raw
			' text.
			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "] " &
                                  "WHERE [" & clsDatPlayers.strColNamPlayerID & "] = @PlayerID " &
                                  "ORDER BY " & strOrderBy

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				scCommand.CommandTimeout = 5
				' Bound by name, so the placeholder string here has to match "@PlayerID" in the
				' statement text exactly.
				scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetDataTableSort = New clsDtpPlayers
					sdaAdapter.Fill(GetDataTableSort)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			' The original exception travels as InnerException, so the server's own error details
			' stay reachable to the caller.
			Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

#End Region

#End Region

#Region "Get - DataSet - tPlayers"

#Region "Get - DataSet - tPlayers - all records"

	''' <summary>
	''' Loads every row of the players table into a new DataSet with no filter, including rows whose
	''' Deleted column is set; without an ORDER BY the server promises no particular row order.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As DataSet

		Try

			Dim strSQLCommand As String

			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "]"

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				' No parameters are added here because the statement has no placeholders.
				scCommand.CommandTimeout = 5

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetDataSet = New DataSet
					' Naming the target table makes Fill create the DataTable under the player
					' table's name, so callers can read Tables(clsDatPlayers.strTableName) instead
					' of relying on the default name "Table".
					sdaAdapter.Fill(GetDataSet, clsDatPlayers.strTableName)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

	''' <summary>
	''' Loads every player row into a new DataSet sorted by strOrderBy, which is appended as raw SQL
	''' text and so must be a complete ORDER BY list.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As DataSet

		Try

			Dim strSQLCommand As String

			' With no WHERE clause, the ORDER BY follows the FROM directly, separated by the space
			' after the table name.
			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "] " &
                                  "ORDER BY " & strOrderBy

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				' Sorting a whole table happens on the server and counts against the same
				' five-second limit as the read.
				scCommand.CommandTimeout = 5

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetDataSetSort = New DataSet
					' Rows land in a table named after the player table, in the order the server
					' returned them.
					sdaAdapter.Fill(GetDataSetSort, clsDatPlayers.strTableName)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

#End Region

#Region "Get - DataSet - tPlayers - criteria = Equals"

	''' <summary>
	''' Returns the rows matching every parameter as a new DataSet, and every condition here uses
	''' "=" whatever the value's type, so a String value must equal the column exactly;
	''' GetDataSetLike is the variant that turns String values into LIKE.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Try

			Dim strSQLCommand As String
			Dim arrstrSQLWhereClauses As New List(Of String)

			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "]"

			' The same name-to-column mapping as the LIKE methods applies: each parameter's name
			' without "@" picks the column it filters.
			For Each prmParameter As SqlParameter In aspParams
				' A missing "@" stops the call before any SQL is sent; the resulting exception is
				' then wrapped by the Catch at the bottom.
				If Not prmParameter.ParameterName.StartsWith("@") Then _
				 Throw New ApplicationException("Parameter name missing leading " & Chr(39) & "@" & Chr(39) & ". Parameter: " & prmParameter.ParameterName)
				' Example: "@PlayerActive" holding True gives "[PlayerActive] = @PlayerActive".
				arrstrSQLWhereClauses.Add("[" & prmParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmParameter.ParameterName)
			Next

			' With no parameters the WHERE is left out, so this overload then returns the same
			' rows as the parameterless GetDataSet.
			If arrstrSQLWhereClauses.Count > 0 Then
				strSQLCommand &= " WHERE " & Microsoft.VisualBasic.Join(arrstrSQLWhereClauses.ToArray(), " AND ")
			End If

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				scCommand.CommandTimeout = 5
				' The caller's parameter objects supply the values for the placeholders built
				' above, matched by name.
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetDataSet = New DataSet
					' The result table is named after the player table, as in the other DataSet
					' methods.
					sdaAdapter.Fill(GetDataSet, clsDatPlayers.strTableName)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

	''' <summary>
	''' Equality-filtered version of GetDataSetSort: each parameter becomes a "=" condition joined
	''' with AND, and strOrderBy is appended last as raw SQL text.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Try

			Dim strSQLCommand As String
			Dim arrstrSQLWhereClauses As New List(Of String)

			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "]"

			For Each prmParameter As SqlParameter In aspParams
				If Not prmParameter.ParameterName.StartsWith("@") Then _
				 Throw New ApplicationException("Parameter name missing leading " & Chr(39) & "@" & Chr(39) & ". Parameter: " & prmParameter.ParameterName)
				' Example: "@ClubID" holding a Guid gives "[ClubID] = @ClubID" regardless of value
				' type.
				arrstrSQLWhereClauses.Add("[" & prmParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmParameter.ParameterName)
			Next

			If arrstrSQLWhereClauses.Count > 0 Then
				' Two parameters @ClubID and @PlayerActive yield " WHERE [ClubID] = @ClubID AND
				' [PlayerActive] = @PlayerActive".
				strSQLCommand &= " WHERE " & Microsoft.VisualBasic.Join(arrstrSQLWhereClauses.ToArray(), " AND ")
			End If

			' The ORDER BY has to come after the WHERE clause in T-SQL, which is why it is
			' appended only once the conditions are in place.
			strSQLCommand &= " ORDER BY " & strOrderBy

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetDataSetSort = New DataSet
					sdaAdapter.Fill(GetDataSetSort, clsDatPlayers.strTableName)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

#End Region

#Region "Get - DataSet - tPlayers - criteria = Like + Wildcard"

	''' <summary>
	''' DataSet counterpart of GetDataTableLikeSort without a sort: String values are compared with
	''' LIKE and other values with "=", all joined with AND, and the rows are returned in a table
	''' named after the player table.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Try

			Dim strSQLCommand As String
			Dim arrstrSQLWhereClauses As New List(Of String)

			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "]"

			For Each prmParameter As SqlParameter In aspParams
				If Not prmParameter.ParameterName.StartsWith("@") Then _
				 Throw New ApplicationException("Parameter name missing leading " & Chr(39) & "@" & Chr(39) & ". Parameter: " & prmParameter.ParameterName)
				' A String value such as "%Smith" selects LIKE; a Guid or Boolean value falls
				' through to equality, so one call can mix pattern and exact conditions.
				If TypeOf prmParameter.Value Is String Then
					' No wildcard is added to the value, so the caller decides whether the match
					' is a prefix, suffix, contains or exact one.
					arrstrSQLWhereClauses.Add("[" & prmParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & prmParameter.ParameterName)
				Else
					arrstrSQLWhereClauses.Add("[" & prmParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmParameter.ParameterName)
				End If
			Next

			If arrstrSQLWhereClauses.Count > 0 Then
				' With no parameters the WHERE is skipped and every row is returned.
				strSQLCommand &= " WHERE " & Microsoft.VisualBasic.Join(arrstrSQLWhereClauses.ToArray(), " AND ")
			End If

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetDataSetLike = New DataSet
					sdaAdapter.Fill(GetDataSetLike, clsDatPlayers.strTableName)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

	''' <summary>
	''' LIKE-filtered, sorted DataSet query: it builds the conditions as GetDataSetLike does, then
	''' appends strOrderBy as raw ORDER BY text.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As DataSet

		Try

			Dim strSQLCommand As String
			Dim arrstrSQLWhereClauses As New List(Of String)

			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "]"

			For Each prmParameter As SqlParameter In aspParams
				If Not prmParameter.ParameterName.StartsWith("@") Then _
				 Throw New ApplicationException("Parameter name missing leading " & Chr(39) & "@" & Chr(39) & ". Parameter: " & prmParameter.ParameterName)
				If TypeOf prmParameter.Value Is String Then
					' Example: "@PlayerTag" holding "A%" gives "[PlayerTag] LIKE @PlayerTag",
					' matching tags that begin with A.
					arrstrSQLWhereClauses.Add("[" & prmParameter.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & prmParameter.ParameterName)
				Else
					arrstrSQLWhereClauses.Add("[" & prmParameter.ParameterName.Trim(New Char() {"@"c}) & "] = " & prmParameter.ParameterName)
				End If
			Next

			If arrstrSQLWhereClauses.Count > 0 Then
				strSQLCommand &= " WHERE " & Microsoft.VisualBasic.Join(arrstrSQLWhereClauses.ToArray(), " AND ")
			End If

			' Appended after the optional WHERE, so it sorts whatever the conditions leave, or the
			' whole table when there are none.
			strSQLCommand &= " ORDER BY " & strOrderBy

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetDataSetLikeSort = New DataSet
					sdaAdapter.Fill(GetDataSetLikeSort, clsDatPlayers.strTableName)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

#End Region

#Region "Get - DataSet - tPlayers - criteria = PlayerID"

	''' <summary>
	''' Returns the rows whose PlayerID equals guidPlayerID in a new DataSet; when no row carries
	''' that ID, the named table is still created but holds no rows.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidPlayerID As Guid) As DataSet

		Try

			Dim strSQLCommand As String

			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "] " &
                                  "WHERE [" & clsDatPlayers.strColNamPlayerID & "] = @PlayerID"

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				scCommand.CommandTimeout = 5
				' The Guid is bound as a parameter and sent as a uniqueidentifier.
				scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetDataSet = New DataSet
					sdaAdapter.Fill(GetDataSet, clsDatPlayers.strTableName)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

	''' <summary>
	''' Same PlayerID lookup as GetDataSet(connection, Guid), with strOrderBy appended as raw ORDER
	''' BY text after the WHERE clause.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidPlayerID As Guid) As DataSet

		Try

			Dim strSQLCommand As String

			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "] " &
                                  "WHERE [" & clsDatPlayers.strColNamPlayerID & "] = @PlayerID " &
                                  "ORDER BY " & strOrderBy

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				scCommand.CommandTimeout = 5
				' Only @PlayerID is bound; strOrderBy travels inside the statement text rather
				' than as a parameter.
				scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetDataSetSort = New DataSet
					sdaAdapter.Fill(GetDataSetSort, clsDatPlayers.strTableName)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

#End Region

#End Region

#Region "Get - Record - tPlayers"

	''' <summary>
	''' Runs the same PlayerID query as GetDataSet(connection, Guid) and returns a new DataSet; its
	''' table holds zero rows when no player has that ID, so a caller checks the row count before
	''' reading a row.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidPlayerID As Guid) As DataSet

		Try

			Dim strSQLCommand As String

			strSQLCommand = "SELECT [" & clsDatPlayers.strColNamPlayerID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerFullName & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerAbbrName & "], " &
                                  "[" & clsDatPlayers.strColNamClubID & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGuernseyNum & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerActive & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerNote & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerColour & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerIsInjured & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerGroundThresholdRed & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdYellow & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerBenchThresholdGreen & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerPosition & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerProfile & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerTag & "], " &
                                  "[" & clsDatPlayers.strColNamPlayerDeleted & "] " &
                                  "FROM [" & clsDatPlayers.strTableName & "] " &
                                  "WHERE [" & clsDatPlayers.strColNamPlayerID & "] = @PlayerID"

			'Open the Connection and Get the Requested Information
			Using scCommand As New SqlCommand(strSQLCommand, scConnection)

				scCommand.CommandTimeout = 5
				scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)

					GetRecord = New DataSet
					' Fill names the table after the player table, so a caller reads the record
					' through Tables(clsDatPlayers.strTableName).
					sdaAdapter.Fill(GetRecord, clsDatPlayers.strTableName)

				End Using
			End Using

		Catch Exc As System.Threading.ThreadAbortException
			Throw
		Catch Exc As Exception
			' Wrapped with the original kept as InnerException, like the other read methods.
			Throw New ApplicationException("clsDbpPlayers.GetRecord: Error retrieving data from table " & Chr(34) & "pPlayers" & Chr(34) & ": " & Exc.Message, Exc)
		End Try

	End Function

#End Region

End Class
