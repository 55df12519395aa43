' Reads and writes rows of the mMatchup table, each holding a Guid MatchupID, an integer
' MatchupPosition and a character MatchupTag. Insert and Update come in three forms: one opens its
' own connection from modGlobals.g_strConnectionString, one runs on a connection the caller has
' already opened, and one also enlists in the caller's SqlTransaction so that several writes can
' share one connection or commit together. Insert overloads without an ID argument create the key
' with Guid.NewGuid and return it. The ParamArray Update and GetDataRow overloads build their SET
' or WHERE clause from the names of the SqlParameter objects passed in. Every method is Shared and
' keeps no state between calls, and every failure except ThreadAbortException reaches the caller
' wrapped in an ApplicationException that names the method.
#Region " Imports "

Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbmMatchup

#Region "Insert Methods"

  '*****************************************************************************************************
  ' Procedure:        Insert (Shared)
  ' Description:      Inserts a record to table "mMatchup"
  ' 
  ' Arguments:        intMatchupPosition (Int32) - 
  '                   strMatchupTag (String) - 
  ' 
  ' Returns:          Guid - 
  ' 
  '*****************************************************************************************************
  Friend Shared Function Insert( _
        ByVal intMatchupPosition As Int32, _
        ByVal strMatchupTag As String _
        ) As Guid

    Dim guidMatchupID As Guid    ' Will hold the value of the newly inserted record's primary key

    Try

      Const cstrSql As String = "INSERT INTO [mMatchup] ([MatchupID], [MatchupPosition], [MatchupTag]) " & _
                                "VALUES (@MatchupID, @MatchupPosition, @MatchupTag)"

      ' The key is made here in the client, before any connection is opened, so the ID the caller
      ' gets does not come from the database; if the insert fails, the ID is discarded along with
      ' the exception.
      guidMatchupID = Guid.NewGuid

      ' The connection is opened and disposed within this call, so the insert commits on its own
      ' and cannot take part in a transaction the caller holds.
      Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)

        scConnection.Open()

        Using scCommand As New SqlCommand(cstrSql, scConnection)
          ' The command must finish within five seconds; an insert that takes longer, for example
          ' one blocked by a lock, raises a timeout SqlException, which the handler below wraps.
          scCommand.CommandTimeout = 5
          scCommand.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
          scCommand.Parameters.Add("@MatchupPosition", SqlDbType.Int).Value = intMatchupPosition

          ' Nothing is sent as DBNull.Value so the column is stored as NULL; an empty string is
          ' not Nothing and is sent as a value.
          If strMatchupTag Is Nothing Then
            scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = strMatchupTag
          End If

          ' The affected-row count is not used; a failing insert shows up only as an exception.
          scCommand.ExecuteNonQuery()
        End Using

        ' End Using would also close the connection; this Close runs only on the success path.
        scConnection.Close()

      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' Catching ThreadAbortException first and rethrowing it keeps the general handler below from
      ' wrapping it, so the abort reaches the runtime unchanged.
      Throw
    Catch ex As Exception
      ' Every other failure, including a SqlException from the server, is wrapped with the method
      ' and table name, and the original is kept as InnerException for callers that need the
      ' details.
      Throw New ApplicationException("clsDbmMatchup.Insert: Error inserting record to table ""mMatchup"": " & ex.Message, ex)
    End Try

    ' This line runs only when nothing in the Try threw, so the returned Guid always belongs to a
    ' row the INSERT wrote.
    Return guidMatchupID

  End Function

  '*****************************************************************************************************
  ' Procedure:        Insert (Shared)
  ' Description:      Inserts a record to table "mMatchup"
  ' 
  ' Arguments:        guidMatchupID (Guid) - 
  '                   intMatchupPosition (Int32) - 
  '                   strMatchupTag (String) - 
  ' 
  ' Returns:          void - 
  ' 
  '*****************************************************************************************************
  Friend Shared Sub Insert( _
        ByVal guidMatchupID As Guid, _
        ByVal intMatchupPosition As Int32, _
        ByVal strMatchupTag As String _
        )

    ' Here the caller chooses the key, and it is written exactly as given; the call returns
    ' nothing because the caller already holds the ID.
    Try

      Const cstrSql As String = "INSERT INTO [mMatchup] ([MatchupID], [MatchupPosition], [MatchupTag]) " & _
                                "VALUES (@MatchupID, @MatchupPosition, @MatchupTag)"

      Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)

        scConnection.Open()

        Using scCommand As New SqlCommand(cstrSql, scConnection)
          scCommand.CommandTimeout = 5
          scCommand.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
          scCommand.Parameters.Add("@MatchupPosition", SqlDbType.Int).Value = intMatchupPosition

          ' The same NULL mapping as above: Nothing becomes NULL, and any other string, including
          ' an empty one, is stored as given.
          If strMatchupTag Is Nothing Then
            scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = strMatchupTag
          End If

          scCommand.ExecuteNonQuery()
        End Using

        ' The connection is owned by this call and is released here and again by End Using.
        scConnection.Close()

      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Insert: Error inserting record to table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub

  '*****************************************************************************************************
  ' Procedure:        Insert (Shared)
  ' Description:      Inserts a record to table "mMatchup"
  ' 
  ' Arguments:        scConnection (SqlConnection) - 
  '                   intMatchupPosition (Int32) - 
  '                   strMatchupTag (String) - 
  ' 
  ' Returns:          Guid - 
  ' 
  '*****************************************************************************************************
  Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal intMatchupPosition As Int32, _
        ByVal strMatchupTag As String _
        ) As Guid

    Dim guidMatchupID As Guid    ' Will hold the value of the newly inserted record's primary key

    ' The caller's connection must already be open. This overload never opens or closes it, so the
    ' caller controls its lifetime and can run several calls on it.
    Try

      Const cstrSql As String = "INSERT INTO [mMatchup] ([MatchupID], [MatchupPosition], [MatchupTag]) " & _
                                "VALUES (@MatchupID, @MatchupPosition, @MatchupTag)"

      guidMatchupID = Guid.NewGuid

      ' No transaction is attached. If the caller's connection has a pending local transaction,
      ' SqlClient refuses to execute the command, and a transaction overload must be used instead.
      Using scCommand As New SqlCommand(cstrSql, scConnection)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
        scCommand.Parameters.Add("@MatchupPosition", SqlDbType.Int).Value = intMatchupPosition

        If strMatchupTag Is Nothing Then
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = strMatchupTag
        End If

        scCommand.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Insert: Error inserting record to table ""mMatchup"": " & ex.Message, ex)
    End Try

    ' The ID is returned while the caller's connection stays open for further work.
    Return guidMatchupID

  End Function

  '*****************************************************************************************************
  ' Procedure:        Insert (Shared)
  ' Description:      Inserts a record to table "mMatchup"
  ' 
  ' Arguments:        scConnection (SqlConnection) - 
  '                   guidMatchupID (Guid) - 
  '                   intMatchupPosition (Int32) - 
  '                   strMatchupTag (String) - 
  ' 
  ' Returns:          void - 
  ' 
  '*****************************************************************************************************
  Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal guidMatchupID As Guid, _
        ByVal intMatchupPosition As Int32, _
        ByVal strMatchupTag As String _
        )

    ' Combines a caller-owned, already open connection with a caller-chosen key; neither is
    ' checked here before the INSERT runs.
    Try

      Const cstrSql As String = "INSERT INTO [mMatchup] ([MatchupID], [MatchupPosition], [MatchupTag]) " & _
                                "VALUES (@MatchupID, @MatchupPosition, @MatchupTag)"

      ' Without a transaction argument this fails if scConnection is inside a local transaction,
      ' for the same reason as the overload above.
      Using scCommand As New SqlCommand(cstrSql, scConnection)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
        scCommand.Parameters.Add("@MatchupPosition", SqlDbType.Int).Value = intMatchupPosition

        If strMatchupTag Is Nothing Then
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = strMatchupTag
        End If

        scCommand.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Insert: Error inserting record to table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub

  '*****************************************************************************************************
  ' Procedure:        Insert (Shared)
  ' Description:      Inserts a record to table "mMatchup"
  ' 
  ' Arguments:        scConnection (SqlConnection) - Connection to the database
  '                   stTransaction (SqlTransaction) - Transaction (if any) to execute this function within
  '                   intMatchupPosition (Int32) - 
  '                   strMatchupTag (String) - 
  ' 
  ' Returns:          Guid - 
  ' 
  '*****************************************************************************************************
  Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal intMatchupPosition As Int32, _
        ByVal strMatchupTag As String _
        ) As Guid

    Dim guidMatchupID As Guid    ' Will hold the value of the newly inserted record's primary key

    ' The transaction must belong to scConnection. Passing Nothing is accepted and runs the INSERT
    ' outside any transaction.
    Try

      Const cstrSql As String = "INSERT INTO [mMatchup] ([MatchupID], [MatchupPosition], [MatchupTag]) " & _
                                "VALUES (@MatchupID, @MatchupPosition, @MatchupTag)"

      ' Inside a transaction, the returned key refers to a row that stays uncommitted until the
      ' caller commits, and that vanishes if the caller rolls back.
      guidMatchupID = Guid.NewGuid

      ' Enlisting the command makes the row part of the caller's unit of work: it becomes visible
      ' to other connections only after commit, depending on their isolation level.
      Using scCommand As New SqlCommand(cstrSql, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
        scCommand.Parameters.Add("@MatchupPosition", SqlDbType.Int).Value = intMatchupPosition

        If strMatchupTag Is Nothing Then
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = strMatchupTag
        End If

        scCommand.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Insert: Error inserting record to table ""mMatchup"": " & ex.Message, ex)
    End Try

    Return guidMatchupID

  End Function

  '*****************************************************************************************************
  ' Procedure:        Insert (Shared)
  ' Description:      Inserts a record to table "mMatchup"
  ' 
  ' Arguments:        scConnection (SqlConnection) - Connection to the database
  '                   stTransaction (SqlTransaction) - Transaction (if any) to execute this function within
  '                   guidMatchupID (Guid) - 
  '                   intMatchupPosition (Int32) - 
  '                   strMatchupTag (String) - 
  ' 
  ' Returns:          void - 
  ' 
  '*****************************************************************************************************
  Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidMatchupID As Guid, _
        ByVal intMatchupPosition As Int32, _
        ByVal strMatchupTag As String _
        )

    Try

      Const cstrSql As String = "INSERT INTO [mMatchup] ([MatchupID], [MatchupPosition], [MatchupTag]) " & _
                                "VALUES (@MatchupID, @MatchupPosition, @MatchupTag)"

      ' Same enlistment as above, but the key is supplied by the caller, so the caller can also
      ' use it in other statements within the same transaction before committing.
      Using scCommand As New SqlCommand(cstrSql, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
        scCommand.Parameters.Add("@MatchupPosition", SqlDbType.Int).Value = intMatchupPosition

        If strMatchupTag Is Nothing Then
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = strMatchupTag
        End If

        scCommand.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Insert: Error inserting record to table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub

#End Region

#Region "Update Methods"

  '*****************************************************************************************************
  ' Procedure:        Update (Shared)
  ' Description:      Updates a record in the "mMatchup" table
  ' 
  ' Arguments:        guidMatchupID (Guid) - 
  '                   intMatchupPosition (Int32) - 
  '                   strMatchupTag (String) - 
  ' 
  ' Returns:          void - 
  ' 
  '*****************************************************************************************************
  Friend Shared Sub Update( _
        ByVal guidMatchupID As Guid, _
        ByVal intMatchupPosition As Int32, _
        ByVal strMatchupTag As String _
        )

    Try

      ' Both non-key columns are overwritten on every call, so a caller that wants to change only
      ' one must pass the current value of the other, or use the ParamArray overload.
      Const cstrSql As String = "UPDATE [mMatchup] " & _
                                "SET [MatchupPosition] = @MatchupPosition, " & _
                                "[MatchupTag] = @MatchupTag " & _
                                "WHERE [MatchupID] = @MatchupID"

      Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)

        scConnection.Open()

        Using scCommand As New SqlCommand(cstrSql, scConnection)
          scCommand.CommandTimeout = 5
          scCommand.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
          scCommand.Parameters.Add("@MatchupPosition", SqlDbType.Int).Value = intMatchupPosition

          If strMatchupTag Is Nothing Then
            scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = DBNull.Value
          Else
            scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = strMatchupTag
          End If

          ' If no row has this MatchupID, the UPDATE matches nothing and the method still returns
          ' normally, because the affected-row count is ignored.
          scCommand.ExecuteNonQuery()

        End Using

        scConnection.Close()

      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' The original exception stays reachable through InnerException.
      Throw New ApplicationException("clsDbmMatchup.Update: Error updating record in table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub  ' Update

  ''' <summary>Update method which uses an SQL statement containing ONLY the columns and values to be updated</summary>
  ''' <param name="guidMatchupID">Primary key of record to update</param>
  ''' <param name="aspParams"></param>
  ''' <remarks></remarks>
  Friend Shared Sub Update( _
        ByVal guidMatchupID As Guid, _
        ByVal ParamArray aspParams() As SqlParameter _
        )

    Dim strSql As String    ' Will hold formatted SQL statement
    ' Collects one "[Column] = @Column" fragment per parameter; the fragments become the SET list.
    Dim aColumns As New List(Of String)

    Try

      ' Each parameter's name doubles as its column name, so New SqlParameter("@MatchupPosition",
      ' 3) updates MatchupPosition to 3; a name with no matching column fails at the server.
      For Each spParam As SqlParameter In aspParams
        ' This exception is thrown inside the Try, so the caller actually receives it wrapped by
        ' the general handler, with the "clsDbmMatchup.Update: Error updating record" prefix in
        ' front of this message.
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' TrimStart drops the leading '@' only in the column part and keeps it in the placeholder,
        ' so "@MatchupTag" gives "[MatchupTag] = @MatchupTag".
        aColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
      Next
      ' With @MatchupPosition and @MatchupTag passed, this yields "UPDATE [mMatchup] SET
      ' [MatchupPosition] = @MatchupPosition, [MatchupTag] = @MatchupTag WHERE [MatchupID] =
      ' @MatchupID". With no parameters the SET list is empty and the server rejects the
      ' statement.
      strSql = "UPDATE [mMatchup] " & _
               "SET " & String.Join(", ", aColumns.ToArray) & " " & _
               "WHERE [MatchupID] = @MatchupID"

      Using conn As New SqlConnection(modGlobals.g_strConnectionString)
        conn.Open()

        Using cmd As New SqlCommand(strSql, conn)
          cmd.CommandTimeout = 5
          ' The key parameter is always added here, so an @MatchupID among aspParams would give
          ' the command two parameters of the same name.
          cmd.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
          ' AddRange attaches the caller's own SqlParameter objects. ADO.NET lets a parameter
          ' belong to only one collection at a time, so the same instances cannot then be added to
          ' another command.
          cmd.Parameters.AddRange(aspParams)
          cmd.ExecuteNonQuery()
        End Using

        conn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Update: Error updating record in table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub  ' Update

  '*****************************************************************************************************
  ' Procedure:        Update (Shared)
  ' Description:      Updates a record in the "mMatchup" table
  ' 
  ' Arguments:        scConnection (SqlConnection) - Connection to the database
  '                   guidMatchupID (Guid) - 
  '                   intMatchupPosition (Int32) - 
  '                   strMatchupTag (String) - 
  ' 
  ' Returns:          void - 
  ' 
  '*****************************************************************************************************
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal guidMatchupID As Guid, _
        ByVal intMatchupPosition As Int32, _
        ByVal strMatchupTag As String _
        )

    Try

      ' Like the connection-owning Update, this overwrites both columns, but on the caller's open
      ' connection, which is left open afterwards.
      Const cstrSql As String = "UPDATE [mMatchup] " & _
                                "SET [MatchupPosition] = @MatchupPosition, " & _
                                "[MatchupTag] = @MatchupTag " & _
                                "WHERE [MatchupID] = @MatchupID"

      Using scCommand As New SqlCommand(cstrSql, scConnection)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
        scCommand.Parameters.Add("@MatchupPosition", SqlDbType.Int).Value = intMatchupPosition

        If strMatchupTag Is Nothing Then
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = strMatchupTag
        End If

        ' A missing MatchupID is not reported; zero affected rows is treated the same as success.
        scCommand.ExecuteNonQuery()

      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Update: Error updating record in table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub  ' Update

  ''' <summary>Update method which uses an SQL statement containing ONLY the columns and values to be updated</summary>
  ''' <param name="scConnection">Connection to the database</param>
  ''' <param name="guidMatchupID">Primary key of record to update</param>
  ''' <param name="aspParams"></param>
  ''' <remarks></remarks>
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal guidMatchupID As Guid, _
        ByVal ParamArray aspParams() As SqlParameter _
        )

    ' Builds the same dynamic SET list as the connection-owning ParamArray overload, then runs it
    ' on the caller's open connection.
    Dim strSql As String    ' Will hold formatted SQL statement
    Dim aColumns As New List(Of String)

    Try

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          ' This is thrown before any SQL is sent, so the caller's connection is never touched
          ' when a name is malformed; the general handler below still wraps the message.
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' For example, "@MatchupPosition" contributes "[MatchupPosition] = @MatchupPosition".
        aColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
      Next
      strSql = "UPDATE [mMatchup] " & _
               "SET " & String.Join(", ", aColumns.ToArray) & " " & _
               "WHERE [MatchupID] = @MatchupID"

      ' No transaction is attached, so this fails if scConnection has a pending local transaction.
      Using cmd As New SqlCommand(strSql, scConnection)
        cmd.CommandTimeout = 5
        cmd.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
        ' The caller's parameter objects become owned by this command's collection, so build fresh
        ' SqlParameter instances for each call.
        cmd.Parameters.AddRange(aspParams)
        cmd.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Update: Error updating record in table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub  ' Update

  '*****************************************************************************************************
  ' Procedure:        Update (Shared)
  ' Description:      Updates a record in the "mMatchup" table
  ' 
  ' Arguments:        scConnection (SqlConnection) - Connection to the database
  '                   stTransaction (SqlTransaction) - Transaction (if any) to execute this function within
  '                   guidMatchupID (Guid) - 
  '                   intMatchupPosition (Int32) - 
  '                   strMatchupTag (String) - 
  ' 
  ' Returns:          void - 
  ' 
  '*****************************************************************************************************
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidMatchupID As Guid, _
        ByVal intMatchupPosition As Int32, _
        ByVal strMatchupTag As String _
        )

    ' Full two-column update enlisted in the caller's transaction; the change is undone if the
    ' caller rolls back.
    Try

      Const cstrSql As String = "UPDATE [mMatchup] " & _
                                "SET [MatchupPosition] = @MatchupPosition, " & _
                                "[MatchupTag] = @MatchupTag " & _
                                "WHERE [MatchupID] = @MatchupID"

      ' The transaction must belong to scConnection; passing Nothing runs the UPDATE outside any
      ' transaction.
      Using scCommand As New SqlCommand(cstrSql, scConnection, stTransaction)
        scCommand.CommandTimeout = 5
        scCommand.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
        scCommand.Parameters.Add("@MatchupPosition", SqlDbType.Int).Value = intMatchupPosition

        If strMatchupTag Is Nothing Then
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = DBNull.Value
        Else
          scCommand.Parameters.Add("@MatchupTag", SqlDbType.Char).Value = strMatchupTag
        End If

        ' Inside a transaction the updated row can stay locked until the caller commits or rolls
        ' back, which may make other five-second commands time out.
        scCommand.ExecuteNonQuery()

      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Update: Error updating record in table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub  ' Update

  ''' <summary>Update method which uses an SQL statement containing ONLY the columns and values to be updated</summary>
  ''' <param name="scConnection">Connection to the database</param>
  ''' <param name="stTransaction">Transaction (if any) to execute this function within</param>
  ''' <param name="guidMatchupID">Primary key of record to update</param>
  ''' <param name="aspParams"></param>
  ''' <remarks></remarks>
  Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidMatchupID As Guid, _
        ByVal ParamArray aspParams() As SqlParameter _
        )

    ' Holds the SQL text, which is built per call because the SET list depends on which parameters
    ' the caller passed.
    Dim strSql As String    ' Will hold formatted SQL statement
    Dim aColumns As New List(Of String)

    Try

      ' Every name is checked before any text is joined, so one bad name stops the whole update
      ' with nothing sent.
      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        aColumns.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
      Next
      ' The resulting statement has the same shape as in the other ParamArray overloads; only the
      ' connection and transaction differ.
      strSql = "UPDATE [mMatchup] " & _
               "SET " & String.Join(", ", aColumns.ToArray) & " " & _
               "WHERE [MatchupID] = @MatchupID"

      ' Enlists the dynamic UPDATE in the caller's transaction, so it commits or rolls back
      ' together with the caller's other statements.
      Using cmd As New SqlCommand(strSql, scConnection, stTransaction)
        cmd.CommandTimeout = 5
        cmd.Parameters.Add("@MatchupID", SqlDbType.UniqueIdentifier).Value = guidMatchupID
        cmd.Parameters.AddRange(aspParams)
        ' Only the listed columns change; columns not named in aspParams keep their stored values.
        cmd.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.Update: Error updating record in table ""mMatchup"": " & ex.Message, ex)
    End Try

  End Sub  ' Update

#End Region

#Region "SelectOne Methods"

  '*****************************************************************************************************
  ' Function:         GetDataRow (Shared)
  ' Description:      Selects a single record from the "mMatchup" table.
  ' 
  ' Returns:          clsDrmMatchup - A clsDrmMatchup object filled with the data retrieved
  ' 
  '*****************************************************************************************************
  Friend Shared Function GetDataRow() As clsDrmMatchup

    Dim drmMatchup As clsDrmMatchup = Nothing    ' Will hold the record retrieved from the database

    Try

      ' There is no WHERE and no ORDER BY, so every row of mMatchup is read and the server decides
      ' which one comes first.
      Const cstrSql As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] " & _
                                "FROM [mMatchup]"

      Using scConnection As New SqlConnection(modGlobals.g_strConnectionString)

        scConnection.Open()

        Using scCommand As New SqlCommand(cstrSql, scConnection)
          scCommand.CommandTimeout = 5

          Using sdaAdapter As New SqlDataAdapter(scCommand)

            Using dtmMatchup As New clsDtmMatchup
              ' Fill loads the whole result set into the typed table, even though only its first
              ' row is used.
              sdaAdapter.Fill(dtmMatchup)
              ' For an empty table, drmMatchup stays Nothing, so callers must check for Nothing
              ' before using the result.
              If dtmMatchup.Rows.Count > 0 Then
                ' The cast expects the typed table to hold clsDrmMatchup rows; any other row type
                ' raises InvalidCastException, which is wrapped below.
                drmMatchup = CType(dtmMatchup.Rows(0), clsDrmMatchup)
              End If
            End Using  ' dtmMatchup

          End Using  ' sdaAdapter

        End Using  ' scCommand

        scConnection.Close()

      End Using  ' scConnection

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataRow: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)
    End Try

    ' Nothing means no row was found, while a failure always arrives as an ApplicationException,
    ' so the two cases stay distinct.
    Return drmMatchup

  End Function  ' GetDataRow

  ''' <summary>
  ''' Returns the first mMatchup row whose columns equal all the given values, with each parameter
  ''' named after the column it filters; with no parameters it reads the whole table, like the
  ''' overload above.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDrmMatchup

    Dim drmMatchup As clsDrmMatchup = Nothing    ' Will hold the record retrieved from the database

    Try
      ' Collects one "[Column] = @Column" condition per parameter.
      Dim aWhere As New List(Of String)

      Dim strSql As String = "SELECT [MatchupID], [MatchupPosition], [MatchupTag] " & _
                             "FROM [mMatchup]"

      For Each spParam As SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
        End If
        ' Trim strips '@' from both ends of the name, unlike the TrimStart used in Update;
        ' "@MatchupPosition" gives "[MatchupPosition] = @MatchupPosition".
        aWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
      Next
      ' The conditions are joined with AND, so every given column must match: two parameters give
      ' "WHERE [MatchupPosition] = @MatchupPosition AND [MatchupTag] = @MatchupTag". A parameter
      ' whose value is DBNull.Value matches no row, because = with NULL is never true in SQL.
      If aWhere.Count > 0 Then
        strSql &= " WHERE " & Join(aWhere.ToArray, " AND ")
      End If

      Using conn As New SqlConnection(modGlobals.g_strConnectionString)
        conn.Open()

        Using cmd As New SqlCommand(strSql, conn)
          cmd.CommandTimeout = 5
          ' The caller's SqlParameter objects are attached to this command and cannot be added to
          ' another command afterwards.
          cmd.Parameters.AddRange(aspParams)

          Using adapter As New SqlDataAdapter(cmd)
            Using dtMatchup As New clsDtmMatchup
              adapter.Fill(dtMatchup)
              ' When several rows match, only the first one returned by the server is kept, and
              ' without ORDER BY that order is not fixed.
              If dtMatchup.Rows.Count > 0 Then
                drmMatchup = CType(dtMatchup.Rows(0), clsDrmMatchup)
              End If
            End Using
          End Using

        End Using

        conn.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbmMatchup.GetDataRow: Error retrieving data from table ""mMatchup"": " & ex.Message, ex)
    End Try

    ' Nothing when no row matched the filter.
    Return drmMatchup

  End Function  ' GetDataRow

#End Region

End Class
