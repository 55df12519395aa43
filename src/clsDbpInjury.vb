' Writes rows of the [pInjury] table through SqlClient: Insert overloads add a row, and Update
' overloads change the row selected by InjuryID. Each operation comes in forms that open their own
' connection from g_strConnectionString, forms that run on a caller's already-open connection, and
' forms that also enlist in a caller's transaction, so several writes can share one connection or
' commit together. Insert functions create the new InjuryID with Guid.NewGuid and return it, while
' Insert subs take the ID from the caller. Every method gives its command five seconds and wraps
' any failure other than a thread abort in an ApplicationException whose message names the method
' and table.
Partial Friend NotInheritable Class clsDbpInjury

#Region "Insert"

    ''' <summary>
    ''' Adds one row on a connection it opens and closes itself, and returns the InjuryID it
    ''' generated. The ID is returned only after ExecuteNonQuery succeeds, because any failure
    ''' leaves the method through a Throw in a catch block.
    ''' </summary>
    Friend Shared Function Insert( _
            ByVal guidPlayerID As System.Guid, _
            ByVal dtInjuryDateStart As Date, _
            ByVal dtInjuryDateExpectedRecovery As Date, _
            ByVal dtInjuryDateActualRecovery As Nullable(Of Date), _
            ByVal strInjuryNote As String, _
            ByVal blnInjuryIsActive As Boolean) As System.Guid

        ' The column list and the VALUES list match one to one by name. Adding a column means
        ' editing both lists here, adding a matching parameter below, and doing the same in every
        ' Insert overload.
        Const strSQL As String = "INSERT INTO [pInjury] ([InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive]) " & _
             "VALUES (@InjuryID, @PlayerID, @InjuryDateStart, @InjuryDateExpectedRecovery, @InjuryDateActualRecovery, @InjuryNote, @InjuryIsActive)"

        Dim guidInjuryID As System.Guid

        Try

            ' The key is made on the client before the connection opens, so the caller learns it
            ' without reading the row back. If the insert then fails, the value is simply dropped.
            guidInjuryID = Guid.NewGuid

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' Allows five seconds for the statement to run. A blocked or slow insert
                    ' raises a timeout SqlException, which the general Catch wraps.
                    scCommand.CommandTimeout = 5

                    scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                    scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                    ' SqlDbType.DateTime accepts 1753-01-01 through 9999-12-31 and rounds to about
                    ' 1/300 second. So Date.MinValue (year 1) fails at execution, and 12:00:00.001
                    ' is stored as 12:00:00.000.
                    scCommand.Parameters.Add("@InjuryDateStart", SqlDbType.DateTime).Value = dtInjuryDateStart
                    scCommand.Parameters.Add("@InjuryDateExpectedRecovery", SqlDbType.DateTime).Value = dtInjuryDateExpectedRecovery

                    ' Is Nothing on a Nullable(Of Date) is true when it holds no value. SqlClient
                    ' sends SQL NULL only for DBNull.Value and treats a Value of Nothing as a
                    ' parameter that was not supplied, so the empty case has to be mapped here.
                    If dtInjuryDateActualRecovery Is Nothing Then
                        scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = System.DBNull.Value
                    Else
                        ' With a value, the Nullable is boxed as its underlying Date, so the
                        ' parameter receives a plain DateTime.
                        scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = dtInjuryDateActualRecovery
                    End If

                    ' No size is given, so SqlClient sizes the NVarChar from the string's length.
                    ' The note gets no Nothing-to-DBNull mapping like the recovery date, so a
                    ' Nothing note leaves the parameter without a value, which SqlClient reports
                    ' as not supplied.
                    scCommand.Parameters.Add("@InjuryNote", SqlDbType.NVarChar).Value = strInjuryNote
                    scCommand.Parameters.Add("@InjuryIsActive", SqlDbType.Bit).Value = blnInjuryIsActive

                    ' The row count is not checked: the insert either adds its one row or throws
                    ' when the database rejects it.
                    scCommand.ExecuteNonQuery()

                End Using

                ' Closes explicitly before End Using disposes the connection, which would also
                ' close it.
                scConnection.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            ' A thread abort is rethrown unchanged, so callers see the abort itself rather than an
            ' ApplicationException wrapper.
            Throw

        Catch ex As Exception

            ' Everything else, including SqlException and timeouts, becomes an
            ' ApplicationException with the method and table at the start of the message. Its
            ' InnerException keeps the original, for callers that need details such as the SQL
            ' error number.
            Throw New ApplicationException("clsDbpInjury.Insert: Error inserting record to table ""pInjury"": " & ex.Message, ex)

        End Try

        ' Reached only when no exception escaped the Try.
        Return guidInjuryID

    End Function

    ''' <summary>
    ''' Same insert as the function above, but the caller chooses InjuryID and already knows it, so
    ''' nothing is returned. Whether an InjuryID already present in the table is accepted is left to
    ''' the database.
    ''' </summary>
    Friend Shared Sub Insert( _
            ByVal guidInjuryID As System.Guid, _
            ByVal guidPlayerID As System.Guid, _
            ByVal dtInjuryDateStart As Date, _
            ByVal dtInjuryDateExpectedRecovery As Date, _
            ByVal dtInjuryDateActualRecovery As Nullable(Of Date), _
            ByVal strInjuryNote As String, _
            ByVal blnInjuryIsActive As Boolean)

        Const strSQL As String = "INSERT INTO [pInjury] ([InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive]) " & _
             "VALUES (@InjuryID, @PlayerID, @InjuryDateStart, @InjuryDateExpectedRecovery, @InjuryDateActualRecovery, @InjuryNote, @InjuryIsActive)"

        Try

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                    scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                    scCommand.Parameters.Add("@InjuryDateStart", SqlDbType.DateTime).Value = dtInjuryDateStart
                    scCommand.Parameters.Add("@InjuryDateExpectedRecovery", SqlDbType.DateTime).Value = dtInjuryDateExpectedRecovery

                    If dtInjuryDateActualRecovery Is Nothing Then
                        scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = System.DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = dtInjuryDateActualRecovery
                    End If

                    scCommand.Parameters.Add("@InjuryNote", SqlDbType.NVarChar).Value = strInjuryNote
                    scCommand.Parameters.Add("@InjuryIsActive", SqlDbType.Bit).Value = blnInjuryIsActive

                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbpInjury.Insert: Error inserting record to table ""pInjury"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Uses the caller's connection, which must already be open because ExecuteNonQuery refuses a
    ''' closed one. The method neither opens nor closes it, so the caller owns its lifetime and can
    ''' run several writes on it. If that connection has a pending local transaction, SqlClient
    ''' rejects a command without its Transaction set, so use the transaction overloads in that
    ''' case.
    ''' </summary>
    Friend Shared Function Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidPlayerID As System.Guid, _
            ByVal dtInjuryDateStart As Date, _
            ByVal dtInjuryDateExpectedRecovery As Date, _
            ByVal dtInjuryDateActualRecovery As Nullable(Of Date), _
            ByVal strInjuryNote As String, _
            ByVal blnInjuryIsActive As Boolean) As System.Guid

        Const strSQL As String = "INSERT INTO [pInjury] ([InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive]) " & _
             "VALUES (@InjuryID, @PlayerID, @InjuryDateStart, @InjuryDateExpectedRecovery, @InjuryDateActualRecovery, @InjuryNote, @InjuryIsActive)"

        Dim guidInjuryID As System.Guid

        Try

            guidInjuryID = Guid.NewGuid

            ' Only the command is disposed here; the connection stays open for the caller after
            ' the insert.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.CommandTimeout = 5

                scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                scCommand.Parameters.Add("@InjuryDateStart", SqlDbType.DateTime).Value = dtInjuryDateStart
                scCommand.Parameters.Add("@InjuryDateExpectedRecovery", SqlDbType.DateTime).Value = dtInjuryDateExpectedRecovery

                If dtInjuryDateActualRecovery Is Nothing Then
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = dtInjuryDateActualRecovery
                End If

                scCommand.Parameters.Add("@InjuryNote", SqlDbType.NVarChar).Value = strInjuryNote
                scCommand.Parameters.Add("@InjuryIsActive", SqlDbType.Bit).Value = blnInjuryIsActive

                scCommand.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' An InvalidOperationException caused by a closed connection is wrapped here as well.
            Throw New ApplicationException("clsDbpInjury.Insert: Error inserting record to table ""pInjury"": " & ex.Message, ex)

        End Try

        Return guidInjuryID

    End Function

    ''' <summary>
    ''' Caller-supplied InjuryID on a caller-owned open connection, combining the ownership rules of
    ''' the two overloads above.
    ''' </summary>
    Friend Shared Sub Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidInjuryID As System.Guid, _
            ByVal guidPlayerID As System.Guid, _
            ByVal dtInjuryDateStart As Date, _
            ByVal dtInjuryDateExpectedRecovery As Date, _
            ByVal dtInjuryDateActualRecovery As Nullable(Of Date), _
            ByVal strInjuryNote As String, _
            ByVal blnInjuryIsActive As Boolean)

        Const strSQL As String = "INSERT INTO [pInjury] ([InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive]) " & _
             "VALUES (@InjuryID, @PlayerID, @InjuryDateStart, @InjuryDateExpectedRecovery, @InjuryDateActualRecovery, @InjuryNote, @InjuryIsActive)"

        Try

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.CommandTimeout = 5

                scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                scCommand.Parameters.Add("@InjuryDateStart", SqlDbType.DateTime).Value = dtInjuryDateStart
                scCommand.Parameters.Add("@InjuryDateExpectedRecovery", SqlDbType.DateTime).Value = dtInjuryDateExpectedRecovery

                If dtInjuryDateActualRecovery Is Nothing Then
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = dtInjuryDateActualRecovery
                End If

                scCommand.Parameters.Add("@InjuryNote", SqlDbType.NVarChar).Value = strInjuryNote
                scCommand.Parameters.Add("@InjuryIsActive", SqlDbType.Bit).Value = blnInjuryIsActive

                scCommand.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbpInjury.Insert: Error inserting record to table ""pInjury"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Runs the insert inside stTransaction on scConnection; the transaction must belong to that
    ''' connection or SqlClient throws. The row becomes permanent only when the caller commits, and
    ''' if the caller rolls back, the returned ID refers to no row.
    ''' </summary>
    Friend Shared Function Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal guidPlayerID As System.Guid, _
            ByVal dtInjuryDateStart As Date, _
            ByVal dtInjuryDateExpectedRecovery As Date, _
            ByVal dtInjuryDateActualRecovery As Nullable(Of Date), _
            ByVal strInjuryNote As String, _
            ByVal blnInjuryIsActive As Boolean) As System.Guid

        Const strSQL As String = "INSERT INTO [pInjury] ([InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive]) " & _
             "VALUES (@InjuryID, @PlayerID, @InjuryDateStart, @InjuryDateExpectedRecovery, @InjuryDateActualRecovery, @InjuryNote, @InjuryIsActive)"

        Dim guidInjuryID As System.Guid

        Try

            guidInjuryID = Guid.NewGuid

            ' Passing the transaction to the command constructor sets Command.Transaction, which
            ' SqlClient requires whenever the connection has an open local transaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.CommandTimeout = 5

                scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                scCommand.Parameters.Add("@InjuryDateStart", SqlDbType.DateTime).Value = dtInjuryDateStart
                scCommand.Parameters.Add("@InjuryDateExpectedRecovery", SqlDbType.DateTime).Value = dtInjuryDateExpectedRecovery

                If dtInjuryDateActualRecovery Is Nothing Then
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = dtInjuryDateActualRecovery
                End If

                scCommand.Parameters.Add("@InjuryNote", SqlDbType.NVarChar).Value = strInjuryNote
                scCommand.Parameters.Add("@InjuryIsActive", SqlDbType.Bit).Value = blnInjuryIsActive

                scCommand.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' This method does not roll back stTransaction. After catching the
            ' ApplicationException, the caller decides whether to commit or roll back.
            Throw New ApplicationException("clsDbpInjury.Insert: Error inserting record to table ""pInjury"": " & ex.Message, ex)

        End Try

        Return guidInjuryID

    End Function

    ''' <summary>
    ''' Transactional insert with a caller-supplied InjuryID. Commit, rollback and the connection
    ''' all stay with the caller.
    ''' </summary>
    Friend Shared Sub Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal guidInjuryID As System.Guid, _
            ByVal guidPlayerID As System.Guid, _
            ByVal dtInjuryDateStart As Date, _
            ByVal dtInjuryDateExpectedRecovery As Date, _
            ByVal dtInjuryDateActualRecovery As Nullable(Of Date), _
            ByVal strInjuryNote As String, _
            ByVal blnInjuryIsActive As Boolean)

        Const strSQL As String = "INSERT INTO [pInjury] ([InjuryID], [PlayerID], [InjuryDateStart], [InjuryDateExpectedRecovery], [InjuryDateActualRecovery], [InjuryNote], [InjuryIsActive]) " & _
             "VALUES (@InjuryID, @PlayerID, @InjuryDateStart, @InjuryDateExpectedRecovery, @InjuryDateActualRecovery, @InjuryNote, @InjuryIsActive)"

        Try

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.CommandTimeout = 5

                scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                scCommand.Parameters.Add("@InjuryDateStart", SqlDbType.DateTime).Value = dtInjuryDateStart
                scCommand.Parameters.Add("@InjuryDateExpectedRecovery", SqlDbType.DateTime).Value = dtInjuryDateExpectedRecovery

                If dtInjuryDateActualRecovery Is Nothing Then
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = dtInjuryDateActualRecovery
                End If

                scCommand.Parameters.Add("@InjuryNote", SqlDbType.NVarChar).Value = strInjuryNote
                scCommand.Parameters.Add("@InjuryIsActive", SqlDbType.Bit).Value = blnInjuryIsActive

                scCommand.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbpInjury.Insert: Error inserting record to table ""pInjury"": " & ex.Message, ex)

        End Try

    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' Overwrites all six data columns of the row whose InjuryID matches, on a connection it opens
    ''' itself. No field can be left unchanged, so callers pass the current values for columns they
    ''' do not mean to change. The affected row count is ignored, so an InjuryID with no row
    ''' completes without error and changes nothing.
    ''' </summary>
    Friend Shared Sub Update( _
            ByVal guidInjuryID As System.Guid, _
            ByVal guidPlayerID As System.Guid, _
            ByVal dtInjuryDateStart As Date, _
            ByVal dtInjuryDateExpectedRecovery As Date, _
            ByVal dtInjuryDateActualRecovery As Nullable(Of Date), _
            ByVal strInjuryNote As String, _
            ByVal blnInjuryIsActive As Boolean)

        ' PlayerID is in the SET list, so this can move an injury to another player. InjuryID only
        ' selects the row and is never changed.
        Const strSQL As String = "UPDATE [pInjury] " & _
             "SET [PlayerID] = @PlayerID, [InjuryDateStart] = @InjuryDateStart, [InjuryDateExpectedRecovery] = @InjuryDateExpectedRecovery, " & _
             "[InjuryDateActualRecovery] = @InjuryDateActualRecovery, [InjuryNote] = @InjuryNote, [InjuryIsActive] = @InjuryIsActive " & _
             "WHERE [InjuryID] = @InjuryID"

        Try

            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                    scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                    scCommand.Parameters.Add("@InjuryDateStart", SqlDbType.DateTime).Value = dtInjuryDateStart
                    scCommand.Parameters.Add("@InjuryDateExpectedRecovery", SqlDbType.DateTime).Value = dtInjuryDateExpectedRecovery

                    ' As in Insert, a Nullable without a value stores NULL, clearing any actual
                    ' recovery date already saved.
                    If dtInjuryDateActualRecovery Is Nothing Then
                        scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = System.DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = dtInjuryDateActualRecovery
                    End If

                    scCommand.Parameters.Add("@InjuryNote", SqlDbType.NVarChar).Value = strInjuryNote
                    scCommand.Parameters.Add("@InjuryIsActive", SqlDbType.Bit).Value = blnInjuryIsActive

                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' Same wrapping as Insert, with Update in the message prefix.
            Throw New ApplicationException("clsDbpInjury.Update: Error updating record in table ""pInjury"": " & ex.Message, ex)

        End Try

    End Sub

    Friend Shared Sub Update( _
            ByVal guidInjuryID As System.Guid, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim strUpdateList As New List(Of String)
        Dim strSQL As String


        Try

            'Build the Update list
            For Each parameter As SqlClient.SqlParameter In aspParams
                ' A name without '@' would not match its placeholder in the built SQL, so it is
                ' refused before any connection opens. This throw is inside the Try, so the caller
                ' receives it wrapped, e.g. "clsDbpInjury.Update: Error updating record in table
                ' "pInjury": Parameter name missing leading '@'. Parameter: InjuryNote".
                If Not parameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
                End If
                ' The name serves both as the bracketed column and as the placeholder, so a name
                ' that matches no column fails on the server. The caller's value, type and null
                ' handling pass through unchanged.
                strUpdateList.Add("[" & parameter.ParameterName.TrimStart("@"c) & "] = " & parameter.ParameterName)
            Next

            ' With no parameters the SET list is empty, the statement is not valid SQL, and the
            ' server's error comes back wrapped.
            strSQL = "UPDATE [pInjury] SET " & String.Join(", ", strUpdateList.ToArray) & " WHERE [InjuryID] = @InjuryID"


            Using scConnection As New SqlClient.SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5

                    ' @InjuryID is added before the caller's parameters and supplies the WHERE
                    ' clause.
                    scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                    ' AddRange attaches the caller's SqlParameter objects to this command's
                    ' collection. SqlClient refuses a parameter already held by another
                    ' collection, so each call needs parameter objects that are not attached
                    ' elsewhere.
                    scCommand.Parameters.AddRange(aspParams)

                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbpInjury.Update: Error updating record in table ""pInjury"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Full-row update on the caller's already-open connection, which is left open. If that
    ''' connection has a pending transaction, use the overload that takes stTransaction.
    ''' </summary>
    Friend Shared Sub Update( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidInjuryID As System.Guid, _
            ByVal guidPlayerID As System.Guid, _
            ByVal dtInjuryDateStart As Date, _
            ByVal dtInjuryDateExpectedRecovery As Date, _
            ByVal dtInjuryDateActualRecovery As Nullable(Of Date), _
            ByVal strInjuryNote As String, _
            ByVal blnInjuryIsActive As Boolean)

        Const strSQL As String = "UPDATE [pInjury] " & _
             "SET [PlayerID] = @PlayerID, [InjuryDateStart] = @InjuryDateStart, [InjuryDateExpectedRecovery] = @InjuryDateExpectedRecovery, " & _
             "[InjuryDateActualRecovery] = @InjuryDateActualRecovery, [InjuryNote] = @InjuryNote, [InjuryIsActive] = @InjuryIsActive " & _
             "WHERE [InjuryID] = @InjuryID"

        Try

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.CommandTimeout = 5

                scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                scCommand.Parameters.Add("@InjuryDateStart", SqlDbType.DateTime).Value = dtInjuryDateStart
                scCommand.Parameters.Add("@InjuryDateExpectedRecovery", SqlDbType.DateTime).Value = dtInjuryDateExpectedRecovery

                If dtInjuryDateActualRecovery Is Nothing Then
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = dtInjuryDateActualRecovery
                End If

                scCommand.Parameters.Add("@InjuryNote", SqlDbType.NVarChar).Value = strInjuryNote
                scCommand.Parameters.Add("@InjuryIsActive", SqlDbType.Bit).Value = blnInjuryIsActive

                ' Zero matched rows is not treated as an error here either.
                scCommand.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbpInjury.Update: Error updating record in table ""pInjury"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Partial update like the own-connection version, but on the caller's open connection, which
    ''' it neither opens nor closes. No transactional form of this overload exists, so it cannot run
    ''' while the connection has an open local transaction.
    ''' </summary>
    Friend Shared Sub Update( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidInjuryID As System.Guid, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim strUpdateList As New List(Of String)
        Dim strSQL As String

        Try

            'Build the Update list
            For Each parameter As SqlClient.SqlParameter In aspParams
                ' Same '@' check, and the same wrapping of its failure, as in the other partial
                ' update.
                If Not parameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
                End If
                strUpdateList.Add("[" & parameter.ParameterName.TrimStart("@"c) & "] = " & parameter.ParameterName)
            Next

            ' Built the same way as in the other partial update, with the same failure when
            ' aspParams is empty.
            strSQL = "UPDATE [pInjury] SET " & String.Join(", ", strUpdateList.ToArray) & " WHERE [InjuryID] = @InjuryID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                scCommand.CommandTimeout = 5

                scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbpInjury.Update: Error updating record in table ""pInjury"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Full-row update enlisted in stTransaction, which must belong to scConnection. The change is
    ''' kept only if the caller commits, and a rollback restores the old row.
    ''' </summary>
    Friend Shared Sub Update( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal guidInjuryID As System.Guid, _
            ByVal guidPlayerID As System.Guid, _
            ByVal dtInjuryDateStart As Date, _
            ByVal dtInjuryDateExpectedRecovery As Date, _
            ByVal dtInjuryDateActualRecovery As Nullable(Of Date), _
            ByVal strInjuryNote As String, _
            ByVal blnInjuryIsActive As Boolean)

        Const strSQL As String = "UPDATE [pInjury] " & _
             "SET [PlayerID] = @PlayerID, [InjuryDateStart] = @InjuryDateStart, [InjuryDateExpectedRecovery] = @InjuryDateExpectedRecovery, " & _
             "[InjuryDateActualRecovery] = @InjuryDateActualRecovery, [InjuryNote] = @InjuryNote, [InjuryIsActive] = @InjuryIsActive " & _
             "WHERE [InjuryID] = @InjuryID"

        Try

            ' The constructor sets Command.Transaction, as SqlClient requires on a connection with
            ' an open local transaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.CommandTimeout = 5

                scCommand.Parameters.Add("@InjuryID", SqlDbType.UniqueIdentifier).Value = guidInjuryID
                scCommand.Parameters.Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
                scCommand.Parameters.Add("@InjuryDateStart", SqlDbType.DateTime).Value = dtInjuryDateStart
                scCommand.Parameters.Add("@InjuryDateExpectedRecovery", SqlDbType.DateTime).Value = dtInjuryDateExpectedRecovery

                If dtInjuryDateActualRecovery Is Nothing Then
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@InjuryDateActualRecovery", SqlDbType.DateTime).Value = dtInjuryDateActualRecovery
                End If

                scCommand.Parameters.Add("@InjuryNote", SqlDbType.NVarChar).Value = strInjuryNote
                scCommand.Parameters.Add("@InjuryIsActive", SqlDbType.Bit).Value = blnInjuryIsActive

                scCommand.ExecuteNonQuery()

            End Using

        Catch exThreadAbort As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' This method does not roll back. After catching, the caller must still commit or roll
            ' back stTransaction.
            Throw New ApplicationException("clsDbpInjury.Update: Error updating record in table ""pInjury"": " & ex.Message, ex)

        End Try

    End Sub

#End Region

End Class
