' Stands in for Microsoft SQL Server: listens on 127.0.0.1 and serves each client connection on its
' own thread (clsTdsSession), keeping every database (catalog) as one SQLite file in a data folder.
' Command line: SqlServer <port> <dataFolder> [schemaScript]
' A new catalog file is built by running the schema script; the script's own name (GameDay.sql)
' names a catalog that is created at start.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Microsoft.Data.Sqlite

Module modProgram

	Friend g_strDataFolder As String
	Friend g_strSchemaScript As String
	Private ReadOnly s_objCatalogLock As New Object

	Function Main(ByVal astrArgs() As String) As Integer
		If astrArgs.Length < 2 Then
			Console.Error.WriteLine("usage: SqlServer <port> <dataFolder> [schemaScript]")
			Return 2
		End If
		g_strDataFolder = Path.GetFullPath(astrArgs(1))
		Directory.CreateDirectory(g_strDataFolder)
		If astrArgs.Length > 2 Then
			g_strSchemaScript = Path.GetFullPath(astrArgs(2))
			OpenCatalog(Path.GetFileNameWithoutExtension(g_strSchemaScript)).Dispose()
		End If

		Dim lsnServer As New TcpListener(IPAddress.Loopback, CInt(astrArgs(0)))
		lsnServer.Start()
		Console.WriteLine("listening on 127.0.0.1:" & astrArgs(0))
		Do
			Dim tcpClient As TcpClient = lsnServer.AcceptTcpClient()
			tcpClient.NoDelay = True
			Dim sesClient As New clsTdsSession(tcpClient)
			Dim thrClient As New Thread(AddressOf sesClient.Run)
			thrClient.IsBackground = True
			thrClient.Start()
		Loop
	End Function

	''' <summary>
	''' Opens the SQLite file of a catalog, building it from the schema script when it is new.
	''' "master" (or no catalog) is an empty in-memory database.
	''' </summary>
	Friend Function OpenCatalog(ByVal strCatalog As String) As SqliteConnection
		Dim cnCatalog As SqliteConnection
		If String.IsNullOrEmpty(strCatalog) OrElse String.Equals(strCatalog, "master", StringComparison.OrdinalIgnoreCase) Then
			cnCatalog = New SqliteConnection("Data Source=:memory:")
			cnCatalog.Open()
			AddFunctions(cnCatalog)
			Return cnCatalog
		End If

		SyncLock s_objCatalogLock
			Dim strFile As String = Path.Combine(g_strDataFolder, strCatalog & ".db")
			Dim blnNew As Boolean = Not File.Exists(strFile)
			cnCatalog = New SqliteConnection("Data Source=" & strFile & ";Pooling=False;Default Timeout=5")
			cnCatalog.Open()
			AddFunctions(cnCatalog)
			If blnNew Then
				RunNonQuery(cnCatalog, "PRAGMA journal_mode=WAL")
				If g_strSchemaScript IsNot Nothing Then RunScript(cnCatalog, File.ReadAllText(g_strSchemaScript))
			End If
		End SyncLock
		Return cnCatalog
	End Function

	''' <summary>The names listed by master..sysdatabases: master and every catalog file.</summary>
	Friend Function CatalogNames() As List(Of String)
		Dim lstNames As New List(Of String) From {"master"}
		For Each strFile As String In Directory.GetFiles(g_strDataFolder, "*.db").OrderBy(Function(s) s)
			lstNames.Add(Path.GetFileNameWithoutExtension(strFile))
		Next
		Return lstNames
	End Function

	''' <summary>Runs a T-SQL script whose batches are separated by GO lines.</summary>
	Private Sub RunScript(ByVal cnCatalog As SqliteConnection, ByVal strScript As String)
		For Each strBatch As String In Regex.Split(strScript, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
			For Each strStatement As String In modSqlTranslator.SplitStatements(strBatch)
				RunNonQuery(cnCatalog, modSqlTranslator.Translate(strStatement).Text)
			Next
		Next
	End Sub

	Private Sub RunNonQuery(ByVal cnCatalog As SqliteConnection, ByVal strSQL As String)
		Using cmdRun As SqliteCommand = cnCatalog.CreateCommand()
			cmdRun.CommandText = strSQL
			cmdRun.ExecuteNonQuery()
		End Using
	End Sub

	''' <summary>
	''' CURRENT_TIMESTAMP (the local time, at the 1/300 s steps of datetime) and the collation that
	''' compares text as SQL Server's default one does: case-insensitive, trailing spaces ignored.
	''' </summary>
	Private Sub AddFunctions(ByVal cnCatalog As SqliteConnection)
		cnCatalog.CreateFunction(Of String)("gd_now", Function() modSqlTranslator.FormatDate(modSqlTranslator.RoundDateTime(DateTime.Now)), False)
		cnCatalog.CreateCollation("CI_AS", Function(strA As String, strB As String) String.Compare(strA.TrimEnd(" "c), strB.TrimEnd(" "c), StringComparison.OrdinalIgnoreCase))
	End Sub

End Module
