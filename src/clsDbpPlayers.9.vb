' Reads, deletes and updates rows of the SQL Server table pPlayers, and defines a typed DataTable
' for those rows. The shared methods either open their own connection from
' modGlobals.g_strConnectionString or run on a connection and transaction the caller supplies,
' which lets several calls share one unit of work. Every query uses SQL parameters and a short
' command timeout. Each method rethrows a thread abort unchanged and wraps any other failure in an
' ApplicationException that carries the inner exception. The nested table class keeps DataColumn
' references that InitVars rebinds by name after the base table's columns exist.
Imports System.Data.SqlClient
Imports System.Runtime.Serialization
Imports System.Threading

Partial Friend NotInheritable Class clsDbpPlayers

#Region "Methods"

    ''' <summary>
    ''' Fetches one player by key on the caller's connection and transaction, including rows flagged
    ''' PlayerDeleted. An unknown ID gives a DataSet whose "pPlayers" table has no rows, not
    ''' Nothing.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidPlayerID As Guid) As DataSet
        Dim dsResult As DataSet
        Dim strSQL As String
        Try
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers] WHERE [PlayerID] = @PlayerID"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Five seconds; a timeout raises a SqlException, which the catch below wraps like
                ' any other failure.
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsResult = New DataSet()
                    sdaAdapter.Fill(dsResult, "pPlayers")
                End Using
            End Using
        Catch exThreadAbort As ThreadAbortException
            ' Rethrown as is, so callers see the abort itself rather than an ApplicationException
            ' wrapper.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetRecord: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
        Return dsResult
    End Function

    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As DataSet
        Dim dsResult As DataSet
        Dim lstWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Try
            lstWhere = New List(Of String)()
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam In aspParams
                ' A name without the leading "@" fails here, before any SQL runs, and the catch
                ' below wraps it again.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes "@" from both ends, so "@PlayerTag" maps to the column [PlayerTag].
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                ' The caller's SqlParameter objects join this command's collection. ADO.NET
                ' rejects a parameter that another collection already holds, so reusing them in a
                ' second command needs fresh objects.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsResult = New DataSet()
                    sdaAdapter.Fill(dsResult, "pPlayers")
                End Using
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetRecord: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
        Return dsResult
    End Function

    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As DataSet
        Dim dsResult As DataSet
        Dim lstWhere As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQL As String
        Try
            lstWhere = New List(Of String)()
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag], [PlayerDeleted] FROM [pPlayers]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only a value whose runtime type is String takes LIKE. Guid, Integer, Boolean and
                ' DBNull values fall through to "=".
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Clauses are joined with AND, so every supplied condition must hold for a row to
            ' return.
            If lstWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(lstWhere.ToArray(), " AND ")
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    dsResult = New DataSet()
                    sdaAdapter.Fill(dsResult, "pPlayers")
                End Using
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetRecord: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
        Return dsResult
    End Function

    ''' <summary>
    ''' Deletes on a connection of its own that is opened and closed here, so it cannot join a
    ''' caller's transaction. An ID with no matching row deletes nothing and raises no error,
    ''' because the affected-row count is ignored.
    ''' </summary>
    Friend Shared Sub Delete(ByVal guidPlayerID As Guid)
        Dim strSQL As String
        Try
            strSQL = "DELETE FROM [pPlayers] WHERE [PlayerID] = @PlayerID"
            Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                    scCommand.ExecuteNonQuery()
                End Using
                ' Disposal at End Using would also close the connection. The explicit Close just
                ' returns it to the pool sooner.
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.Delete: Error deleting data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the caller's connection, which must already be open, and sets no transaction.
    ''' ADO.NET refuses to run a command without its transaction while that connection has a local
    ''' transaction pending, so use the three-argument overload in that case.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal guidPlayerID As Guid)
        Try
            Dim strSQL As String = "DELETE FROM [pPlayers] WHERE [PlayerID] = @PlayerID"
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                scCommand.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.Delete: Error deleting data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes inside the caller's transaction, so the row is removed only if the caller commits.
    ''' The connection must be the one the transaction belongs to.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidPlayerID As Guid)
        Try
            Dim strSQL As String = "DELETE FROM [pPlayers] WHERE [PlayerID] = @PlayerID"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.CommandTimeout = 5
                scCommand.Parameters.AddWithValue("@PlayerID", guidPlayerID)
                scCommand.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.Delete: Error deleting data from table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns players that are active, not injured and not deleted, on a connection opened here.
    ''' The select list leaves out PlayerDeleted, so the table has 16 columns, while GetRecord
    ''' returns 17.
    ''' </summary>
    Friend Shared Function GetActivePlayers() As DataTable
        Dim dtResult As DataTable
        Dim strSQL As String
        Try
            strSQL = "SELECT [PlayerID], [PlayerFullName], [PlayerAbbrName], [ClubID], [PlayerGuernseyNum], [PlayerActive], [PlayerNote], [PlayerColour], [PlayerIsInjured], [PlayerGroundThresholdYellow], [PlayerGroundThresholdRed], [PlayerBenchThresholdYellow], [PlayerBenchThresholdGreen], [PlayerPosition], [PlayerProfile], [PlayerTag] FROM [pPlayers] WHERE [PlayerActive] = 1 AND [PlayerIsInjured] = 0 AND [PlayerDeleted] = 0"
            Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' One second, shorter than the five used by the record methods. A slow server
                    ' therefore fails this call sooner.
                    scCommand.CommandTimeout = 1
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' Naming the table "pPlayers" keeps it consistent with the table name the
                        ' other read methods fill.
                        dtResult = New DataTable("pPlayers")
                        sdaAdapter.Fill(dtResult)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.GetClubActivePlayers: Error retrieving data from table ""pPlayers"": " & ex.Message, ex)
        End Try
        Return dtResult
    End Function

    ''' <summary>
    ''' Sets PlayerTag to NULL on every row whose tag equals the given value, so one tag can be
    ''' released from several players at once. A tag that no row holds changes nothing. A Nothing
    ''' argument leaves the parameter without a value, and SQL Server rejects the command, which
    ''' surfaces as ApplicationException.
    ''' </summary>
    Friend Shared Sub ClearPlayerTag(ByVal strPlayerTag As String)
        Dim strSQL As String
        Try
            strSQL = "UPDATE [pPlayers] SET [PlayerTag] = NULL WHERE [PlayerTag] = @PlayerTag"
            Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    scCommand.CommandTimeout = 1
                    scCommand.Parameters.AddWithValue("@PlayerTag", strPlayerTag)
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbpPlayers.ClearPlayerTag: Error updating record in table ""pPlayers"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

    Partial Friend Class clsDtpPlayers
        Inherits TypedTableBase(Of clsDrpPlayers)

        ''' <summary>
        ''' Column references cached for the typed accessors below. They stay Nothing until InitVars
        ''' binds them by column name.
        ''' </summary>
        Private m_dcPlayerID As DataColumn
        Private m_dcPlayerFullName As DataColumn
        Private m_dcPlayerAbbrName As DataColumn
        Private m_dcClubID As DataColumn
        Private m_dcPlayerGuernseyNum As DataColumn
        Private m_dcPlayerActive As DataColumn
        Private m_dcPlayerNote As DataColumn
        Private m_dcPlayerColour As DataColumn
        Private m_dcPlayerIsInjured As DataColumn
        Private m_dcPlayerGroundThresholdYellow As DataColumn
        Private m_dcPlayerGroundThresholdRed As DataColumn
        Private m_dcPlayerBenchThresholdYellow As DataColumn
        Private m_dcPlayerBenchThresholdGreen As DataColumn
        Private m_dcPlayerPosition As DataColumn
        Private m_dcPlayerProfile As DataColumn
        Private m_dcPlayerTag As DataColumn
        Private m_dcPlayerDeleted As DataColumn

#Region "Constructors"

        ''' <summary>
        ''' Names the table before InitClass runs. BeginInit and EndInit bracket the setup, so table
        ''' initialization completes only once InitClass has finished.
        ''' </summary>
        Public Sub New()
            Me.TableName = "pPlayers"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table-level settings from an existing table: case sensitivity, locale and
        ''' namespace are copied only where the source differs from its DataSet. The source table
        ''' must belong to a DataSet, since table.DataSet is dereferenced; a standalone table throws
        ''' NullReferenceException. No columns are copied here.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            Me.TableName = table.TableName
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then Me.CaseSensitive = table.CaseSensitive
            If table.Locale.ToString() <> table.DataSet.Locale.ToString() Then Me.Locale = table.Locale
            If table.Namespace <> table.DataSet.Namespace Then Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores columns from the serialized data. InitVars then re-binds
        ''' the cached column fields, which are not part of that data.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

#End Region

#Region "Properties"

        Public ReadOnly Property PlayerIDColumn() As DataColumn
            Get
                Return m_dcPlayerID
            End Get
        End Property

        Public ReadOnly Property PlayerFullNameColumn() As DataColumn
            Get
                Return m_dcPlayerFullName
            End Get
        End Property

        Public ReadOnly Property PlayerAbbrNameColumn() As DataColumn
            Get
                Return m_dcPlayerAbbrName
            End Get
        End Property

        Public ReadOnly Property ClubIDColumn() As DataColumn
            Get
                Return m_dcClubID
            End Get
        End Property

        Public ReadOnly Property PlayerGuernseyNumColumn() As DataColumn
            Get
                Return m_dcPlayerGuernseyNum
            End Get
        End Property

        Public ReadOnly Property PlayerActiveColumn() As DataColumn
            Get
                Return m_dcPlayerActive
            End Get
        End Property

        Public ReadOnly Property PlayerNoteColumn() As DataColumn
            Get
                Return m_dcPlayerNote
            End Get
        End Property

        Public ReadOnly Property PlayerColourColumn() As DataColumn
            Get
                Return m_dcPlayerColour
            End Get
        End Property

        Public ReadOnly Property PlayerIsInjuredColumn() As DataColumn
            Get
                Return m_dcPlayerIsInjured
            End Get
        End Property

        Public ReadOnly Property PlayerGroundThresholdYellowColumn() As DataColumn
            Get
                Return m_dcPlayerGroundThresholdYellow
            End Get
        End Property

        Public ReadOnly Property PlayerGroundThresholdRedColumn() As DataColumn
            Get
                Return m_dcPlayerGroundThresholdRed
            End Get
        End Property

        Public ReadOnly Property PlayerBenchThresholdYellowColumn() As DataColumn
            Get
                Return m_dcPlayerBenchThresholdYellow
            End Get
        End Property

        Public ReadOnly Property PlayerBenchThresholdGreenColumn() As DataColumn
            Get
                Return m_dcPlayerBenchThresholdGreen
            End Get
        End Property

        Public ReadOnly Property PlayerPositionColumn() As DataColumn
            Get
                Return m_dcPlayerPosition
            End Get
        End Property

        Public ReadOnly Property PlayerProfileColumn() As DataColumn
            Get
                Return m_dcPlayerProfile
            End Get
        End Property

        Public ReadOnly Property PlayerTagColumn() As DataColumn
            Get
                Return m_dcPlayerTag
            End Get
        End Property

        Public ReadOnly Property PlayerDeletedColumn() As DataColumn
            Get
                Return m_dcPlayerDeleted
            End Get
        End Property

        ''' <summary>
        ''' Same value as Rows.Count; it counts rows of every state still held in the table,
        ''' including rows marked deleted but not yet accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at the index to clsDrpPlayers. An out-of-range index throws from Rows, and
        ''' a row of another type throws InvalidCastException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrpPlayers
            Get
                Return CType(Me.Rows(index), clsDrpPlayers)
            End Get
        End Property

#End Region

#Region "Events"

        Public Event pPlayersRowChanging As pPlayersRowChangeEventHandler
        Public Event pPlayersRowChanged As pPlayersRowChangeEventHandler
        Public Event pPlayersRowDeleting As pPlayersRowChangeEventHandler
        Public Event pPlayersRowDeleted As pPlayersRowChangeEventHandler

#End Region

#Region "Methods"

        Public Overloads Sub AddpPlayersRow(ByVal row As clsDrpPlayers)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The values are placed by position into ItemArray, so their order must match the column
        ''' order. For that reason this list runs PlayerID through PlayerDeleted, the same order
        ''' InitVars binds. A value of the wrong type fails at the ItemArray assignment, before the
        ''' row is added.
        ''' </summary>
        Public Overloads Function AddpPlayersRow(ByVal PlayerID As System.Guid, ByVal PlayerFullName As String, ByVal PlayerAbbrName As String, ByVal ClubID As Guid, ByVal PlayerGuernseyNum As Integer, ByVal PlayerActive As Boolean, ByVal PlayerNote As String, ByVal PlayerColour As Integer, ByVal PlayerIsInjured As Boolean, ByVal PlayerGroundThresholdYellow As Integer, ByVal PlayerGroundThresholdRed As Integer, ByVal PlayerBenchThresholdYellow As Integer, ByVal PlayerBenchThresholdGreen As Integer, ByVal PlayerPosition As String, ByVal PlayerProfile As Byte(), ByVal PlayerTag As String, ByVal PlayerDeleted As Boolean) As clsDrpPlayers
            Dim rowpPlayersRow As clsDrpPlayers = CType(Me.NewRow, clsDrpPlayers)
            Dim columnValuesArray() As Object = New Object() {PlayerID, PlayerFullName, PlayerAbbrName, ClubID, PlayerGuernseyNum, PlayerActive, PlayerNote, PlayerColour, PlayerIsInjured, PlayerGroundThresholdYellow, PlayerGroundThresholdRed, PlayerBenchThresholdYellow, PlayerBenchThresholdGreen, PlayerPosition, PlayerProfile, PlayerTag, PlayerDeleted}
            rowpPlayersRow.ItemArray = columnValuesArray
            ' Adding enforces the table's constraints; a rejected row throws and is not kept.
            Me.Rows.Add(rowpPlayersRow)
            Return rowpPlayersRow
        End Function

        ''' <summary>
        ''' The base Clone copies the schema but not this class's cached fields, so InitVars
        ''' re-binds them on the copy.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtpPlayers = CType(MyBase.Clone, clsDtpPlayers)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base DataTable create this typed class, rather than a plain DataTable, when it
        ''' clones or copies the table.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtpPlayers()
        End Function

        ''' <summary>
        ''' Looks up each column by name. A column the table lacks leaves its field Nothing instead
        ''' of throwing, so a schema mismatch shows up later as a NullReferenceException in the
        ''' accessor's users.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcPlayerID = MyBase.Columns("PlayerID")
            Me.m_dcPlayerFullName = MyBase.Columns("PlayerFullName")
            Me.m_dcPlayerAbbrName = MyBase.Columns("PlayerAbbrName")
            Me.m_dcClubID = MyBase.Columns("ClubID")
            Me.m_dcPlayerGuernseyNum = MyBase.Columns("PlayerGuernseyNum")
            Me.m_dcPlayerActive = MyBase.Columns("PlayerActive")
            Me.m_dcPlayerNote = MyBase.Columns("PlayerNote")
            Me.m_dcPlayerColour = MyBase.Columns("PlayerColour")
            Me.m_dcPlayerIsInjured = MyBase.Columns("PlayerIsInjured")
            Me.m_dcPlayerGroundThresholdYellow = MyBase.Columns("PlayerGroundThresholdYellow")
            Me.m_dcPlayerGroundThresholdRed = MyBase.Columns("PlayerGroundThresholdRed")
            Me.m_dcPlayerBenchThresholdYellow = MyBase.Columns("PlayerBenchThresholdYellow")
            Me.m_dcPlayerBenchThresholdGreen = MyBase.Columns("PlayerBenchThresholdGreen")
            Me.m_dcPlayerPosition = MyBase.Columns("PlayerPosition")
            Me.m_dcPlayerProfile = MyBase.Columns("PlayerProfile")
            Me.m_dcPlayerTag = MyBase.Columns("PlayerTag")
            Me.m_dcPlayerDeleted = MyBase.Columns("PlayerDeleted")
        End Sub

#End Region

    End Class

End Class
