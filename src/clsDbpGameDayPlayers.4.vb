Option Explicit On
Option Strict On

Imports System.Data.SqlTypes


Partial Friend NotInheritable Class clsDbpGameDayPlayers

#Region "Read Methods"
   ' Read one row from SQL into a datarow
   ' Returns nothing if no matching row
   Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpGameDayPlayers
      Dim drpGameDayPlayers As clsDrpGameDayPlayers = Nothing

      Try

         ' Build select query with parameters
         Dim strParamList As New List(Of String)
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

         For Each spParam As SqlClient.SqlParameter In aspParams
            ' The name goes into the SQL text as the placeholder, so it must start with '@' for
            ' SQL Server to read it as a parameter.
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' The column name comes from the parameter name, so every parameter must be named
            ' after a column of pGameDayPlayers. For example, "@ClubID" becomes "[ClubID] =
            ' @ClubID". Trim removes '@' from both ends of the name.
            strParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
         Next

         If strParamList.Count > 0 Then
            ' All conditions must hold together. For example, @GameDayID and @ClubID give " WHERE
            ' [GameDayID] = @GameDayID AND [ClubID] = @ClubID". With no parameters there is no
            ' WHERE, and the whole table is read.
            strQuery &= " WHERE " & Join(strParamList.ToArray, " AND ")
         End If

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            ' The limit is five seconds. A slower query fails with a timeout, which is then
            ' wrapped below.
            cmdSelect.CommandTimeout = 5
            ' The caller's parameter objects are added to this command. ADO.NET lets a parameter
            ' belong to only one collection at a time, so build new SqlParameter objects for each
            ' call rather than reusing them.
            cmdSelect.Parameters.AddRange(aspParams)
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               Using dtpGameDayPlayers As New clsDtpGameDayPlayers
                  ' Fill opens the connection if it is closed and closes it again afterwards. A
                  ' connection that is already open stays open. Columns are matched to the typed
                  ' table by the names selected above.
                  adpGameDayPlayers.Fill(dtpGameDayPlayers)
                  If dtpGameDayPlayers.Rows.Count > 0 Then
                     ' Only the first row is kept, even when several rows match. There is no ORDER
                     ' BY, so which matching row comes first is not fixed. The cast needs
                     ' clsDtpGameDayPlayers to build rows of type clsDrpGameDayPlayers; if it does
                     ' not, the InvalidCastException is wrapped below.
                     drpGameDayPlayers = CType(dtpGameDayPlayers.Rows(0), clsDrpGameDayPlayers)
                  End If
               End Using
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         ' A thread abort is rethrown as it is, so it is not wrapped in an ApplicationException
         ' like other errors.
         Throw
      Catch ex As Exception
         ' Every other failure, such as a timeout, a bad column name or a closed connection,
         ' reaches the caller as an ApplicationException. The original error is kept as the inner
         ' exception.
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataRow: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      ' Returns Nothing when no row matches; callers must check for this before using the result.
      Return drpGameDayPlayers
   End Function


   ' Read one row from SQL into a datarow
   ' Allows use of any fields including strings as search keys
   ' Returns nothing if no matching row
   ' Warning: This allows arbitrary SQL fragments into the SQL statement. DO NOT let the user
   '   supply values to be passed into these parameters. These could contain words like "drop table sometable"
   '   Remember SQL can use "--" to comment out the rest of the line
   Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As clsDrpGameDayPlayers
      Dim drpGameDayPlayers As clsDrpGameDayPlayers = Nothing

      Try

         ' Build select query with parameters
         Dim strParamList As New List(Of String)
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' Only a value of type String gets LIKE. The caller supplies any % or _ wildcards in
            ' the value itself. A DBNull or Nothing value is not a String, so it falls through to
            ' "=", and "= NULL" matches no rows while ANSI_NULLS is on.
            If TypeOf spParam.Value Is String Then
               strParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
            Else
               strParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            End If
         Next

         If strParamList.Count > 0 Then
            strQuery &= " WHERE " & Join(strParamList.ToArray, " AND ")
         End If

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            cmdSelect.Parameters.AddRange(aspParams)
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               Using dtpGameDayPlayers As New clsDtpGameDayPlayers
                  adpGameDayPlayers.Fill(dtpGameDayPlayers)
                  ' An empty result gives Nothing, not an empty row.
                  If dtpGameDayPlayers.Rows.Count > 0 Then
                     ' Only the first row is kept, and with no ORDER BY the order among several
                     ' matches is not fixed.
                     drpGameDayPlayers = CType(dtpGameDayPlayers.Rows(0), clsDrpGameDayPlayers)
                  End If
               End Using
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataRow: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return drpGameDayPlayers
   End Function


   ' Read one row from SQL into a datarow
   ' Allows use of any fields except binaries as search keys
   ' Returns nothing if no matching row
   Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGameDayPlayerID As System.Guid) As clsDrpGameDayPlayers
      Dim drpGameDayPlayers As clsDrpGameDayPlayers = Nothing

      Try

         ' Build select query
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]" & _
            " WHERE [GameDayPlayerID] = @GameDayPlayerID" 

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            ' AddWithValue sends the Guid as a uniqueidentifier, which matches the type of the key
            ' column.
            cmdSelect.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               Using dtpGameDayPlayers As New clsDtpGameDayPlayers
                  adpGameDayPlayers.Fill(dtpGameDayPlayers)
                  If dtpGameDayPlayers.Rows.Count > 0 Then
                     ' Only the first row is kept if more than one row carries this key.
                     drpGameDayPlayers = CType(dtpGameDayPlayers.Rows(0), clsDrpGameDayPlayers)
                  End If
               End Using
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataRow: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return drpGameDayPlayers
   End Function


   ' Read all rows in table into datatable
   Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtpGameDayPlayers
      Dim dtpGameDayPlayers As clsDtpGameDayPlayers

      Try

         ' Build select query
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               ' The table is created only inside the Try. If Fill fails, the method throws and
               ' returns nothing.
               dtpGameDayPlayers = New clsDtpGameDayPlayers
               adpGameDayPlayers.Fill(dtpGameDayPlayers)
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return dtpGameDayPlayers
   End Function


   ' Read all in table in order and into datatable
   Friend Shared Function GetDataTableSort(strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtpGameDayPlayers
      Dim dtpGameDayPlayers As clsDtpGameDayPlayers

      Try

         ' Build select query
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]" & _
            " ORDER BY " & strOrderBy

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               dtpGameDayPlayers = New clsDtpGameDayPlayers
               adpGameDayPlayers.Fill(dtpGameDayPlayers)
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return dtpGameDayPlayers
   End Function


   ' Read fields into datatable with "AND" condition.
   Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpGameDayPlayers
      Dim dtpGameDayPlayers As clsDtpGameDayPlayers

      Try

         ' Build select query with parameters
         Dim strParamList As New List(Of String)
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' Every parameter is matched by exact equality, strings included; use GetDataTableLike
            ' for patterns. The column name comes from the parameter name.
            strParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
         Next

         If strParamList.Count > 0 Then
            strQuery &= " WHERE " & Join(strParamList.ToArray, " AND ")
         End If

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            ' The caller's parameter objects are attached to this command, so pass new ones on
            ' each call.
            cmdSelect.Parameters.AddRange(aspParams)
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               dtpGameDayPlayers = New clsDtpGameDayPlayers
               adpGameDayPlayers.Fill(dtpGameDayPlayers)
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return dtpGameDayPlayers
   End Function


   ' Read fields into datatable with "AND" condition in order
   Friend Shared Function GetDataTableSort(strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpGameDayPlayers
      Dim dtpGameDayPlayers As clsDtpGameDayPlayers

      Try

         ' Build select query with parameters
         Dim strParamList As New List(Of String)
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' Exact equality only. Parameter names must match column names.
            strParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
         Next

         If strParamList.Count > 0 Then
            strQuery &= " WHERE " & Join(strParamList.ToArray, " AND ")
         End If
            ' strOrderBy is appended exactly as given and must be a valid ORDER BY list, such as
            ' "[PlayerFullName], [PlayerGuernseyNum]". An empty string leaves a bare "ORDER BY ",
            ' which SQL Server rejects; that error is wrapped below.
            strQuery &= " ORDER BY " & strOrderBy

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            cmdSelect.Parameters.AddRange(aspParams)
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               dtpGameDayPlayers = New clsDtpGameDayPlayers
               adpGameDayPlayers.Fill(dtpGameDayPlayers)
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return dtpGameDayPlayers
   End Function


   ' Read fields into datatable with "AND" condition.
   ' Allows use of LIKE in SQL for string fields
   ' Warning: This allows arbitrary SQL fragments into the SQL statement. DO NOT let the user
   '   supply values to be passed into these parameters. These could contain words like "drop table sometable"
   '   Remember SQL can use "--" to comment out the rest of the line
   Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpGameDayPlayers
      Dim dtpGameDayPlayers As clsDtpGameDayPlayers

      Try

         ' Build select query with parameters
         Dim strParamList As New List(Of String)
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' String values match by pattern and all other types match exactly. Without % or _,
            ' the pattern only matches the whole value.
            If TypeOf spParam.Value Is String Then
               strParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
            Else
               strParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            End If
         Next

         If strParamList.Count > 0 Then
            strQuery &= " WHERE " & Join(strParamList.ToArray, " AND ")
         End If

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            cmdSelect.Parameters.AddRange(aspParams)
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               dtpGameDayPlayers = New clsDtpGameDayPlayers
               adpGameDayPlayers.Fill(dtpGameDayPlayers)
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return dtpGameDayPlayers
   End Function


   ' Read fields into a datatable with "AND" sorted condition.
   ' Allows use of LIKE in SQL for string fields and sorting
   ' Warning: This allows arbitrary SQL fragments into the SQL statement. DO NOT let the user
   '   supply values to be passed into these parameters. These could contain words like "drop table sometable"
   '   Remember SQL can use "--" to comment out the rest of the line
   Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ParamArray aspParams() As SqlClient.SqlParameter) As clsDtpGameDayPlayers
      Dim dtpGameDayPlayers As clsDtpGameDayPlayers

      Try

         ' Build select query with parameters
         Dim strParamList As New List(Of String)
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

         For Each spParam As SqlClient.SqlParameter In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
               Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            If TypeOf spParam.Value Is String Then
               ' String values match by pattern and all other types match exactly. The sort is
               ' applied after all conditions are joined.
               strParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
            Else
               strParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            End If
         Next

         If strParamList.Count > 0 Then
            strQuery &= " WHERE " & Join(strParamList.ToArray, " AND ")
         End If
         ' strOrderBy is appended exactly as given after the WHERE clause, so it must be a valid
         ' ORDER BY list. An empty string makes the statement fail.
         strQuery &= " ORDER BY " & strOrderBy

            ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            cmdSelect.Parameters.AddRange(aspParams)
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               dtpGameDayPlayers = New clsDtpGameDayPlayers
               adpGameDayPlayers.Fill(dtpGameDayPlayers)
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return dtpGameDayPlayers
   End Function


   ' Read records into datatable with matching fields.
   ' Allows use of any fields except binary as search keys
   Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidGameDayPlayerID As System.Guid) As clsDtpGameDayPlayers
      Dim dtpGameDayPlayers As clsDtpGameDayPlayers

      Try

         ' Build select query
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]" & _
            " WHERE [GameDayPlayerID] = @GameDayPlayerID" 

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            cmdSelect.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               dtpGameDayPlayers = New clsDtpGameDayPlayers
               ' The result is a table, not a single row, so every row with this key is returned.
               ' An unknown key gives an empty table, not Nothing.
               adpGameDayPlayers.Fill(dtpGameDayPlayers)
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return dtpGameDayPlayers
   End Function


   ' Read record into datatable with matching fields.
   ' Allows use of any fields except binary as search keys in sorted order
   Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidGameDayPlayerID As System.Guid) As clsDtpGameDayPlayers
      Dim dtpGameDayPlayers As clsDtpGameDayPlayers

      Try

         ' Build select query
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]" & _
            " WHERE [GameDayPlayerID] = @GameDayPlayerID" & _
            " ORDER BY " & strOrderBy

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            cmdSelect.Parameters.AddWithValue("@GameDayPlayerID", guidGameDayPlayerID)
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               dtpGameDayPlayers = New clsDtpGameDayPlayers
               adpGameDayPlayers.Fill(dtpGameDayPlayers)
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataTable: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return dtpGameDayPlayers
   End Function


   ' Read all rows in table and set into a named dataset
   Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As DataSet
      Dim dsData As DataSet
      Try

         ' Build select query
         Dim strQuery As String = "SELECT [GameDayPlayerID], [GameDayID], [ClubID], [PlayerID], [PlayerFullName], [PlayerGuernseyNum] FROM [pGameDayPlayers]"

         ' Run query
         Using cmdSelect As New SqlClient.SqlCommand(strQuery, scConnection)
            cmdSelect.CommandTimeout = 5
            Using adpGameDayPlayers As New SqlClient.SqlDataAdapter(cmdSelect)
               dsData = New DataSet
               ' The table inside the DataSet is named "pGameDayPlayers". Callers must look it up
               ' by that name, not by index.
               adpGameDayPlayers.Fill(dsData, "pGameDayPlayers")
            End Using
         End Using

      Catch ex As Threading.ThreadAbortException
         Throw
      Catch ex As Exception
         Throw New ApplicationException("clsDbpGameDayPlayers.GetDataSet: Error retrieving data from table ""pGameDayPlayers"": " & ex.Message, ex)
      End Try

      Return dsData
   End Function

#End Region

End Class
