Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports GameDay.clsDbConnection
Imports GameDay.clsDbConnectionFeedback
Imports GameDay.clsGeneral
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbpPlayers

	#Region "Order by validation"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Checks that an ORDER BY clause holds only column names, brackets, commas,
    ''' dots, spaces and sort keywords.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' Field names and sort order, e.g. "Surname ASC, FirstName DESC"
    ''' </param>
    ''' <returns>
    ''' The unchanged ORDER BY clause.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Private Shared Function CheckPlayersOrderBy(ByVal strOrderBy As String) As String

        ' Each comma-separated item must be one column name, plain or bracketed and optionally
        ' dot-qualified, followed by at most ASC or DESC, so "[PlayerFullName] ASC, PlayerGuernseyNum DESC"
        ' is accepted. Any other word, or a quote, semicolon, dash or parenthesis, is rejected. Nothing
        ' skips the check, and an empty string matches the pattern, so both come back unchanged
        ' and the callers leave the ORDER BY out.
        Dim strItem As String = "(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?"
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*(" & strItem & "(\s*,\s*" & strItem & ")*)?\s*$", RegexOptions.IgnoreCase) Then
            ' Every caller makes this call inside its Try, so this exception reaches the caller
            ' wrapped in a second ApplicationException.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If

        ' The clause is neither trimmed nor rebuilt. Callers concatenate it into the SQL text
        ' exactly as given.
        Return strOrderBy

    End Function

	#End Region

	#Region "GetDataTableLike methods"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns strongly typed DataTable filled with the data corresponding
    ''' to the passed-in one or more strings, where the search type is like.
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <param name="aspParams">
    ''' <para>
    ''' Zero or more System.Data.SqlClient.SqlParameter objects, one for each field to be searched
    ''' </para>
    ''' <para>
    ''' For strings, the search type will be like. For ints, bytes, shorts, longs, floats and doubles, the search type will be exact match.
    ''' </para>
    ''' </param>
    ''' <returns>
    ''' Strongly typed DataTable filled with the selected data.  
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayers

        ' Every failure inside this Try reaches the caller as an ApplicationException with the
        ' original as InnerException. That includes a bad parameter name, a timeout and a SQL
        ' error. Only ThreadAbortException is rethrown with its own type.
        Try

            ' Put together the SQL, depending on the search parameters
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            ' This seventeen-column list is repeated word for word in every method of this class.
            ' A column added or renamed has to change in each copy, or the methods return
            ' different shapes.
            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"

            Dim spParam As SqlParameter
            ' Each parameter name with its '@' removed becomes the column name, so
            ' "@PlayerGuernseyNum" gives "[PlayerGuernseyNum] = @PlayerGuernseyNum". The name must
            ' therefore equal a pPlayers column. Trim strips '@' from both ends of the name. An
            ' empty array adds no conditions.
            For Each spParam In aspParams

                ' All parameter names should begin with "@"
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The names are checked before the command exists, so one bad name stops the
                    ' whole query before anything is sent to the server.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Only a value whose runtime type is String takes LIKE. Guid, Boolean, numeric and
                ' date values take "=", and so do Nothing and DBNull. Under default ANSI_NULLS,
                ' "=" against a null matches no rows. LIKE treats % and _ in the value as
                ' wildcards, so a partial match needs the caller to include them, e.g. "Smi%". A
                ' value without them must match the whole column.
                If TypeOf spParam.Value Is String Then
                    ' Value is a string, so use LIKE
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Exact match
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            ' With no parameters the WHERE is left off and every row comes back, including rows
            ' flagged in PlayerDeleted.
            If lstWhere.Count > 0 Then
                ' Conditions are always joined with AND, so a row must satisfy every supplied
                ' parameter. Two parameters give "FROM [pPlayers] WHERE [ClubID] = @ClubID AND
                ' [PlayerFullName] LIKE @PlayerFullName".
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' AddRange below attaches the caller's own SqlParameter objects to this command. A
            ' SqlParameter can sit in only one collection, so those instances cannot be passed to
            ' another command afterwards. A non-Nothing stTransaction must belong to scConnection,
            ' or ADO.NET rejects the command when it runs.
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' Five seconds. A slower query fails with a SqlException timeout, which the
                ' general catch wraps.
                scmCommand.CommandTimeout = 5

                ' Add parameters passed-in
                scmCommand.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to execute the command and load the DataTable
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dta As New clsDtpPlayers
                    ' Result columns are matched to the typed table's columns by name. The row
                    ' count Fill returns is not used. When no rows match, the table comes back
                    ' empty rather than Nothing.
                    sdaAdapter.Fill(dta)
                    Return dta
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)

        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns strongly typed DataTable filled with the data corresponding
    ''' to the passed-in one or more strings, where the search type is like.
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' Field names and sort order, e.g. "Surname ASC, FirstName DESC"
    ''' </param>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <param name="aspParams">
    ''' <para>
    ''' Zero or more System.Data.SqlClient.SqlParameter objects, one for each field to be searched
    ''' </para>
    ''' <para>
    ''' For strings, the search type will be like. For ints, bytes, shorts, longs, floats and doubles, the search type will be exact match.
    ''' </para>
    ''' </param>
    ''' <returns>
    ''' Strongly typed DataTable filled with the selected data.  
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtpPlayers

        ' The filtering is the same as in GetDataTableLike. The difference is that strOrderBy is
        ' appended after the WHERE, so the rows are sorted after filtering.
        Try

            ' Put together the SQL, depending on the search parameters
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"

            Dim spParam As SqlParameter
            For Each spParam In aspParams

                ' All parameter names should begin with "@"
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The rules are the same as in GetDataTableLike. Only a String value takes LIKE,
                ' and the caller supplies any % or _ wildcards.
                If TypeOf spParam.Value Is String Then
                    ' Value is a string, so use LIKE
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Exact match
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' ORDER BY has to follow the WHERE text. The clause goes into the SQL as raw text
            ' after the character check, not as a parameter, so it must name pPlayers columns such
            ' as PlayerFullName.
            If Trim(strOrderBy) <> "" Then strSql &= " ORDER BY " & CheckPlayersOrderBy(strOrderBy)

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' Five seconds. A timeout surfaces wrapped in ApplicationException.
                scmCommand.CommandTimeout = 5

                ' Add parameters passed-in
                scmCommand.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to execute the command and load the DataTable
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dta As New clsDtpPlayers
                    ' The table comes back empty when nothing matches, never Nothing.
                    sdaAdapter.Fill(dta)
                    Return dta
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)

        End Try

    End Function
	
	#End Region

	#Region "GetDataTable methods"
	
	''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns strongly typed DataTable filled with the DataRow of the Player
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <param name="guidPlayerID">
    ''' Unique Key of Table.
    ''' </param>
    ''' <returns>
    ''' Strongly typed DataTable filled with the selected data.  
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidPlayerID As Guid) As clsDtpPlayers

        ' This method looks up a single player by key. An unknown ID returns an empty table, not
        ' an error.
        Try

            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers] WHERE [PlayerID] = @PlayerID"

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)

                scmCommand.CommandTimeout = 5

                ' AddWithValue infers SqlDbType.UniqueIdentifier from the Guid, so the key goes to
                ' the server as a typed parameter rather than text.
                scmCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)

                ' Create SqlDataAdapter to execute the command and load the DataTable
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dta As New clsDtpPlayers
                    sdaAdapter.Fill(dta)
                    Return dta
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)
            
        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns strongly typed DataTable filled with the DataRow of the Player
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' Field names and sort order, e.g. "Surname ASC, FirstName DESC"
    ''' </param>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <param name="guidPlayerID">
    ''' Unique Key of Table.
    ''' </param>
    ''' <returns>
    ''' Strongly typed DataTable filled with the selected data.  
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidPlayerID As Guid) As clsDtpPlayers

        ' The ORDER BY text follows the key filter, under the same character check as the other
        ' Sort methods.
        Try

            ' CheckPlayersOrderBy runs while this string is built, inside the Try, so a rejected
            ' clause is wrapped like any other failure.
            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers] WHERE [PlayerID] = @PlayerID" & If(Trim(strOrderBy) = "", "", " ORDER BY " & CheckPlayersOrderBy(strOrderBy))

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)

                scmCommand.CommandTimeout = 5

                ' The Guid is sent as uniqueidentifier, as in GetDataTable.
                scmCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)

                ' Create SqlDataAdapter to execute the command and load the DataTable
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dta As New clsDtpPlayers
                    sdaAdapter.Fill(dta)
                    Return dta
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataTable: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)

        End Try

    End Function
	
	#End Region

	#Region "GetDataSet methods"
	
	''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return DataSet filled with all DataRows of the Player table
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <returns>
    ''' DataSet populated with the DataRows from the Player table.  The name of the table is pPlayers.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As DataSet

        ' This method takes no filter at all. Every row is returned, including rows flagged
        ' PlayerDeleted.
        Try

            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)

                scmCommand.CommandTimeout = 5

                ' Create SqlDataAdapter to execute the command and load the DataTable
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'No strongly typed DataSet available
                    Dim dts As New DataSet
                    ' Naming the table "pPlayers" lets callers read dts.Tables("pPlayers").
                    ' Without a name, Fill would call it "Table". Its columns come from the query,
                    ' not from clsDtpPlayers.
                    sdaAdapter.Fill(dts, "pPlayers")
                    Return dts
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)

        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return DataSet filled with all DataRows of the Player table
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' Field names and sort order, e.g. "Surname ASC, FirstName DESC"
    ''' </param>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <returns>
    ''' DataSet populated with the DataRows from the Player table.  The name of the table is pPlayers.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As DataSet

        ' This is the unfiltered query plus the ORDER BY clause, so it also returns every row.
        Try

            ' The clause is appended straight after FROM because there is no WHERE here.
            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]" & If(Trim(strOrderBy) = "", "", " ORDER BY " & CheckPlayersOrderBy(strOrderBy))

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)

                scmCommand.CommandTimeout = 5

                ' Create SqlDataAdapter to execute the command and load the DataTable
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'No strongly typed DataSet available
                    Dim dts As New DataSet
                    ' The table name "pPlayers" is what callers look up.
                    sdaAdapter.Fill(dts, "pPlayers")
                    Return dts
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)

        End Try

    End Function

	#End Region

	#Region "GetDataSet search criteria methods"
	
	''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return DataSet filled with DataRows of the Player table, based on 
    ''' search criteria provided by the user
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <param name="aspParams">
    ''' <para>
    ''' Zero or more System.Data.SqlClient.SqlParameter objects, one for each field to be searched
    ''' </para>
    ''' <para>
    ''' The search type will be exact match.
    ''' </para>
    ''' </param>
    ''' <returns>
    ''' DataSet populated with the DataRows from the Player table.  The name of the DataTable is pPlayers.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet

        ' Unlike the Like methods, this one compares every parameter with "=", strings included. A
        ' value of "Smi%" matches only that literal text.
        Try

            ' Put together the SQL, depending on the search parameters
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"

            Dim spParam As SqlParameter

            ' The column comes from each parameter name with '@' removed, as in the Like methods.
            ' An empty array leaves the query unfiltered.
            For Each spParam In aspParams

                ' All parameter names should begin with "@"
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The names are checked before the command is built, so one bad name stops the
                    ' whole query.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Exact match
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next
            ' Conditions are always joined with AND, so a row must equal every supplied value.
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' The caller's parameters join this command's collection, so those instances cannot be
            ' reused on another command.
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.CommandTimeout = 5

                ' Add parameters passed-in
                scmCommand.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to execute the command and load the DataTable
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'No strongly typed DataSet available
                    Dim dts As New DataSet
                    ' The table is named "pPlayers" for callers to look up.
                    sdaAdapter.Fill(dts, "pPlayers")
                    Return dts
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)

        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return DataSet filled with DataRows of the Player table, based on 
    ''' search criteria provided by the user
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' Field names and sort order, e.g. "Surname ASC, FirstName DESC"
    ''' </param>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <param name="aspParams">
    ''' <para>
    ''' Zero or more System.Data.SqlClient.SqlParameter objects, one for each field to be searched
    ''' </para>
    ''' <para>
    ''' The search type will be exact match.
    ''' </para>
    ''' </param>
    ''' <returns>
    ''' DataSet populated with the DataRows from the Player table.  The name of the DataTable is pPlayers.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet

        ' This combines exact matching on every parameter with a validated ORDER BY clause.
        Try

            ' Put together the SQL, depending on the search parameters
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"

            Dim spParam As SqlParameter

            ' Each parameter name, minus its '@', is the column it filters.
            For Each spParam In aspParams

                ' All parameter names should begin with "@"
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Exact match
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' The ORDER BY has to come after any WHERE text, and the clause has passed
            ' CheckPlayersOrderBy before it is appended.
            If Trim(strOrderBy) <> "" Then strSql &= " ORDER BY " & CheckPlayersOrderBy(strOrderBy)

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.CommandTimeout = 5

                ' Add parameters passed-in
                scmCommand.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to execute the command and load the DataTable
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'No strongly typed DataSet available
                    Dim dts As New DataSet
                    ' The table is named "pPlayers", as in the other DataSet methods.
                    sdaAdapter.Fill(dts, "pPlayers")
                    Return dts
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)

        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return DataSet filled with DataRows of the Player table, based on 
    ''' search criteria provided by the user
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <param name="aspParams">
    ''' <para>
    ''' Zero or more System.Data.SqlClient.SqlParameter objects, one for each field to be searched
    ''' </para>
    ''' <para>
    ''' For strings, the search type will be like. For ints, bytes, shorts, longs, floats and doubles, the search type will be exact match.
    ''' </para>
    ''' </param>
    ''' <returns>
    ''' DataSet populated with the DataRows from the Player table.  The name of the DataTable is pPlayers.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet

        ' The matching rules are the same as in GetDataTableLike, but an untyped DataSet is
        ' returned. Its single table is named pPlayers.
        Try

            ' Put together the SQL, depending on the search parameters
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"

            Dim spParam As SqlParameter

            ' An empty array adds no conditions, so every row is returned.
            For Each spParam In aspParams

                ' All parameter names should begin with "@"
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' A String value takes LIKE, with caller-supplied wildcards. Every other value,
                ' including Nothing or DBNull, takes "=".
                If TypeOf spParam.Value Is String Then
                    ' Value is a string, so use LIKE
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Exact match
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next
            ' The conditions are AND-ed together.
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' The caller's SqlParameter objects are attached below and stay owned by this
            ' command's collection.
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.CommandTimeout = 5

                ' Add parameters passed-in
                scmCommand.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to execute the command and load the DataTable
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'No strongly typed DataSet available
                    Dim dts As New DataSet
                    ' The table is named "pPlayers" for lookup by callers.
                    sdaAdapter.Fill(dts, "pPlayers")
                    Return dts
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)

        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return DataSet filled with DataRows of the Player table, based on 
    ''' search criteria provided by the user
    ''' </summary>
    ''' <param name="strOrderBy">
    ''' Field names and sort order, e.g. "Surname ASC, FirstName DESC"
    ''' </param>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <param name="aspParams">
    ''' <para>
    ''' Zero or more System.Data.SqlClient.SqlParameter objects, one for each field to be searched
    ''' </para>
    ''' <para>
    ''' For strings, the search type will be like. For ints, bytes, shorts, longs, floats and doubles, the search type will be exact match.
    ''' </para>
    ''' </param>
    ''' <returns>
    ''' DataSet populated with the DataRows from the Player table.  The name of the DataTable is pPlayers.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As DataSet

        ' This is GetDataSetLike with an ORDER BY clause appended after the filter.
        Try

            ' Put together the SQL, depending on the search parameters
            Dim lstWhere As New System.Collections.Generic.List(Of String)

            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"

            Dim spParam As SqlParameter

            For Each spParam In aspParams

                ' All parameter names should begin with "@"
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Only a runtime String value takes LIKE. Numbers, Guids, Booleans and nulls take
                ' "=".
                If TypeOf spParam.Value Is String Then
                    ' Value is a string, so use LIKE
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Exact match
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next
            If lstWhere.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' The clause has passed CheckPlayersOrderBy and goes into the SQL as raw text after
            ' the WHERE.
            If Trim(strOrderBy) <> "" Then strSql &= " ORDER BY " & CheckPlayersOrderBy(strOrderBy)

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.CommandTimeout = 5

                ' Add parameters passed-in
                scmCommand.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to execute the command and load the DataTable
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'No strongly typed DataSet available
                    Dim dts As New DataSet
                    ' The table is named "pPlayers", and its columns come from the query.
                    sdaAdapter.Fill(dts, "pPlayers")
                    Return dts
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)

        End Try

    End Function
	
	''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return DataSet filled with the DataRows of the Player
    ''' </summary>
    ''' <param name="scConnection">
    ''' Open SqlConnection object to be used for retrieving the data.
    ''' </param>
    ''' <param name="stTransaction">
    ''' <para>
    ''' The SqlTransaction object to be used for retrieving the data.
    ''' </para>
    ''' <para>
    ''' Pass in Nothing if no Transaction is required.
    ''' </para>
    ''' </param>
    ''' <param name="guidPlayerID">
    ''' Unique Key of Table.
    ''' </param>
    ''' <returns>
    ''' DataSet filled with the selected data.  
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidPlayerID As Guid) As DataSet

        ' This method looks up one player by key into an untyped DataSet. An unknown ID gives no
        ' rows.
        Try

            Dim strSql As String = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers] WHERE [PlayerID] = @PlayerID"

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)

                scmCommand.CommandTimeout = 5

                ' The Guid is sent as uniqueidentifier, as in GetDataTable.
                scmCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)

                ' Create SqlDataAdapter to execute the command and load the DataSet
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    'No strongly typed DataSet available
                    Dim dts As New DataSet
                    ' The table is named "pPlayers", matching the other DataSet methods.
                    sdaAdapter.Fill(dts, "pPlayers")
                    Return dts
                End Using
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Do not log these Exceptions
            Throw

        Catch exp As Exception
            ' CATCH ALL exceptions
            Throw New ApplicationException("clsDbpPlayers.GetDataSet: Error retrieving data from table ""pPlayers"": " & exp.Message, exp)
           
        End Try

    End Function
	
	#End Region
	
End Class
