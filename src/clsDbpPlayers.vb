' Writes one player row into the pPlayers table through five Insert overloads that all build the
' same parameterised INSERT over seventeen columns and differ only in where the ID and the
' connection come from. Two overloads open and close their own connection from
' g_strConnectionString, two run on a connection the caller has already opened, and one also
' enlists the command in the caller's SqlTransaction. The Function overloads create PlayerID
' themselves with Guid.NewGuid and hand it back only after the insert succeeds, while the Sub
' overloads write an ID the caller supplies. Every overload maps a missing colour, profile or tag
' to SQL NULL, limits the command to five seconds and wraps any failure other than a thread abort
' in an ApplicationException that keeps the original as InnerException.
Partial Friend NotInheritable Class clsDbpPlayers

#Region "Insert"

    ''' <summary>
    ''' Insert a record to table "pPlayers".
    ''' </summary>
    ''' <returns>GUID of the new record</returns>
    Friend Shared Function Insert( _
            ByVal strPlayerFullName As String, _
            ByVal strPlayerAbbrName As String, _
            ByVal guidClubID As System.Guid, _
            ByVal intPlayerGuernseyNum As Integer, _
            ByVal blnPlayerActive As Boolean, _
            ByVal strPlayerNote As String, _
            ByVal intPlayerColour As System.Nullable(Of Integer), _
            ByVal blnPlayerIsInjured As Boolean, _
            ByVal intPlayerGroundThresholdYellow As Integer, _
            ByVal intPlayerGroundThresholdRed As Integer, _
            ByVal intPlayerBenchThresholdYellow As Integer, _
            ByVal intPlayerBenchThresholdGreen As Integer, _
            ByVal strPlayerPosition As String, _
            ByVal abytPlayerProfile() As Byte, _
            ByVal strPlayerTag As String, _
            ByVal blnPlayerDeleted As Boolean _
        ) As System.Guid

        ' Self-contained variant: it opens its own connection for each call, so the insert cannot
        ' join a caller's transaction and commits on its own. All five overloads share the same
        ' THIS_PROC text, so an error message names the method but not which overload raised it.
        Const THIS_PROC As String = "clsDbpPlayers.Insert"

        ' Declared outside the Try so it is still in scope for the Return after End Try.
        Dim guidNewId As System.Guid
        ' Holds the statement text only; every value travels as a parameter, so nothing the caller
        ' passes is spliced into the SQL.
        Dim strSql As String

        ' One Try covers building the SQL, opening the connection and running the INSERT, so a
        ' failure at any of these steps reaches the caller in the same wrapped form.
        Try

            ' The column list and the VALUES list are paired by position, so both must keep the
            ' same order. The @ names are bound by name, so the order of the Parameters.Add calls
            ' below does not matter, but each @ name must be added exactly once. Adding a column
            ' means changing both lists and adding one parameter, in all five overloads.
            strSql = "INSERT INTO [pPlayers] (" & _
                     "[PlayerID], " & _
                     "[PlayerFullName], " & _
                     "[PlayerAbbrName], " & _
                     "[ClubID], " & _
                     "[PlayerGuernseyNum], " & _
                     "[PlayerActive], " & _
                     "[PlayerNote], " & _
                     "[PlayerColour], " & _
                     "[PlayerIsInjured], " & _
                     "[PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], " & _
                     "[PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], " & _
                     "[PlayerPosition], " & _
                     "[PlayerProfile], " & _
                     "[PlayerTag], " & _
                     "[PlayerDeleted]" & _
                     ") VALUES (" & _
                     "@PlayerID, " & _
                     "@PlayerFullName, " & _
                     "@PlayerAbbrName, " & _
                     "@ClubID, " & _
                     "@PlayerGuernseyNum, " & _
                     "@PlayerActive, " & _
                     "@PlayerNote, " & _
                     "@PlayerColour, " & _
                     "@PlayerIsInjured, " & _
                     "@PlayerGroundThresholdYellow, " & _
                     "@PlayerGroundThresholdRed, " & _
                     "@PlayerBenchThresholdYellow, " & _
                     "@PlayerBenchThresholdGreen, " & _
                     "@PlayerPosition, " & _
                     "@PlayerProfile, " & _
                     "@PlayerTag, " & _
                     "@PlayerDeleted" & _
                     ")"
            ' Generate a new guid for this record.
            guidNewId = System.Guid.NewGuid

            ' The ID already exists at this point, before any connection is made, so it never has
            ' to be read back from the server. Using disposes the connection even when Open or the
            ' insert throws.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                ' Must succeed before the command runs; a bad connection string or an unreachable
                ' server throws here and is wrapped by the general Catch.
                scConnection.Open()

                ' Nested Using disposes the command before the connection is closed.
                Using cmdSql As New SqlClient.SqlCommand(strSql, scConnection)
                    ' Five seconds instead of the SqlClient default of thirty; an insert that
                    ' waits longer, for example on a lock, raises a SqlException that the general
                    ' Catch turns into an ApplicationException.
                    cmdSql.CommandTimeout = 5 ' seconds

                    ' No sizes are given, so SqlClient sizes each string parameter from the value
                    ' assigned to it.
                    cmdSql.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidNewId
                    ' Name, abbreviation, note and position are assigned as given with no Nothing
                    ' check; only colour, profile and tag are mapped to DBNull explicitly below.
                    cmdSql.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
                    cmdSql.Parameters.Add("@PlayerAbbrName", SqlDbType.NVarChar).Value = strPlayerAbbrName
                    cmdSql.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                    cmdSql.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum
                    cmdSql.Parameters.Add("@PlayerActive", SqlDbType.Bit).Value = blnPlayerActive
                    cmdSql.Parameters.Add("@PlayerNote", SqlDbType.NVarChar).Value = strPlayerNote

                    ' Is Nothing on a Nullable(Of Integer) tests for no value. ADO.NET sends SQL
                    ' NULL only for DBNull.Value, hence the explicit mapping. Example: colour
                    ' Nothing sends DBNull and the column is NULL; colour 255 sends the boxed
                    ' Integer 255.
                    If intPlayerColour Is Nothing Then
                        cmdSql.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmdSql.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = intPlayerColour
                    End If

                    ' Booleans go out as Bit, so True stores 1 and False stores 0.
                    cmdSql.Parameters.Add("@PlayerIsInjured", SqlDbType.Bit).Value = blnPlayerIsInjured
                    ' The four threshold values are written exactly as passed; no check of their
                    ' ranges or of their order against each other is made here.
                    cmdSql.Parameters.Add("@PlayerGroundThresholdYellow", SqlDbType.Int).Value = intPlayerGroundThresholdYellow
                    cmdSql.Parameters.Add("@PlayerGroundThresholdRed", SqlDbType.Int).Value = intPlayerGroundThresholdRed
                    cmdSql.Parameters.Add("@PlayerBenchThresholdYellow", SqlDbType.Int).Value = intPlayerBenchThresholdYellow
                    cmdSql.Parameters.Add("@PlayerBenchThresholdGreen", SqlDbType.Int).Value = intPlayerBenchThresholdGreen
                    cmdSql.Parameters.Add("@PlayerPosition", SqlDbType.NVarChar).Value = strPlayerPosition

                    ' Only a Nothing array becomes NULL; a zero-length array is not Nothing, so it
                    ' is stored as an empty binary value rather than NULL.
                    If abytPlayerProfile Is Nothing Then
                        cmdSql.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = DBNull.Value
                    Else
                        cmdSql.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = abytPlayerProfile
                    End If

                    ' Tag is the one string sent as non-Unicode VarChar, unlike the NVarChar
                    ' parameters above. Only Nothing becomes NULL here, so an empty string is
                    ' stored as empty text.
                    If strPlayerTag Is Nothing Then
                        cmdSql.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmdSql.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = strPlayerTag
                    End If
                    ' The deleted flag is written as given, so a caller can create a row that is
                    ' already flagged as deleted.
                    cmdSql.Parameters.Add("@PlayerDeleted", SqlDbType.Bit).Value = blnPlayerDeleted

                    ' The row count returned by ExecuteNonQuery is ignored; success is judged only
                    ' by the absence of an exception.
                    cmdSql.ExecuteNonQuery()
                End Using

                ' Releases the connection as soon as the command is done; End Using would also
                ' close it, which is what covers the paths where an exception skips this line.
                scConnection.Close()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Rethrown as is so a thread abort is not turned into an ApplicationException. This
            ' Catch has to stay above the general one, because VB takes the first Catch whose type
            ' matches.
            Throw
        Catch exp As System.Exception

            ' Prefixes the procedure name and table to the original message and keeps the original
            ' exception as InnerException, so SqlException details such as its error number remain
            ' available to the caller.
            Throw New System.ApplicationException(THIS_PROC & ": Error inserting record to table ""pPlayers"": " & exp.Message, exp)
        End Try

        ' Reached only when no exception was thrown, so the caller never receives an ID for a row
        ' that was not written.
        Return guidNewId
    End Function


    ''' <summary>
    ''' This method is used when the ID is needed before the record is actually added to the DB.
    ''' </summary>
    Friend Shared Sub Insert( _
            ByVal guidPlayerID As System.Guid, _
            ByVal strPlayerFullName As String, _
            ByVal strPlayerAbbrName As String, _
            ByVal guidClubID As System.Guid, _
            ByVal intPlayerGuernseyNum As Integer, _
            ByVal blnPlayerActive As Boolean, _
            ByVal strPlayerNote As String, _
            ByVal intPlayerColour As System.Nullable(Of Integer), _
            ByVal blnPlayerIsInjured As Boolean, _
            ByVal intPlayerGroundThresholdYellow As Integer, _
            ByVal intPlayerGroundThresholdRed As Integer, _
            ByVal intPlayerBenchThresholdYellow As Integer, _
            ByVal intPlayerBenchThresholdGreen As Integer, _
            ByVal strPlayerPosition As String, _
            ByVal abytPlayerProfile() As Byte, _
            ByVal strPlayerTag As String, _
            ByVal blnPlayerDeleted As Boolean _
        )

        ' Same flow as the first overload, but PlayerID comes from the caller and nothing is
        ' returned. The ID is written unchanged and is not checked here, so if the table rejects
        ' it, for example as already in use, that error reaches the caller wrapped like any other
        ' failure.
        Const THIS_PROC As String = "clsDbpPlayers.Insert"
        ' No ID variable is needed here, because the caller already holds the ID being written.
        Dim strSql As String

        ' As in the first overload, connection and insert failures are wrapped the same way.
        Try

            ' Same column and VALUES order as the other overloads; a change here must be mirrored
            ' in all of them.
            strSql = "INSERT INTO [pPlayers] (" & _
                     "[PlayerID], " & _
                     "[PlayerFullName], " & _
                     "[PlayerAbbrName], " & _
                     "[ClubID], " & _
                     "[PlayerGuernseyNum], " & _
                     "[PlayerActive], " & _
                     "[PlayerNote], " & _
                     "[PlayerColour], " & _
                     "[PlayerIsInjured], " & _
                     "[PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], " & _
                     "[PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], " & _
                     "[PlayerPosition], " & _
                     "[PlayerProfile], " & _
                     "[PlayerTag], " & _
                     "[PlayerDeleted]" & _
                     ") VALUES (" & _
                     "@PlayerID, " & _
                     "@PlayerFullName, " & _
                     "@PlayerAbbrName, " & _
                     "@ClubID, " & _
                     "@PlayerGuernseyNum, " & _
                     "@PlayerActive, " & _
                     "@PlayerNote, " & _
                     "@PlayerColour, " & _
                     "@PlayerIsInjured, " & _
                     "@PlayerGroundThresholdYellow, " & _
                     "@PlayerGroundThresholdRed, " & _
                     "@PlayerBenchThresholdYellow, " & _
                     "@PlayerBenchThresholdGreen, " & _
                     "@PlayerPosition, " & _
                     "@PlayerProfile, " & _
                     "@PlayerTag, " & _
                     "@PlayerDeleted" & _
                     ")"

            ' Opens its own connection from g_strConnectionString, so this insert commits
            ' independently of any other work the caller is doing.
            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)
                scConnection.Open()

                Using cmdSql As New SqlClient.SqlCommand(strSql, scConnection)
                    cmdSql.CommandTimeout = 5 ' seconds

                    ' The caller's ID is bound where the other overloads bind a freshly generated
                    ' one; everything else is identical.
                    cmdSql.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                    cmdSql.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
                    cmdSql.Parameters.Add("@PlayerAbbrName", SqlDbType.NVarChar).Value = strPlayerAbbrName
                    cmdSql.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                    cmdSql.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum
                    cmdSql.Parameters.Add("@PlayerActive", SqlDbType.Bit).Value = blnPlayerActive
                    cmdSql.Parameters.Add("@PlayerNote", SqlDbType.NVarChar).Value = strPlayerNote

                    ' Same NULL mapping as in the first overload: a colour with no value stores
                    ' NULL.
                    If intPlayerColour Is Nothing Then
                        cmdSql.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmdSql.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = intPlayerColour
                    End If

                    cmdSql.Parameters.Add("@PlayerIsInjured", SqlDbType.Bit).Value = blnPlayerIsInjured
                    cmdSql.Parameters.Add("@PlayerGroundThresholdYellow", SqlDbType.Int).Value = intPlayerGroundThresholdYellow
                    cmdSql.Parameters.Add("@PlayerGroundThresholdRed", SqlDbType.Int).Value = intPlayerGroundThresholdRed
                    cmdSql.Parameters.Add("@PlayerBenchThresholdYellow", SqlDbType.Int).Value = intPlayerBenchThresholdYellow
                    cmdSql.Parameters.Add("@PlayerBenchThresholdGreen", SqlDbType.Int).Value = intPlayerBenchThresholdGreen
                    cmdSql.Parameters.Add("@PlayerPosition", SqlDbType.NVarChar).Value = strPlayerPosition

                    ' Nothing stores NULL; an empty array stores an empty binary value.
                    If abytPlayerProfile Is Nothing Then
                        cmdSql.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = DBNull.Value
                    Else
                        cmdSql.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = abytPlayerProfile
                    End If

                    ' Nothing stores NULL; an empty string stores empty text.
                    If strPlayerTag Is Nothing Then
                        cmdSql.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        cmdSql.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = strPlayerTag
                    End If
                    cmdSql.Parameters.Add("@PlayerDeleted", SqlDbType.Bit).Value = blnPlayerDeleted

                    ' The affected row count is discarded; an exception is the only signal of
                    ' failure.
                    cmdSql.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' Keeps a thread abort out of the ApplicationException wrapping.
            Throw
        Catch exp As System.Exception

            ' Same message format as the other overloads; the original exception stays reachable
            ' through InnerException.
            Throw New System.ApplicationException(THIS_PROC & ": Error inserting record to table ""pPlayers"": " & exp.Message, exp)
        End Try

    End Sub


    ''' <summary>
    ''' Insert a record to table "pPlayers".
    ''' </summary>
    ''' <remarks>Does not open, close or dispose of given connection.</remarks>
    ''' <returns>GUID of the new record</returns>
    Friend Shared Function Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal strPlayerFullName As String, _
            ByVal strPlayerAbbrName As String, _
            ByVal guidClubID As System.Guid, _
            ByVal intPlayerGuernseyNum As Integer, _
            ByVal blnPlayerActive As Boolean, _
            ByVal strPlayerNote As String, _
            ByVal intPlayerColour As System.Nullable(Of Integer), _
            ByVal blnPlayerIsInjured As Boolean, _
            ByVal intPlayerGroundThresholdYellow As Integer, _
            ByVal intPlayerGroundThresholdRed As Integer, _
            ByVal intPlayerBenchThresholdYellow As Integer, _
            ByVal intPlayerBenchThresholdGreen As Integer, _
            ByVal strPlayerPosition As String, _
            ByVal abytPlayerProfile() As Byte, _
            ByVal strPlayerTag As String, _
            ByVal blnPlayerDeleted As Boolean _
        ) As System.Guid

        ' Runs on the caller's connection, which must already be open; a closed connection makes
        ' ExecuteNonQuery throw, and that is wrapped like any other error. If the connection has a
        ' pending local SqlTransaction, SqlClient rejects this command because it is not enlisted,
        ' so the overload that takes stTransaction has to be used in that case.
        Const THIS_PROC As String = "clsDbpPlayers.Insert"

        ' Assigned inside the Try and returned after it, as in the first overload.
        Dim guidNewId As System.Guid
        Dim strSql As String

        ' Only the command is created and disposed here, so on failure the connection is left in
        ' whatever state the error left it, for the caller to handle.
        Try

            ' Same statement text as every other overload.
            strSql = "INSERT INTO [pPlayers] (" & _
                     "[PlayerID], " & _
                     "[PlayerFullName], " & _
                     "[PlayerAbbrName], " & _
                     "[ClubID], " & _
                     "[PlayerGuernseyNum], " & _
                     "[PlayerActive], " & _
                     "[PlayerNote], " & _
                     "[PlayerColour], " & _
                     "[PlayerIsInjured], " & _
                     "[PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], " & _
                     "[PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], " & _
                     "[PlayerPosition], " & _
                     "[PlayerProfile], " & _
                     "[PlayerTag], " & _
                     "[PlayerDeleted]" & _
                     ") VALUES (" & _
                     "@PlayerID, " & _
                     "@PlayerFullName, " & _
                     "@PlayerAbbrName, " & _
                     "@ClubID, " & _
                     "@PlayerGuernseyNum, " & _
                     "@PlayerActive, " & _
                     "@PlayerNote, " & _
                     "@PlayerColour, " & _
                     "@PlayerIsInjured, " & _
                     "@PlayerGroundThresholdYellow, " & _
                     "@PlayerGroundThresholdRed, " & _
                     "@PlayerBenchThresholdYellow, " & _
                     "@PlayerBenchThresholdGreen, " & _
                     "@PlayerPosition, " & _
                     "@PlayerProfile, " & _
                     "@PlayerTag, " & _
                     "@PlayerDeleted" & _
                     ")"
            ' Generate a new guid for this record.
            guidNewId = System.Guid.NewGuid

            ' Using disposes the command only; the connection stays with the caller, as the
            ' remarks state.
            Using cmdSql As New SqlClient.SqlCommand(strSql, scConnection)
                ' Five seconds per call; a caller inserting many rows on one connection gets this
                ' limit for each insert separately.
                cmdSql.CommandTimeout = 5 ' seconds

                ' The ID generated above is bound here and returned only if the insert completes.
                cmdSql.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidNewId
                cmdSql.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
                cmdSql.Parameters.Add("@PlayerAbbrName", SqlDbType.NVarChar).Value = strPlayerAbbrName
                cmdSql.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                cmdSql.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum
                cmdSql.Parameters.Add("@PlayerActive", SqlDbType.Bit).Value = blnPlayerActive
                cmdSql.Parameters.Add("@PlayerNote", SqlDbType.NVarChar).Value = strPlayerNote

                ' A colour with no value stores NULL, as in the other overloads.
                If intPlayerColour Is Nothing Then
                    cmdSql.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdSql.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = intPlayerColour
                End If

                cmdSql.Parameters.Add("@PlayerIsInjured", SqlDbType.Bit).Value = blnPlayerIsInjured
                cmdSql.Parameters.Add("@PlayerGroundThresholdYellow", SqlDbType.Int).Value = intPlayerGroundThresholdYellow
                cmdSql.Parameters.Add("@PlayerGroundThresholdRed", SqlDbType.Int).Value = intPlayerGroundThresholdRed
                cmdSql.Parameters.Add("@PlayerBenchThresholdYellow", SqlDbType.Int).Value = intPlayerBenchThresholdYellow
                cmdSql.Parameters.Add("@PlayerBenchThresholdGreen", SqlDbType.Int).Value = intPlayerBenchThresholdGreen
                cmdSql.Parameters.Add("@PlayerPosition", SqlDbType.NVarChar).Value = strPlayerPosition

                ' Nothing stores NULL; a zero-length array stores an empty binary value.
                If abytPlayerProfile Is Nothing Then
                    cmdSql.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = DBNull.Value
                Else
                    cmdSql.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = abytPlayerProfile
                End If

                ' Nothing stores NULL; an empty string stores empty text.
                If strPlayerTag Is Nothing Then
                    cmdSql.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmdSql.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = strPlayerTag
                End If
                cmdSql.Parameters.Add("@PlayerDeleted", SqlDbType.Bit).Value = blnPlayerDeleted

                ' No Close follows, because the connection is owned by the caller and may be
                ' reused for further commands.
                cmdSql.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch exp As System.Exception

            ' The wrapper does not touch the connection, so the caller decides whether to keep
            ' using it after an error.
            Throw New System.ApplicationException(THIS_PROC & ": Error inserting record to table ""pPlayers"": " & exp.Message, exp)
        End Try

        ' Reached only after a successful ExecuteNonQuery.
        Return guidNewId
    End Function


    ''' <summary>
    ''' This method is used when the ID is needed before the record is actually added to the DB.
    ''' </summary>
    ''' <remarks>Does not open, close or dispose of given connection.</remarks>
    Friend Shared Sub Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidPlayerID As System.Guid, _
            ByVal strPlayerFullName As String, _
            ByVal strPlayerAbbrName As String, _
            ByVal guidClubID As System.Guid, _
            ByVal intPlayerGuernseyNum As Integer, _
            ByVal blnPlayerActive As Boolean, _
            ByVal strPlayerNote As String, _
            ByVal intPlayerColour As System.Nullable(Of Integer), _
            ByVal blnPlayerIsInjured As Boolean, _
            ByVal intPlayerGroundThresholdYellow As Integer, _
            ByVal intPlayerGroundThresholdRed As Integer, _
            ByVal intPlayerBenchThresholdYellow As Integer, _
            ByVal intPlayerBenchThresholdGreen As Integer, _
            ByVal strPlayerPosition As String, _
            ByVal abytPlayerProfile() As Byte, _
            ByVal strPlayerTag As String, _
            ByVal blnPlayerDeleted As Boolean _
        )

        ' Combines the caller's open connection with the caller's ID. As with the other connection
        ' overload, it cannot run while the connection has a pending local transaction, because
        ' the command is not given that transaction.
        Const THIS_PROC As String = "clsDbpPlayers.Insert"
        Dim strSql As String

        ' Failures are wrapped the same way, and the connection is left open for the caller.
        Try

            ' Same statement text as every other overload.
            strSql = "INSERT INTO [pPlayers] (" & _
                     "[PlayerID], " & _
                     "[PlayerFullName], " & _
                     "[PlayerAbbrName], " & _
                     "[ClubID], " & _
                     "[PlayerGuernseyNum], " & _
                     "[PlayerActive], " & _
                     "[PlayerNote], " & _
                     "[PlayerColour], " & _
                     "[PlayerIsInjured], " & _
                     "[PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], " & _
                     "[PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], " & _
                     "[PlayerPosition], " & _
                     "[PlayerProfile], " & _
                     "[PlayerTag], " & _
                     "[PlayerDeleted]" & _
                     ") VALUES (" & _
                     "@PlayerID, " & _
                     "@PlayerFullName, " & _
                     "@PlayerAbbrName, " & _
                     "@ClubID, " & _
                     "@PlayerGuernseyNum, " & _
                     "@PlayerActive, " & _
                     "@PlayerNote, " & _
                     "@PlayerColour, " & _
                     "@PlayerIsInjured, " & _
                     "@PlayerGroundThresholdYellow, " & _
                     "@PlayerGroundThresholdRed, " & _
                     "@PlayerBenchThresholdYellow, " & _
                     "@PlayerBenchThresholdGreen, " & _
                     "@PlayerPosition, " & _
                     "@PlayerProfile, " & _
                     "@PlayerTag, " & _
                     "@PlayerDeleted" & _
                     ")"

            ' Disposes only the command; the caller's connection is neither opened nor closed
            ' here.
            Using cmdSql As New SqlClient.SqlCommand(strSql, scConnection)
                cmdSql.CommandTimeout = 5 ' seconds

                ' The caller's ID is written unchanged; a rejected ID surfaces as the wrapped
                ' exception.
                cmdSql.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                cmdSql.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
                cmdSql.Parameters.Add("@PlayerAbbrName", SqlDbType.NVarChar).Value = strPlayerAbbrName
                cmdSql.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                cmdSql.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum
                cmdSql.Parameters.Add("@PlayerActive", SqlDbType.Bit).Value = blnPlayerActive
                cmdSql.Parameters.Add("@PlayerNote", SqlDbType.NVarChar).Value = strPlayerNote

                ' A colour with no value stores NULL.
                If intPlayerColour Is Nothing Then
                    cmdSql.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdSql.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = intPlayerColour
                End If

                cmdSql.Parameters.Add("@PlayerIsInjured", SqlDbType.Bit).Value = blnPlayerIsInjured
                cmdSql.Parameters.Add("@PlayerGroundThresholdYellow", SqlDbType.Int).Value = intPlayerGroundThresholdYellow
                cmdSql.Parameters.Add("@PlayerGroundThresholdRed", SqlDbType.Int).Value = intPlayerGroundThresholdRed
                cmdSql.Parameters.Add("@PlayerBenchThresholdYellow", SqlDbType.Int).Value = intPlayerBenchThresholdYellow
                cmdSql.Parameters.Add("@PlayerBenchThresholdGreen", SqlDbType.Int).Value = intPlayerBenchThresholdGreen
                cmdSql.Parameters.Add("@PlayerPosition", SqlDbType.NVarChar).Value = strPlayerPosition

                ' Nothing stores NULL; an empty array stores an empty binary value.
                If abytPlayerProfile Is Nothing Then
                    cmdSql.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = DBNull.Value
                Else
                    cmdSql.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = abytPlayerProfile
                End If

                ' Nothing stores NULL; an empty string stores empty text.
                If strPlayerTag Is Nothing Then
                    cmdSql.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmdSql.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = strPlayerTag
                End If
                cmdSql.Parameters.Add("@PlayerDeleted", SqlDbType.Bit).Value = blnPlayerDeleted

                ' Success is judged only by the absence of an exception; the row count is ignored.
                cmdSql.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch exp As System.Exception

            ' Same message format; the original exception is kept as InnerException.
            Throw New System.ApplicationException(THIS_PROC & ": Error inserting record to table ""pPlayers"": " & exp.Message, exp)
        End Try

    End Sub


    ''' <summary>
    ''' Insert a record to table "pPlayers".
    ''' </summary>
    ''' <remarks>Does not open, close or dispose of given connection.</remarks>
    ''' <returns>GUID of the new record</returns>
    Friend Shared Function Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal strPlayerFullName As String, _
            ByVal strPlayerAbbrName As String, _
            ByVal guidClubID As System.Guid, _
            ByVal intPlayerGuernseyNum As Integer, _
            ByVal blnPlayerActive As Boolean, _
            ByVal strPlayerNote As String, _
            ByVal intPlayerColour As System.Nullable(Of Integer), _
            ByVal blnPlayerIsInjured As Boolean, _
            ByVal intPlayerGroundThresholdYellow As Integer, _
            ByVal intPlayerGroundThresholdRed As Integer, _
            ByVal intPlayerBenchThresholdYellow As Integer, _
            ByVal intPlayerBenchThresholdGreen As Integer, _
            ByVal strPlayerPosition As String, _
            ByVal abytPlayerProfile() As Byte, _
            ByVal strPlayerTag As String, _
            ByVal blnPlayerDeleted As Boolean _
        ) As System.Guid

        ' Transactional variant: the command is enlisted in stTransaction, so the row only becomes
        ' permanent when the caller commits. If the caller rolls back, the returned ID refers to a
        ' row that no longer exists. Commit and rollback are left entirely to the caller.
        Const THIS_PROC As String = "clsDbpPlayers.Insert"

        Dim guidNewId As System.Guid
        Dim strSql As String

        ' An error here does not roll back the transaction; the caller receives the wrapped
        ' exception and must end the transaction itself.
        Try

            ' Same statement text as every other overload.
            strSql = "INSERT INTO [pPlayers] (" & _
                     "[PlayerID], " & _
                     "[PlayerFullName], " & _
                     "[PlayerAbbrName], " & _
                     "[ClubID], " & _
                     "[PlayerGuernseyNum], " & _
                     "[PlayerActive], " & _
                     "[PlayerNote], " & _
                     "[PlayerColour], " & _
                     "[PlayerIsInjured], " & _
                     "[PlayerGroundThresholdYellow], " & _
                     "[PlayerGroundThresholdRed], " & _
                     "[PlayerBenchThresholdYellow], " & _
                     "[PlayerBenchThresholdGreen], " & _
                     "[PlayerPosition], " & _
                     "[PlayerProfile], " & _
                     "[PlayerTag], " & _
                     "[PlayerDeleted]" & _
                     ") VALUES (" & _
                     "@PlayerID, " & _
                     "@PlayerFullName, " & _
                     "@PlayerAbbrName, " & _
                     "@ClubID, " & _
                     "@PlayerGuernseyNum, " & _
                     "@PlayerActive, " & _
                     "@PlayerNote, " & _
                     "@PlayerColour, " & _
                     "@PlayerIsInjured, " & _
                     "@PlayerGroundThresholdYellow, " & _
                     "@PlayerGroundThresholdRed, " & _
                     "@PlayerBenchThresholdYellow, " & _
                     "@PlayerBenchThresholdGreen, " & _
                     "@PlayerPosition, " & _
                     "@PlayerProfile, " & _
                     "@PlayerTag, " & _
                     "@PlayerDeleted" & _
                     ")"
            ' Generate a new guid for this record.
            guidNewId = System.Guid.NewGuid

            ' The transaction must belong to scConnection; SqlClient refuses to run a command
            ' whose transaction was started on a different connection, and that refusal is wrapped
            ' by the general Catch.
            Using cmdSql As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' The five-second limit applies to this statement alone, not to the caller's whole
                ' transaction.
                cmdSql.CommandTimeout = 5 ' seconds

                ' The new ID is written within the transaction, so other connections may not see
                ' the row until the caller commits.
                cmdSql.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidNewId
                cmdSql.Parameters.Add("@PlayerFullName", SqlDbType.NVarChar).Value = strPlayerFullName
                cmdSql.Parameters.Add("@PlayerAbbrName", SqlDbType.NVarChar).Value = strPlayerAbbrName
                cmdSql.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
                cmdSql.Parameters.Add("@PlayerGuernseyNum", SqlDbType.Int).Value = intPlayerGuernseyNum
                cmdSql.Parameters.Add("@PlayerActive", SqlDbType.Bit).Value = blnPlayerActive
                cmdSql.Parameters.Add("@PlayerNote", SqlDbType.NVarChar).Value = strPlayerNote

                ' A colour with no value stores NULL.
                If intPlayerColour Is Nothing Then
                    cmdSql.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmdSql.Parameters.Add("@PlayerColour", SqlDbType.Int).Value = intPlayerColour
                End If

                cmdSql.Parameters.Add("@PlayerIsInjured", SqlDbType.Bit).Value = blnPlayerIsInjured
                cmdSql.Parameters.Add("@PlayerGroundThresholdYellow", SqlDbType.Int).Value = intPlayerGroundThresholdYellow
                cmdSql.Parameters.Add("@PlayerGroundThresholdRed", SqlDbType.Int).Value = intPlayerGroundThresholdRed
                cmdSql.Parameters.Add("@PlayerBenchThresholdYellow", SqlDbType.Int).Value = intPlayerBenchThresholdYellow
                cmdSql.Parameters.Add("@PlayerBenchThresholdGreen", SqlDbType.Int).Value = intPlayerBenchThresholdGreen
                cmdSql.Parameters.Add("@PlayerPosition", SqlDbType.NVarChar).Value = strPlayerPosition

                ' Nothing stores NULL; an empty array stores an empty binary value.
                If abytPlayerProfile Is Nothing Then
                    cmdSql.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = DBNull.Value
                Else
                    cmdSql.Parameters.Add("@PlayerProfile", SqlDbType.Image).Value = abytPlayerProfile
                End If

                ' Nothing stores NULL; an empty string stores empty text.
                If strPlayerTag Is Nothing Then
                    cmdSql.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    cmdSql.Parameters.Add("@PlayerTag", SqlDbType.VarChar).Value = strPlayerTag
                End If
                cmdSql.Parameters.Add("@PlayerDeleted", SqlDbType.Bit).Value = blnPlayerDeleted

                ' A failure here leaves the transaction open for the caller to roll back or
                ' continue.
                cmdSql.ExecuteNonQuery()
            End Using

        Catch exp As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped, with the transaction still pending.
            Throw
        Catch exp As System.Exception

            ' The wrapped exception is the caller's cue to roll back; this method never commits or
            ' rolls back itself.
            Throw New System.ApplicationException(THIS_PROC & ": Error inserting record to table ""pPlayers"": " & exp.Message, exp)
        End Try

        ' Returned once the statement has run, which is before the caller's commit makes the row
        ' permanent.
        Return guidNewId
    End Function

#End Region

End Class
