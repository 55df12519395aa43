Partial Friend NotInheritable Class clsDbpClubs
#Region "Update Commands"
    ''' <summary>
    ''' Updates a record in the database.
    ''' </summary>
    ''' <param name="guidClubID">uniqueidentifier, not null;  default: (newid())</param>
    ''' <param name="strClubName">nvarchar(120), not null</param>
    ''' <param name="strClubNickName">nvarchar(20), not null</param>
    ''' <param name="strClubLocation">nvarchar(80), not null</param>
    ''' <param name="intClubColor1">int, null</param>
    ''' <param name="intClubColor2">int, null</param>
    ''' <param name="intClubColor3">int, null</param>
    ''' <param name="intClubColor4">int, null</param>
    ''' <param name="intClubColor5">int, null</param>
    ''' <param name="abytClubGuernsey">image, null</param>
    ''' <param name="abytClubLogo">image, null</param>
    ''' <param name="blnClubActive">bit, not null;  default: (1)</param>
    ''' <remarks>Creates a new connection to the database.</remarks>
    Friend Shared Sub Update(ByVal guidClubID As Guid, ByVal strClubName As String, ByVal strClubNickName As String, ByVal strClubLocation As String, ByVal intClubColor1 As Nullable(Of Int32), ByVal intClubColor2 As Nullable(Of Int32), ByVal intClubColor3 As Nullable(Of Int32), ByVal intClubColor4 As Nullable(Of Int32), ByVal intClubColor5 As Nullable(Of Int32), ByVal abytClubGuernsey As Byte(), ByVal abytClubLogo As Byte(), ByVal blnClubActive As Boolean)
      Try
        ' Every column is overwritten. A colour or image passed as Nothing sets the stored value
        ' to NULL rather than keeping it. Use the ParamArray overload to change only some columns.
        Dim strSQLCmd As String = "UPDATE [pClubs] " & _
                               "SET [ClubName] = @ClubName, " & _
                               "[ClubNickName] = @ClubNickName, " & _
                               "[ClubLocation] = @ClubLocation, " & _
                               "[ClubColor1] = @ClubColor1, " & _
                               "[ClubColor2] = @ClubColor2, " & _
                               "[ClubColor3] = @ClubColor3, " & _
                               "[ClubColor4] = @ClubColor4, " & _
                               "[ClubColor5] = @ClubColor5, " & _
                               "[ClubGuernsey] = @ClubGuernsey, " & _
                               "[ClubLogo] = @ClubLogo, " & _
                               "[ClubActive] = @ClubActive " & _
                               "WHERE [ClubID] = @ClubID"
        Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
          scConnection.Open()
          Using scUpdate As New SqlClient.SqlCommand(strSQLCmd, scConnection)
            ' The command is cancelled after 5 seconds, a limit that also covers sending both
            ' image columns. A timeout reaches the caller as the wrapped ApplicationException.
            scUpdate.CommandTimeout = 5
            scUpdate.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
            ' Name, nickname and location are never mapped to DBNull. A Nothing string leaves the
            ' parameter without a value, which SqlClient rejects. The parameter size is taken from
            ' the value, so text longer than its column (120, 20 or 80) fails at the server.
            scUpdate.Parameters.Add("@ClubName", SqlDbType.NVarChar).Value = strClubName
            scUpdate.Parameters.Add("@ClubNickName", SqlDbType.NVarChar).Value = strClubNickName
            scUpdate.Parameters.Add("@ClubLocation", SqlDbType.NVarChar).Value = strClubLocation
            ' A Nullable with no value tests as Nothing here and is sent as DBNull, so the column
            ' becomes NULL.
            If intClubColor1 Is Nothing Then
              scUpdate.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = System.DBNull.Value
            Else
              scUpdate.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = intClubColor1
            End If
            If intClubColor2 Is Nothing Then
              scUpdate.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = System.DBNull.Value
            Else
              scUpdate.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = intClubColor2
            End If
            If intClubColor3 Is Nothing Then
              scUpdate.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = System.DBNull.Value
            Else
              scUpdate.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = intClubColor3
            End If
            If intClubColor4 Is Nothing Then
              scUpdate.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = System.DBNull.Value
            Else
              scUpdate.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = intClubColor4
            End If
            If intClubColor5 Is Nothing Then
              scUpdate.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = System.DBNull.Value
            Else
              scUpdate.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = intClubColor5
            End If
            ' A Nothing array becomes NULL. An empty array is still a value and is stored as an
            ' empty image.
            If abytClubGuernsey Is Nothing Then
              scUpdate.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = System.DBNull.Value
            Else
              scUpdate.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = abytClubGuernsey
            End If
            If abytClubLogo Is Nothing Then
              scUpdate.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = System.DBNull.Value
            Else
              scUpdate.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = abytClubLogo
            End If
            scUpdate.Parameters.Add("@ClubActive", SqlDbType.Bit).Value = blnClubActive
            ' The affected row count is ignored, so an unknown ClubID changes nothing and raises
            ' no error.
            scUpdate.ExecuteNonQuery()
          End Using
          scConnection.Close()
        End Using
      Catch ex As Threading.ThreadAbortException
        ' An abort is rethrown unchanged so it is not reported as a database error. Every other
        ' exception is wrapped with the method and table name, and the original is kept as
        ' InnerException.
        Throw
      Catch ex As Exception
        Throw New ApplicationException("clsDbpClubs.Update: Error updating record in table ""pClubs"": " & ex.Message(), ex)
      End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the database.
    ''' </summary>
    ''' <param name="guidClubID">uniqueidentifier, not null;  default: (newid())</param>
    ''' <param name="aspParams">Supplementary custom parameters - must begin with ("@") and strictly match parameter names and types in the database</param>
    ''' <remarks>Creates a new connection to the database.</remarks>
    Friend Shared Sub Update(ByVal guidClubID As Guid, ByVal ParamArray aspParams As SqlClient.SqlParameter())
      Dim lstCmdParamBuild As New List(Of String)
      Try
        For Each spParam As SqlClient.SqlParameter In aspParams
          If Not spParam.ParameterName.StartsWith("@") Then
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
          End If
          ' Each column name is the parameter name without its leading "@", so "@ClubLogo" becomes
          ' "[ClubLogo] = @ClubLogo". The name must match a pClubs column exactly, or the server
          ' rejects the statement.
          lstCmdParamBuild.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
        Next
        ' With no parameters the SET list is empty and the server rejects the statement. The
        ' caller receives this as the wrapped ApplicationException, so pass at least one column.
        Dim strSQLCmd As String = "UPDATE [pClubs] " & _
                               "SET " & String.Join(", ", lstCmdParamBuild.ToArray()) & " " & _
                               "WHERE [ClubID] = @ClubID"
        Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
          scConnection.Open()
          Using scUpdate As New SqlClient.SqlCommand(strSQLCmd, scConnection)
            scUpdate.CommandTimeout = 5
            scUpdate.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
            ' AddRange attaches the caller's SqlParameter objects to this command. ADO.NET allows
            ' a parameter in only one collection, so build new parameters for each call. Leave
            ' "@ClubID" out of aspParams, because it is already added above.
            scUpdate.Parameters.AddRange(aspParams)
            scUpdate.ExecuteNonQuery()
          End Using
          scConnection.Close()
        End Using
      Catch ex As Threading.ThreadAbortException
        Throw
      Catch ex As Exception
        Throw New ApplicationException("clsDbpClubs.Update: Error updating record in table ""pClubs"": " & ex.Message(), ex)
      End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the database.
    ''' </summary>
    ''' <param name="scConnection">Connection to the database.</param>
    ''' <param name="guidClubID">uniqueidentifier, not null;  default: (newid())</param>
    ''' <param name="strClubName">nvarchar(120), not null</param>
    ''' <param name="strClubNickName">nvarchar(20), not null</param>
    ''' <param name="strClubLocation">nvarchar(80), not null</param>
    ''' <param name="intClubColor1">int, null</param>
    ''' <param name="intClubColor2">int, null</param>
    ''' <param name="intClubColor3">int, null</param>
    ''' <param name="intClubColor4">int, null</param>
    ''' <param name="intClubColor5">int, null</param>
    ''' <param name="abytClubGuernsey">image, null</param>
    ''' <param name="abytClubLogo">image, null</param>
    ''' <param name="blnClubActive">bit, not null;  default: (1)</param>
    ''' <remarks>Uses the connection of the calling procedure.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidClubID As Guid, ByVal strClubName As String, ByVal strClubNickName As String, ByVal strClubLocation As String, ByVal intClubColor1 As Nullable(Of Int32), ByVal intClubColor2 As Nullable(Of Int32), ByVal intClubColor3 As Nullable(Of Int32), ByVal intClubColor4 As Nullable(Of Int32), ByVal intClubColor5 As Nullable(Of Int32), ByVal abytClubGuernsey As Byte(), ByVal abytClubLogo As Byte(), ByVal blnClubActive As Boolean)
      Try
        Dim strSQLCmd As String = "UPDATE [pClubs] " & _
                               "SET [ClubName] = @ClubName, " & _
                               "[ClubNickName] = @ClubNickName, " & _
                               "[ClubLocation] = @ClubLocation, " & _
                               "[ClubColor1] = @ClubColor1, " & _
                               "[ClubColor2] = @ClubColor2, " & _
                               "[ClubColor3] = @ClubColor3, " & _
                               "[ClubColor4] = @ClubColor4, " & _
                               "[ClubColor5] = @ClubColor5, " & _
                               "[ClubGuernsey] = @ClubGuernsey, " & _
                               "[ClubLogo] = @ClubLogo, " & _
                               "[ClubActive] = @ClubActive " & _
                               "WHERE [ClubID] = @ClubID"
        ' scConnection must already be open, because this overload neither opens nor closes it. If
        ' the connection has a pending local transaction, SqlClient refuses a command without that
        ' transaction, so use the overload that takes stTransaction.
        Using scUpdate As New SqlClient.SqlCommand(strSQLCmd, scConnection)
          scUpdate.CommandTimeout = 5
          ' The caller owns the connection, so failures do not close it.
          scUpdate.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
          scUpdate.Parameters.Add("@ClubName", SqlDbType.NVarChar).Value = strClubName
          scUpdate.Parameters.Add("@ClubNickName", SqlDbType.NVarChar).Value = strClubNickName
          scUpdate.Parameters.Add("@ClubLocation", SqlDbType.NVarChar).Value = strClubLocation
          If intClubColor1 Is Nothing Then
            scUpdate.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = intClubColor1
          End If
          If intClubColor2 Is Nothing Then
            scUpdate.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = intClubColor2
          End If
          If intClubColor3 Is Nothing Then
            scUpdate.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = intClubColor3
          End If
          If intClubColor4 Is Nothing Then
            scUpdate.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = intClubColor4
          End If
          If intClubColor5 Is Nothing Then
            scUpdate.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = intClubColor5
          End If
          If abytClubGuernsey Is Nothing Then
            scUpdate.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = abytClubGuernsey
          End If
          If abytClubLogo Is Nothing Then
            scUpdate.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = abytClubLogo
          End If
          scUpdate.Parameters.Add("@ClubActive", SqlDbType.Bit).Value = blnClubActive
          scUpdate.ExecuteNonQuery()
        End Using
      Catch ex As Threading.ThreadAbortException
        Throw
      Catch ex As Exception
        Throw New ApplicationException("clsDbpClubs.Update: Error updating record in table ""pClubs"": " & ex.Message(), ex)
      End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the database.
    ''' </summary>
    ''' <param name="scConnection">Connection to the database.</param>
    ''' <param name="guidClubID">uniqueidentifier, not null;  default: (newid())</param>
    ''' <param name="aspParams">Supplementary custom parameters - must begin with ("@") and strictly match parameter names and types in the database</param>
    ''' <remarks>Uses the connection of the calling procedure.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidClubID As Guid, ByVal ParamArray aspParams As SqlClient.SqlParameter())
      Dim lstCmdParamBuild As New List(Of String)
      Try
        For Each spParam As SqlClient.SqlParameter In aspParams
          If Not spParam.ParameterName.StartsWith("@") Then
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
          End If
          ' The column comes from the parameter name as at the other partial update. The name must
          ' exist in pClubs.
          lstCmdParamBuild.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
        Next
        Dim strSQLCmd As String = "UPDATE [pClubs] " & _
                               "SET " & String.Join(", ", lstCmdParamBuild.ToArray()) & " " & _
                               "WHERE [ClubID] = @ClubID"
        ' scConnection must already be open, and it is left open. A connection with a pending
        ' local transaction needs the transaction overload instead.
        Using scUpdate As New SqlClient.SqlCommand(strSQLCmd, scConnection)
          scUpdate.CommandTimeout = 5
          scUpdate.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
          ' The caller's parameter objects join this command's collection, so pass fresh ones per
          ' call and never include "@ClubID".
          scUpdate.Parameters.AddRange(aspParams)
          scUpdate.ExecuteNonQuery()
        End Using
      Catch ex As Threading.ThreadAbortException
        Throw
      Catch ex As Exception
        Throw New ApplicationException("clsDbpClubs.Update: Error updating record in table ""pClubs"": " & ex.Message(), ex)
      End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the database.
    ''' </summary>
    ''' <param name="scConnection">Connection to the database.  Passed in so that it may take part in any transactions the calling procedure may have in place.</param>
    ''' <param name="stTransaction">Transaction to be committed.  Passed in so that the calling procedure has control over the completion of transactions.</param>
    ''' <param name="guidClubID">uniqueidentifier, not null;  default: (newid())</param>
    ''' <param name="strClubName">nvarchar(120), not null</param>
    ''' <param name="strClubNickName">nvarchar(20), not null</param>
    ''' <param name="strClubLocation">nvarchar(80), not null</param>
    ''' <param name="intClubColor1">int, null</param>
    ''' <param name="intClubColor2">int, null</param>
    ''' <param name="intClubColor3">int, null</param>
    ''' <param name="intClubColor4">int, null</param>
    ''' <param name="intClubColor5">int, null</param>
    ''' <param name="abytClubGuernsey">image, null</param>
    ''' <param name="abytClubLogo">image, null</param>
    ''' <param name="blnClubActive">bit, not null;  default: (1)</param>
    ''' <remarks>Uses the connection and transaction of the calling procedure.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidClubID As Guid, ByVal strClubName As String, ByVal strClubNickName As String, ByVal strClubLocation As String, ByVal intClubColor1 As Nullable(Of Int32), ByVal intClubColor2 As Nullable(Of Int32), ByVal intClubColor3 As Nullable(Of Int32), ByVal intClubColor4 As Nullable(Of Int32), ByVal intClubColor5 As Nullable(Of Int32), ByVal abytClubGuernsey As Byte(), ByVal abytClubLogo As Byte(), ByVal blnClubActive As Boolean)
      Try
        Dim strSQLCmd As String = "UPDATE [pClubs] " & _
                               "SET [ClubName] = @ClubName, " & _
                               "[ClubNickName] = @ClubNickName, " & _
                               "[ClubLocation] = @ClubLocation, " & _
                               "[ClubColor1] = @ClubColor1, " & _
                               "[ClubColor2] = @ClubColor2, " & _
                               "[ClubColor3] = @ClubColor3, " & _
                               "[ClubColor4] = @ClubColor4, " & _
                               "[ClubColor5] = @ClubColor5, " & _
                               "[ClubGuernsey] = @ClubGuernsey, " & _
                               "[ClubLogo] = @ClubLogo, " & _
                               "[ClubActive] = @ClubActive " & _
                               "WHERE [ClubID] = @ClubID"
        ' stTransaction must belong to scConnection. Nothing here commits or rolls back;
        ' completing the transaction stays with the caller.
        Using scUpdate As New SqlClient.SqlCommand(strSQLCmd, scConnection, stTransaction)
          scUpdate.CommandTimeout = 5
          scUpdate.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
          scUpdate.Parameters.Add("@ClubName", SqlDbType.NVarChar).Value = strClubName
          scUpdate.Parameters.Add("@ClubNickName", SqlDbType.NVarChar).Value = strClubNickName
          scUpdate.Parameters.Add("@ClubLocation", SqlDbType.NVarChar).Value = strClubLocation
          If intClubColor1 Is Nothing Then
            scUpdate.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubColor1", SqlDbType.Int).Value = intClubColor1
          End If
          If intClubColor2 Is Nothing Then
            scUpdate.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubColor2", SqlDbType.Int).Value = intClubColor2
          End If
          If intClubColor3 Is Nothing Then
            scUpdate.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubColor3", SqlDbType.Int).Value = intClubColor3
          End If
          If intClubColor4 Is Nothing Then
            scUpdate.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubColor4", SqlDbType.Int).Value = intClubColor4
          End If
          If intClubColor5 Is Nothing Then
            scUpdate.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubColor5", SqlDbType.Int).Value = intClubColor5
          End If
          If abytClubGuernsey Is Nothing Then
            scUpdate.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubGuernsey", SqlDbType.Image).Value = abytClubGuernsey
          End If
          If abytClubLogo Is Nothing Then
            scUpdate.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = System.DBNull.Value
          Else
            scUpdate.Parameters.Add("@ClubLogo", SqlDbType.Image).Value = abytClubLogo
          End If
          scUpdate.Parameters.Add("@ClubActive", SqlDbType.Bit).Value = blnClubActive
          scUpdate.ExecuteNonQuery()
        End Using
      Catch ex As Threading.ThreadAbortException
        Throw
      Catch ex As Exception
        Throw New ApplicationException("clsDbpClubs.Update: Error updating record in table ""pClubs"": " & ex.Message(), ex)
      End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the database.
    ''' </summary>
    ''' <param name="scConnection">Connection to the database.  Passed in so that it may take part in any transactions the calling procedure may have in place.</param>
    ''' <param name="stTransaction">Transaction to be committed.  Passed in so that the calling procedure has control over the completion of transactions.</param>
    ''' <param name="guidClubID">uniqueidentifier, not null;  default: (newid())</param>
    ''' <param name="aspParams">Supplementary custom parameters - must begin with ("@") and strictly match parameter names and types in the database</param>
    ''' <remarks>Uses the connection and transaction of the calling procedure.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidClubID As Guid, ByVal ParamArray aspParams As SqlClient.SqlParameter())
      Dim lstCmdParamBuild As New List(Of String)
      Try
        For Each spParam As SqlClient.SqlParameter In aspParams
          If Not spParam.ParameterName.StartsWith("@") Then
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
          End If
          ' Same column-from-name rule as the other partial updates. With no parameters the
          ' statement has an empty SET list and is rejected.
          lstCmdParamBuild.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
        Next
        Dim strSQLCmd As String = "UPDATE [pClubs] " & _
                               "SET " & String.Join(", ", lstCmdParamBuild.ToArray()) & " " & _
                               "WHERE [ClubID] = @ClubID"
        ' Runs inside the caller's transaction. Commit or rollback stays with the caller.
        Using scUpdate As New SqlClient.SqlCommand(strSQLCmd, scConnection, stTransaction)
          scUpdate.CommandTimeout = 5
          scUpdate.Parameters.Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
          ' Attaches the caller's parameters, which cannot then be added to another command.
          ' "@ClubID" must not appear among them.
          scUpdate.Parameters.AddRange(aspParams)
          scUpdate.ExecuteNonQuery()
        End Using
      Catch ex As Threading.ThreadAbortException
        Throw
      Catch ex As Exception
        Throw New ApplicationException("clsDbpClubs.Update: Error updating record in table ""pClubs"": " & ex.Message(), ex)
      End Try
    End Sub
