Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblLogMatchUps

  ''' <summary>
  ''' Inserts a record in the "lLogMatchUps" table on its own connection, so the insert commits on
  ''' its own. LogTimestamp comes from the server clock through CURRENT_TIMESTAMP.
  ''' </summary>
  ''' <param name="guidGameDayID">The "GameDayID" value associated with the record.</param>
  ''' <param name="intLogClockTotal">The "LogClockTotal" value associated with the record.</param>
  ''' <param name="intLogClockQuarter">The "LogClockQuarter" value associated with the record.</param>
  ''' <param name="intLogClockTimeout">The "LogClockTimeout" value associated with the record.</param>
  ''' <param name="intLogCurrentQuarter">The "LogCurrentQuarter" value associated with the record.</param>
  ''' <param name="guidPlayerID">The "PlayerID" value associated with the record.</param>
  ''' <param name="intLogRow">The "LogRow" value associated with the record.</param>
  ''' <param name="intLogCol">The "LogCol" value associated with the record.</param>
  ''' <param name="strLogAction">The "LogAction" value associated with the record.</param>
  ''' <returns>The "LogID" value of the new record.</returns>
  Friend Shared Function Insert( _
    ByVal guidGameDayID As Guid, _
    ByVal intLogClockTotal As Integer, _
    ByVal intLogClockQuarter As Integer, _
    ByVal intLogClockTimeout As Integer, _
    ByVal intLogCurrentQuarter As Integer, _
    ByVal guidPlayerID As Guid, _
    ByVal intLogRow As Integer, _
    ByVal intLogCol As Integer, _
    ByVal strLogAction As String _
  ) As Guid

    Try

      ' The ID is made here rather than by the server, so it can be returned without reading the
      ' record back.
      Dim guidLogID As Guid = Guid.NewGuid()

      ' Create the SQL Statement.
      Dim strSQL As String = "INSERT INTO [lLogMatchUps] ([LogID], [LogTimestamp], [GameDayID], [LogClockTotal], [LogClockQuarter], [LogClockTimeout], [LogCurrentQuarter], [PlayerID], [LogRow], [LogCol], [LogAction]) " & _
                             "VALUES (@LogID, CURRENT_TIMESTAMP, @GameDayID, @LogClockTotal, @LogClockQuarter, @LogClockTimeout, @LogCurrentQuarter, @PlayerID, @LogRow, @LogCol, @LogAction)"

      ' Create the connection and the command.
      Using scConnection As New SqlConnection(g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSQL, scConnection)

          ' Set the default timeout (seconds).
          scCommand.CommandTimeout = 5

          ' Add the SQL Parameters
          With scCommand.Parameters
            .Add("@LogID", SqlDbType.UniqueIdentifier).Value = guidLogID
            .Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
            .Add("@LogClockTotal", SqlDbType.Int).Value = intLogClockTotal
            .Add("@LogClockQuarter", SqlDbType.Int).Value = intLogClockQuarter
            .Add("@LogClockTimeout", SqlDbType.Int).Value = intLogClockTimeout
            .Add("@LogCurrentQuarter", SqlDbType.Int).Value = intLogCurrentQuarter
            .Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
            .Add("@LogRow", SqlDbType.Int).Value = intLogRow
            .Add("@LogCol", SqlDbType.Int).Value = intLogCol
            .Add("@LogAction", SqlDbType.VarChar).Value = strLogAction
          End With

          ' Execute the command.
          scCommand.ExecuteNonQuery()

        End Using
      End Using

      Return guidLogID

    Catch excError As System.Threading.ThreadAbortException

      ' Pass these thread abort exceptions up the call stack.
      Throw

    Catch excError As Exception

      ' Pass this exception up the call stack.
      Throw New ApplicationException( _
        "clsDblLogMatchUps.Insert: " & _
        "Error inserting record in table ""lLogMatchUps"": " & _
        excError.Message, _
        excError _
      )

    End Try
  End Function

End Class
