' Stands in for Microsoft SQL Server: turns the T-SQL the program sends into SQLite statements,
' rewriting only what SQLite does not take (TOP n, CURRENT_TIMESTAMP, dbo. and database..
' names, table hints, N'' literals, master..sysdatabases, FOR BROWSE, DDL details), and converts
' values to and from the column types SQL Server declares.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>One statement ready for SQLite, with what the session must know about it.</summary>
Friend Class clsStatement
	Public Text As String
	Public Kind As String
	Public Browse As Boolean
	Public UsesSysDatabases As Boolean
	Public Table As String
	Public ReadOnly DateAliases As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
	''' <summary>Parameters stored into a column (INSERT values, UPDATE SET): parameter -> column.</summary>
	Public ReadOnly StoredParameters As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
	''' <summary>Parameters compared with a column: parameter -> column.</summary>
	Public ReadOnly ComparedParameters As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
End Class

Friend Module modSqlTranslator

	Private Const RX As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
	Private Const strDateFormat As String = "yyyy-MM-dd HH:mm:ss.fffffff"
	Private ReadOnly s_rxOption As New Regex("\bSET\s+(FMTONLY|NO_BROWSETABLE)\s+(ON|OFF)\b", RX)

	''' <summary>
	''' Splits a batch into its statements and its SET FMTONLY / SET NO_BROWSETABLE switches, in
	''' order. Items are either ("SQL", statement) or (option name, "ON"/"OFF").
	''' </summary>
	Friend Function SplitBatch(ByVal strBatch As String) As List(Of KeyValuePair(Of String, String))
		Dim lstItems As New List(Of KeyValuePair(Of String, String))
		Dim lstLiterals As New List(Of String)
		Dim strMasked As String = MaskLiterals(strBatch, lstLiterals)
		Dim intStart As Integer = 0
		For Each mtOption As Match In s_rxOption.Matches(strMasked)
			AddStatements(lstItems, strMasked.Substring(intStart, mtOption.Index - intStart), lstLiterals)
			lstItems.Add(New KeyValuePair(Of String, String)(mtOption.Groups(1).Value.ToUpperInvariant(), mtOption.Groups(2).Value.ToUpperInvariant()))
			intStart = mtOption.Index + mtOption.Length
		Next
		AddStatements(lstItems, strMasked.Substring(intStart), lstLiterals)
		Return lstItems
	End Function

	Private Sub AddStatements(ByVal lstItems As List(Of KeyValuePair(Of String, String)), ByVal strMasked As String, ByVal lstLiterals As List(Of String))
		For Each strStatement As String In SplitStatements(Unmask(strMasked, lstLiterals))
			lstItems.Add(New KeyValuePair(Of String, String)("SQL", strStatement))
		Next
	End Sub

	''' <summary>
	''' Splits on semicolons outside quotes and brackets; -- comments are dropped, and so are empty
	''' statements.
	''' </summary>
	Friend Function SplitStatements(ByVal strBatch As String) As List(Of String)
		Dim lstStatements As New List(Of String)
		Dim sbStatement As New StringBuilder
		Dim chrClose As Char = Nothing
		For intChar As Integer = 0 To strBatch.Length - 1
			Dim chrNext As Char = strBatch(intChar)
			If chrClose <> Nothing Then
				If chrNext = chrClose Then chrClose = Nothing
				If chrClose = vbLf Then Continue For
			ElseIf chrNext = "-"c AndAlso intChar + 1 < strBatch.Length AndAlso strBatch(intChar + 1) = "-"c Then
				chrClose = vbLf(0)
				Continue For
			ElseIf chrNext = "'"c Then
				chrClose = "'"c
			ElseIf chrNext = "["c Then
				chrClose = "]"c
			ElseIf chrNext = ";"c Then
				AddStatement(lstStatements, sbStatement)
				Continue For
			End If
			sbStatement.Append(chrNext)
		Next
		AddStatement(lstStatements, sbStatement)
		Return lstStatements
	End Function

	Private Sub AddStatement(ByVal lstStatements As List(Of String), ByVal sbStatement As StringBuilder)
		Dim strStatement As String = sbStatement.ToString().Trim()
		If strStatement.Length > 0 Then lstStatements.Add(strStatement)
		sbStatement.Clear()
	End Sub

	''' <summary>Replaces each '...' literal by a numbered mark (an N prefix goes with it).</summary>
	Private Function MaskLiterals(ByVal strSQL As String, ByVal lstLiterals As List(Of String)) As String
		Return Regex.Replace(strSQL, "(?<![\w\]])N?'(?:[^']|'')*'", Function(mtLiteral As Match)
			                                                          lstLiterals.Add(mtLiteral.Value.TrimStart("N"c, "n"c))
			                                                          Return ChrW(1) & (lstLiterals.Count - 1).ToString() & ChrW(2)
		                                                          End Function)
	End Function

	Private Function Unmask(ByVal strSQL As String, ByVal lstLiterals As List(Of String)) As String
		Return Regex.Replace(strSQL, ChrW(1) & "(\d+)" & ChrW(2), Function(mtMark As Match) lstLiterals(CInt(mtMark.Groups(1).Value)))
	End Function

	''' <summary>Rewrites one T-SQL statement into SQLite.</summary>
	Friend Function Translate(ByVal strStatement As String) As clsStatement
		Dim stmResult As New clsStatement
		Dim lstLiterals As New List(Of String)
		Dim strSQL As String = MaskLiterals(strStatement, lstLiterals)
		Dim intLimit As Integer = -1

		stmResult.Kind = Regex.Match(strSQL, "^\s*(\w+)").Groups(1).Value.ToUpperInvariant()

		' master..sysdatabases becomes the session's temporary list of catalogs.
		If Regex.IsMatch(strSQL, "\[?\bmaster\]?\s*\.\s*(\[?dbo\]?)?\s*\.\s*\[?sysdatabases\b\]?", RX) Then
			strSQL = Regex.Replace(strSQL, "\[?\bmaster\]?\s*\.\s*(\[?dbo\]?)?\s*\.\s*\[?sysdatabases\b\]?", "temp.sysdatabases", RX)
			stmResult.UsesSysDatabases = True
		End If
		' Schema and database prefixes: [db].[dbo].x, dbo.x, db..x
		strSQL = Regex.Replace(strSQL, "(\[?\w+\]?\s*\.\s*)?\[?\bdbo\]?\s*\.\s*", "", RX)
		strSQL = Regex.Replace(strSQL, "\[?\b\w+\]?\s*\.\.\s*(?=[\[\w])", "", RX)
		' Table hints.
		strSQL = Regex.Replace(strSQL, "\bWITH\s*\(\s*(?:NOLOCK|UPDLOCK|HOLDLOCK|ROWLOCK|READPAST|TABLOCKX?|XLOCK|PAGLOCK)(?:\s*,\s*\w+)*\s*\)", "", RX)
		' FOR BROWSE asks for the browse-mode metadata.
		If Regex.IsMatch(strSQL, "\bFOR\s+BROWSE\s*$", RX) Then
			stmResult.Browse = True
			strSQL = Regex.Replace(strSQL, "\bFOR\s+BROWSE\s*$", "", RX)
		End If
		' CURRENT_TIMESTAMP: the local time; a column it names comes back as datetime.
		For Each mtAlias As Match In Regex.Matches(strSQL, "\bCURRENT_TIMESTAMP\s+(?:AS\s+)?\[?(\w+)\]?", RX)
			stmResult.DateAliases.Add(mtAlias.Groups(1).Value)
		Next
		strSQL = Regex.Replace(strSQL, "\bCURRENT_TIMESTAMP\b|\bGETDATE\s*\(\s*\)", "gd_now()", RX)
		' SELECT TOP n ... becomes SELECT ... LIMIT n.
		Dim mtTop As Match = Regex.Match(strSQL, "^(\s*SELECT\s+)TOP\s*\(?\s*(\d+)\s*\)?\s*", RX)
		If mtTop.Success Then
			intLimit = CInt(mtTop.Groups(2).Value)
			strSQL = mtTop.Groups(1).Value & strSQL.Substring(mtTop.Length)
		End If
		' DDL: text columns compare as SQL Server's default collation does; (max) sizes are kept as -1.
		If stmResult.Kind = "CREATE" Then
			strSQL = Regex.Replace(strSQL, "\b(CLUSTERED|NONCLUSTERED)\b|\bON\s+\[PRIMARY\]", "", RX)
			strSQL = Regex.Replace(strSQL, "\(\s*max\s*\)", "(-1)", RX)
			strSQL = Regex.Replace(strSQL, "\b(n?(?:var)?char|n?text|sysname)\b(\s*\(\s*-?\d+\s*\))?", "$1$2 COLLATE CI_AS", RX)
		End If

		FindParameterColumns(strSQL, stmResult)
		strSQL = Unmask(strSQL, lstLiterals)
		If intLimit >= 0 Then strSQL = strSQL.TrimEnd() & " LIMIT " & intLimit.ToString()
		stmResult.Text = strSQL
		Return stmResult
	End Function

	''' <summary>Finds which column each parameter is stored into or compared with.</summary>
	Private Sub FindParameterColumns(ByVal strSQL As String, ByVal stmResult As clsStatement)
		Dim mtInsert As Match = Regex.Match(strSQL, "^\s*INSERT\s+INTO\s+\[?(\w+)\]?\s*\(([^)]*)\)\s*VALUES\s*\((.*)\)\s*$", RX)
		If mtInsert.Success Then
			stmResult.Table = mtInsert.Groups(1).Value
			Dim astrColumns() As String = mtInsert.Groups(2).Value.Split(","c)
			Dim astrValues() As String = mtInsert.Groups(3).Value.Split(","c)
			For intColumn As Integer = 0 To Math.Min(astrColumns.Length, astrValues.Length) - 1
				If astrValues(intColumn).Trim().StartsWith("@") Then
					stmResult.StoredParameters(astrValues(intColumn).Trim()) = astrColumns(intColumn).Trim().Trim("["c, "]"c)
				End If
			Next
			Return
		End If

		Dim mtTable As Match = Regex.Match(strSQL, "^\s*(?:UPDATE\s+|DELETE\s+(?:FROM\s+)?|SELECT\s.*?\bFROM\s+)\[?(\w+)\]?", RX)
		If Not mtTable.Success OrElse Regex.IsMatch(strSQL, "\bJOIN\b", RX) Then Return
		stmResult.Table = mtTable.Groups(1).Value
		Dim mtSet As Match = Regex.Match(strSQL, "^\s*UPDATE\s+\S+\s+SET\s+(.*?)(\bWHERE\b.*)?$", RX)
		If mtSet.Success Then
			For Each mtPair As Match In Regex.Matches(mtSet.Groups(1).Value, "\[?(\w+)\]?\s*=\s*(@\w+)")
				stmResult.StoredParameters(mtPair.Groups(2).Value) = mtPair.Groups(1).Value
			Next
		End If
		For Each mtPair As Match In Regex.Matches(strSQL, "\[?(\w+)\]?\s*(?:=|<>|>=|<=|<|>|\bLIKE\b)\s*(@\w+)", RX)
			If Not stmResult.StoredParameters.ContainsKey(mtPair.Groups(2).Value) Then stmResult.ComparedParameters(mtPair.Groups(2).Value) = mtPair.Groups(1).Value
		Next
	End Sub

	''' <summary>The lower-case type name of a declared type, without its size.</summary>
	Friend Function BaseType(ByVal strDeclared As String) As String
		If strDeclared Is Nothing Then Return ""
		Dim intParen As Integer = strDeclared.IndexOf("("c)
		If intParen >= 0 Then strDeclared = strDeclared.Substring(0, intParen)
		Return strDeclared.Trim().ToLowerInvariant()
	End Function

	''' <summary>The size in a declared type: nvarchar(150) gives 150, (max) gives -1, none gives 0.</summary>
	Friend Function DeclaredSize(ByVal strDeclared As String) As Integer
		Dim mtSize As Match = Regex.Match(If(strDeclared, ""), "\(\s*(-?\d+)")
		If mtSize.Success Then Return CInt(mtSize.Groups(1).Value)
		Return 0
	End Function

	Friend Function FormatDate(ByVal dtValue As DateTime) As String
		Return dtValue.ToString(strDateFormat, CultureInfo.InvariantCulture)
	End Function

	''' <summary>Rounds to the 1/300 second steps of the datetime type.</summary>
	Friend Function RoundDateTime(ByVal dtValue As DateTime) As DateTime
		Dim lngSteps As Long = CLng(Math.Round(dtValue.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond))
		Return dtValue.Date.AddTicks(CLng(Math.Round(lngSteps * TimeSpan.TicksPerSecond / 300.0)))
	End Function

	''' <summary>A .NET value as SQLite stores it: Long, Double, String, Byte() or DBNull.</summary>
	Friend Function ToSqlite(ByVal objValue As Object) As Object
		If objValue Is Nothing OrElse TypeOf objValue Is DBNull Then Return DBNull.Value
		Select Case True
			Case TypeOf objValue Is Boolean : Return If(CBool(objValue), 1L, 0L)
			Case TypeOf objValue Is Guid : Return CType(objValue, Guid).ToString("D")
			Case TypeOf objValue Is DateTime : Return FormatDate(CDate(objValue))
			Case TypeOf objValue Is DateTimeOffset : Return FormatDate(CType(objValue, DateTimeOffset).LocalDateTime)
			Case TypeOf objValue Is TimeSpan : Return objValue.ToString()
			Case TypeOf objValue Is Byte, TypeOf objValue Is Short, TypeOf objValue Is Integer, TypeOf objValue Is Long : Return CLng(objValue)
			Case TypeOf objValue Is Single, TypeOf objValue Is Double, TypeOf objValue Is Decimal : Return CDbl(objValue)
		End Select
		Return objValue
	End Function

	''' <summary>
	''' Converts a parameter value as SQL Server does when it is stored into a column of the given
	''' declared type (float into int truncates, int into bit gives 1 for non-zero, ...).
	''' </summary>
	Friend Function ToColumn(ByVal objValue As Object, ByVal strDeclared As String) As Object
		If objValue Is Nothing OrElse TypeOf objValue Is DBNull Then Return DBNull.Value
		Dim blnNumber As Boolean = TypeOf objValue Is Byte OrElse TypeOf objValue Is Short OrElse TypeOf objValue Is Integer OrElse TypeOf objValue Is Long OrElse TypeOf objValue Is Single OrElse TypeOf objValue Is Double OrElse TypeOf objValue Is Decimal
		Select Case BaseType(strDeclared)
			Case "int", "bigint", "smallint", "tinyint"
				If TypeOf objValue Is Boolean Then Return If(CBool(objValue), 1L, 0L)
				If blnNumber Then Return CLng(Math.Truncate(CDec(objValue)))
				If TypeOf objValue Is String Then Return CLng(Decimal.Parse(CStr(objValue).Trim(), CultureInfo.InvariantCulture))
			Case "bit"
				If blnNumber Then Return If(CDec(objValue) <> 0, 1L, 0L)
				If TypeOf objValue Is String Then
					Dim strBit As String = CStr(objValue).Trim()
					If String.Equals(strBit, "true", StringComparison.OrdinalIgnoreCase) Then Return 1L
					If String.Equals(strBit, "false", StringComparison.OrdinalIgnoreCase) Then Return 0L
					Return If(CDec(Decimal.Parse(strBit, CultureInfo.InvariantCulture)) <> 0, 1L, 0L)
				End If
			Case "float", "real"
				If blnNumber Then Return CDbl(objValue)
				If TypeOf objValue Is String Then Return Double.Parse(CStr(objValue), CultureInfo.InvariantCulture)
			Case "uniqueidentifier"
				If TypeOf objValue Is String Then Return Guid.Parse(CStr(objValue)).ToString("D")
			Case "datetime", "smalldatetime", "date", "datetime2"
				Dim dtValue As DateTime
				If TypeOf objValue Is String Then
					dtValue = DateTime.Parse(CStr(objValue), CultureInfo.InvariantCulture)
				ElseIf TypeOf objValue Is DateTimeOffset Then
					dtValue = CType(objValue, DateTimeOffset).LocalDateTime
				ElseIf TypeOf objValue Is DateTime Then
					dtValue = CDate(objValue)
				Else
					Exit Select
				End If
				Select Case BaseType(strDeclared)
					Case "date" : dtValue = dtValue.Date
					Case "datetime", "smalldatetime" : dtValue = RoundDateTime(dtValue)
				End Select
				Return FormatDate(dtValue)
			Case "char", "varchar", "nchar", "nvarchar", "text", "ntext"
				If TypeOf objValue Is Guid Then Return objValue.ToString().ToUpperInvariant()
				If TypeOf objValue Is Boolean Then Return If(CBool(objValue), "1", "0")
				If TypeOf objValue Is DateTime Then Return CDate(objValue).ToString("MMM d yyyy h:mmtt", CultureInfo.InvariantCulture)
				If blnNumber Then Return Convert.ToString(objValue, CultureInfo.InvariantCulture)
		End Select
		Return ToSqlite(objValue)
	End Function

	''' <summary>Reads a stored SQLite value back as the .NET type of the declared column type.</summary>
	Friend Function FromColumn(ByVal objValue As Object, ByVal strBase As String) As Object
		If objValue Is Nothing OrElse TypeOf objValue Is DBNull Then Return DBNull.Value
		Select Case strBase
			Case "uniqueidentifier"
				If TypeOf objValue Is Byte() Then Return New Guid(CType(objValue, Byte()))
				Return Guid.Parse(CStr(objValue))
			Case "bit"
				If TypeOf objValue Is String Then Return CStr(objValue) = "1" OrElse String.Equals(CStr(objValue), "true", StringComparison.OrdinalIgnoreCase)
				Return CDbl(objValue) <> 0
			Case "tinyint" : Return CByte(Math.Truncate(CDbl(objValue)))
			Case "smallint" : Return CShort(Math.Truncate(CDbl(objValue)))
			Case "int" : Return CInt(Math.Truncate(CDbl(objValue)))
			Case "bigint"
				If TypeOf objValue Is Long Then Return objValue
				Return CLng(Math.Truncate(CDbl(objValue)))
			Case "float", "real" : Return CDbl(objValue)
			Case "datetime", "smalldatetime", "datetime2", "date"
				Dim dtValue As DateTime = DateTime.Parse(CStr(objValue), CultureInfo.InvariantCulture)
				If strBase = "date" Then dtValue = dtValue.Date
				Return dtValue
			Case "image", "varbinary", "binary"
				If TypeOf objValue Is String Then Return Encoding.UTF8.GetBytes(CStr(objValue))
				Return objValue
		End Select
		If TypeOf objValue Is Byte() Then Return objValue
		Return Convert.ToString(objValue, CultureInfo.InvariantCulture)
	End Function

End Module
