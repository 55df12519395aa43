Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts the SQL Server stand-in (stubs/SqlServer, built beforehand) on a free loopback port with
''' a fresh data folder, so the GameDay database is built from src/GameDay.sql, and points
''' g_strConnectionString at it. Dispose stops it. Used as IClassFixture(Of SqlServerFixture).
''' </summary>
Public Class SqlServerFixture
	Implements IDisposable

	Private ReadOnly m_prcServer As Process
	Private ReadOnly m_strDataFolder As String

	Public Sub New()
		Dim strRoot As String = FindRepositoryRoot()
		Dim strServer As String = Directory.GetFiles(Path.Combine(strRoot, "stubs", "SqlServer", "bin"), "SqlServer.dll", SearchOption.AllDirectories).OrderByDescending(Function(s) File.GetLastWriteTimeUtc(s)).First()
		m_strDataFolder = Path.Combine(Path.GetTempPath(), "gameday-sql-" & Guid.NewGuid().ToString("N"))

		Dim lsnFree As New TcpListener(IPAddress.Loopback, 0)
		lsnFree.Start()
		Dim intPort As Integer = CType(lsnFree.LocalEndpoint, IPEndPoint).Port
		lsnFree.Stop()

		Dim psiServer As New ProcessStartInfo("dotnet", String.Format("""{0}"" {1} ""{2}"" ""{3}""", strServer, intPort, m_strDataFolder, Path.Combine(strRoot, "src", "GameDay.sql")))
		psiServer.UseShellExecute = False
		psiServer.RedirectStandardOutput = True
		m_prcServer = Process.Start(psiServer)

		' The stand-in builds the database before it listens, so the first accepted connection
		' means it is ready.
		Dim dtGiveUp As DateTime = DateTime.Now.AddSeconds(30)
		Do
			Try
				Using tcpProbe As New TcpClient()
					tcpProbe.Connect(IPAddress.Loopback, intPort)
				End Using
				Exit Do
			Catch ex As SocketException
				If m_prcServer.HasExited OrElse DateTime.Now > dtGiveUp Then Throw New InvalidOperationException("The SQL Server stand-in did not start: " & strServer, ex)
				Threading.Thread.Sleep(100)
			End Try
		Loop

		GameDay.modGlobals.g_strConnectionString = "Data Source=127.0.0.1," & intPort & ";Initial Catalog=GameDay;User ID=sa;Password=x"
	End Sub

	''' <summary>The folder holding src/ and stubs/, found upward from the test assembly.</summary>
	Private Shared Function FindRepositoryRoot() As String
		Dim dirCurrent As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
		While dirCurrent IsNot Nothing AndAlso Not File.Exists(Path.Combine(dirCurrent.FullName, "src", "GameDay.sql"))
			dirCurrent = dirCurrent.Parent
		End While
		If dirCurrent Is Nothing Then Throw New DirectoryNotFoundException("No src/GameDay.sql above " & AppDomain.CurrentDomain.BaseDirectory)
		Return dirCurrent.FullName
	End Function

	Public Sub Dispose() Implements IDisposable.Dispose
		SqlClient.SqlConnection.ClearAllPools()
		If Not m_prcServer.HasExited Then m_prcServer.Kill()
		m_prcServer.WaitForExit(5000)
		Try
			Directory.Delete(m_strDataFolder, True)
		Catch ex As IOException
		End Try
	End Sub

End Class