#End Region

#Region "Select Commands"
    ''' <summary>
    ''' Retrieves the first record from the database.
    ''' </summary>
    ''' <returns>The first record of the table, or Nothing if the table is empty.</returns>
    ''' <remarks>Creates a new connection to the database.</remarks>
    Friend Shared Function GetDataRow() As clsDrpClubs
      Dim drpReturn As clsDrpClubs = Nothing
      Try
        ' There is no ORDER BY, so which row counts as "first" is up to the server and may differ
        ' between calls.
        Dim strSQLCmd As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], " & _
                               "[ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], " & _
                               "[ClubGuernsey], [ClubLogo], [ClubActive] " & _
                               "FROM [pClubs]"
        Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
          scConnection.Open()
          Using scSelect As New SqlClient.SqlCommand(strSQLCmd, scConnection)
            scSelect.CommandTimeout = 5
            Using sdaSelect As New SqlClient.SqlDataAdapter(scSelect)
              Using dtpClubs As New clsDtpClubs()
                ' Every row of pClubs, images included, is loaded before row 0 is taken.
                sdaSelect.Fill(dtpClubs)
                ' DirectCast relies on clsDtpClubs producing clsDrpClubs rows. Any other row type
                ' raises InvalidCastException, which is wrapped below. The returned row still
                ' belongs to dtpClubs.
                If dtpClubs.Rows.Count > 0 Then drpReturn = DirectCast(dtpClubs.Rows(0), clsDrpClubs)
              End Using
            End Using
          End Using
          scConnection.Close()
        End Using
      Catch ex As Threading.ThreadAbortException
        Throw
      Catch ex As Exception
        Throw New ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & ex.Message(), ex)
      End Try
      ' Returns Nothing when the table has no rows.
      Return drpReturn
    End Function

    ''' <summary>
    ''' Retrieves the first record from the database that matches the given parameters.
    ''' </summary>
    ''' <param name="aspParams">Filter parameters - must begin with ("@") and strictly match parameter names and types in the database</param>
    ''' <returns>The first matching record, or Nothing if none matches.</returns>
    ''' <remarks>Creates a new connection to the database.</remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDrpClubs
      Dim drpReturn As clsDrpClubs = Nothing
      Try
        Dim lstCmdParamBuild As New List(Of String)
        Dim strSQLCmd As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], " & _
                               "[ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], " & _
                               "[ClubGuernsey], [ClubLogo], [ClubActive] " & _
                               "FROM [pClubs]"
        For Each spParam As SqlClient.SqlParameter In aspParams
          If Not spParam.ParameterName.StartsWith("@") Then
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
          End If
          ' Trim removes "@" from both ends of the name, unlike the TrimStart used in Update. A
          ' DBNull value is compared with "=", which matches no row under the default ANSI_NULLS
          ' setting.
          lstCmdParamBuild.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
        Next
        ' Filters are joined with AND. For example, "@ClubName" and "@ClubActive" give "WHERE
        ' [ClubName] = @ClubName AND [ClubActive] = @ClubActive". With no filters, the first row
        ' of the whole table is returned.
        If lstCmdParamBuild.Count > 0 Then strSQLCmd = strSQLCmd & " WHERE " & Join(lstCmdParamBuild.ToArray(), " AND ")
        Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
          scConnection.Open()
          Using scSelect As New SqlClient.SqlCommand(strSQLCmd, scConnection)
            scSelect.CommandTimeout = 5
            ' The caller's parameters are attached here, so reuse in a later call needs new
            ' SqlParameter objects.
            scSelect.Parameters.AddRange(aspParams)
            Using sdaSelect As New SqlClient.SqlDataAdapter(scSelect)
              Using dtpClubs As New clsDtpClubs()
                ' Every matching row is loaded and only row 0 is kept. Without ORDER BY, which of
                ' several matches is returned is not fixed.
                sdaSelect.Fill(dtpClubs)
                If dtpClubs.Rows.Count > 0 Then drpReturn = DirectCast(dtpClubs.Rows(0), clsDrpClubs)
              End Using
            End Using
          End Using
          scConnection.Close()
        End Using
      Catch ex As Threading.ThreadAbortException
        Throw
      Catch ex As Exception
        Throw New ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & ex.Message(), ex)
      End Try
      ' Returns Nothing when no row matches.
      Return drpReturn
    End Function

    ''' <summary>
    ''' Retrieves the first record from the database that matches the given parameters, comparing string values with LIKE.
    ''' </summary>
    ''' <param name="aspParams">Filter parameters - must begin with ("@") and strictly match parameter names and types in the database</param>
    ''' <returns>The first matching record, or Nothing if none matches.</returns>
    ''' <remarks>Creates a new connection to the database.</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDrpClubs
      Dim drpReturn As clsDrpClubs = Nothing
      Try
        Dim lstCmdParamBuild As New List(Of String)
        Dim strSQLCmd As String = "SELECT [ClubID], [ClubName], [ClubNickName], [ClubLocation], " & _
                               "[ClubColor1], [ClubColor2], [ClubColor3], [ClubColor4], [ClubColor5], " & _
                               "[ClubGuernsey], [ClubLogo], [ClubActive] " & _
                               "FROM [pClubs]"
        For Each spParam As SqlClient.SqlParameter In aspParams
          If Not spParam.ParameterName.StartsWith("@") Then
            Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
          End If
          ' Only values of type String use LIKE. The caller must put % or _ wildcards into the
          ' value, since none are added here. Other types, including DBNull, keep "=".
          If TypeOf spParam.Value Is String Then
            lstCmdParamBuild.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
          Else
            lstCmdParamBuild.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
          End If
        Next
        ' Filters are AND-joined, so a row must satisfy every pattern and every exact value. With
        ' none, any row of the table may be returned.
        If lstCmdParamBuild.Count > 0 Then strSQLCmd = strSQLCmd & " WHERE " & Join(lstCmdParamBuild.ToArray(), " AND ")
        Using scConnection As New SqlClient.SqlConnection(modGlobals.g_strConnectionString)
          scConnection.Open()
          Using scSelect As New SqlClient.SqlCommand(strSQLCmd, scConnection)
            scSelect.CommandTimeout = 5
            scSelect.Parameters.AddRange(aspParams)
            Using sdaSelect As New SqlClient.SqlDataAdapter(scSelect)
              Using dtpClubs As New clsDtpClubs()
                ' All matching rows, images included, are loaded before the first is taken.
                sdaSelect.Fill(dtpClubs)
                If dtpClubs.Rows.Count > 0 Then drpReturn = DirectCast(dtpClubs.Rows(0), clsDrpClubs)
              End Using
            End Using
          End Using
          scConnection.Close()
        End Using
      Catch ex As Threading.ThreadAbortException
        Throw
      Catch ex As Exception
        Throw New ApplicationException("clsDbpClubs.GetDataRow: Error retrieving data from table ""pClubs"": " & ex.Message(), ex)
      End Try
      ' Returns Nothing when no row matches the filters.
      Return drpReturn
    End Function
#End Region

End Class 'End of Partial Class clsDbpClubs
