Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region " Public Shared Methods "

#Region "   Insert(scConnection, stTransaction, guidClubID, guidPlayerID, guidGameDayID, dtTimeOnGroundClockUpdateTimestamp, dtTimeOnGroundBenchUpdateTimestamp, lngTimeOnGroundGameTimeOnField, lngTimeOnGroundGameTimeOnBench, lngTimeOnGroundQuarterTimeOnField, lngTimeOnGroundQuarterTimeOnBench, lngTimeOnGroundQuarter1TimeOnField, lngTimeOnGroundQuarter1TimeOnBench, intTimeOnGroundQuarter1BenchCount, intTimeOnGroundQuarter1Interchange, lngTimeOnGroundQuarter2TimeOnField, lngTimeOnGroundQuarter2TimeOnBench, intTimeOnGroundQuarter2BenchCount, intTimeOnGroundQuarter2Interchange, lngTimeOnGroundQuarter3TimeOnField, lngTimeOnGroundQuarter3TimeOnBench, intTimeOnGroundQuarter3BenchCount, intTimeOnGroundQuarter3Interchange, lngTimeOnGroundQuarter4TimeOnField, lngTimeOnGroundQuarter4TimeOnBench, intTimeOnGroundQuarter4BenchCount, intTimeOnGroundQuarter4Interchange, lngTimeOnGroundLastTimeOnBench, lngTimeOnGroundCurrentTime, blnTimeOnGroundCurrentlyOnBench, intTimeOnGroundBenchCount, intTimeOnGroundInterchange, intTimeOnGroundHealthState, intTimeOnGroundFlashingState, blnTimeOnGroundCurrentlyOnBenchLast) As Guid"
   ''' <summary>
   ''' Inserts one record into table "tTimeOnGround".
   ''' </summary>
   ''' <param name="scConnection">The open database connection.</param>
   ''' <param name="stTransaction">A SQL transaction if required.</param>
   ''' <param name="guidClubID">Club ID.</param>
   ''' <param name="guidPlayerID">Player ID.</param>
   ''' <param name="guidGameDayID">Foreign key to tGameDay table.</param>
   ''' <param name="dtTimeOnGroundClockUpdateTimestamp">The time that the game clock (hence this table) was last updated.</param>
   ''' <param name="dtTimeOnGroundBenchUpdateTimestamp">The time that the bench (hence this table) was last updated.</param>
   ''' <param name="lngTimeOnGroundGameTimeOnField">Time in milliseconds that the player has played in the game so far.</param>
   ''' <param name="lngTimeOnGroundGameTimeOnBench">Time in milliseconds that the player has spent on reserve in the game so far.</param>
   ''' <param name="lngTimeOnGroundQuarterTimeOnField">Time in milliseconds that the player has played in the current quarter so far.</param>
   ''' <param name="lngTimeOnGroundQuarterTimeOnBench">Time in milliseconds that the player has spent on reserve in the current quarter so far.</param>
   ''' <param name="lngTimeOnGroundQuarter1TimeOnField">Time in milliseconds that the player played in first quarter of the game.</param>
   ''' <param name="lngTimeOnGroundQuarter1TimeOnBench">Time in milliseconds that the player spent on reserve in the first quarter of the game.</param>
   ''' <param name="intTimeOnGroundQuarter1BenchCount"># of times the player spent some time on reserve on the bench in quarter No.1.</param>
   ''' <param name="intTimeOnGroundQuarter1Interchange"># of times the player interchanged—rotated onto and off the ground—in quarter No.1.</param>
   ''' <param name="lngTimeOnGroundQuarter2TimeOnField">Time in milliseconds that the player played in second quarter of the game.</param>
   ''' <param name="lngTimeOnGroundQuarter2TimeOnBench">Time in milliseconds that the player spent on reserve in the second quarter of the game.</param>
   ''' <param name="intTimeOnGroundQuarter2BenchCount"># of times the player spent some time on reserve on the bench in quarter No.2.</param>
   ''' <param name="intTimeOnGroundQuarter2Interchange"># of times the player interchanged—rotated onto and off the ground—in quarter No.2.</param>
   ''' <param name="lngTimeOnGroundQuarter3TimeOnField">Time in milliseconds that the player played in third quarter of the game.</param>
   ''' <param name="lngTimeOnGroundQuarter3TimeOnBench">Time in milliseconds that the player spent on reserve in the third quarter of the game.</param>
   ''' <param name="intTimeOnGroundQuarter3BenchCount"># of times the player spent some time on reserve on the bench in quarter No.3.</param>
   ''' <param name="intTimeOnGroundQuarter3Interchange"># of times the player interchanged—rotated onto and off the ground—in quarter No.3.</param>
   ''' <param name="lngTimeOnGroundQuarter4TimeOnField">Time in milliseconds that the player played in fourth quarter of the game.</param>
   ''' <param name="lngTimeOnGroundQuarter4TimeOnBench">Time in milliseconds that the player spent on reserve in the fourth quarter of the game.</param>
   ''' <param name="intTimeOnGroundQuarter4BenchCount"># of times the player spent some time on reserve on the bench in quarter No.4.</param>
   ''' <param name="intTimeOnGroundQuarter4Interchange"># of times the player interchanged—rotated onto and off the ground—in quarter No.4.</param>
   ''' <param name="lngTimeOnGroundLastTimeOnBench">The time when the player last came to the bench.</param>
   ''' <param name="lngTimeOnGroundCurrentTime">Ongoing time in milliseconds such as e.g. 2 minutes and 43 seconds, recorded as 163000 = 1000*(60*2+43)</param>
   ''' <param name="blnTimeOnGroundCurrentlyOnBench">Boolean indicates whether the player is currently on the bench.</param>
   ''' <param name="intTimeOnGroundBenchCount">Number of times the player hs taken a rest on the bench.</param>
   ''' <param name="intTimeOnGroundInterchange">Number of times the player has been rotated onto and off the ground.</param>
   ''' <param name="intTimeOnGroundHealthState">The state of the player in the game such as Alright, Injured, Subbed Off, Concussed etc.</param>
   ''' <param name="intTimeOnGroundFlashingState">Used to indicate blink or flash modes for the background color to the list view items.</param>
   ''' <param name="blnTimeOnGroundCurrentlyOnBenchLast">Boolean generated by system to indicate whether a player is currently on the bench. This is different from "TimeOnGroundCurrentlyOnBench" in that it does not take into account the player's health state. A player may be on the bench but away injured or off game concussed.</param>
   ''' <returns>The Guid ID for the new record.</returns>
   Friend Shared Function Insert( _
    ByVal scConnection As SqlClient.SqlConnection, _
    ByVal stTransaction As SqlClient.SqlTransaction, _
    ByVal guidClubID As System.Guid, _
    ByVal guidPlayerID As System.Guid, _
    ByVal guidGameDayID As System.Guid, _
    ByVal dtTimeOnGroundClockUpdateTimestamp As System.DateTime, _
    ByVal dtTimeOnGroundBenchUpdateTimestamp As System.DateTime, _
    ByVal lngTimeOnGroundGameTimeOnField As Long, _
    ByVal lngTimeOnGroundGameTimeOnBench As Long, _
    ByVal lngTimeOnGroundQuarterTimeOnField As Long, _
    ByVal lngTimeOnGroundQuarterTimeOnBench As Long, _
    ByVal lngTimeOnGroundQuarter1TimeOnField As System.Nullable(Of Long), _
    ByVal lngTimeOnGroundQuarter1TimeOnBench As System.Nullable(Of Long), _
    ByVal intTimeOnGroundQuarter1BenchCount As System.Nullable(Of Integer), _
    ByVal intTimeOnGroundQuarter1Interchange As System.Nullable(Of Integer), _
    ByVal lngTimeOnGroundQuarter2TimeOnField As System.Nullable(Of Long), _
    ByVal lngTimeOnGroundQuarter2TimeOnBench As System.Nullable(Of Long), _
    ByVal intTimeOnGroundQuarter2BenchCount As System.Nullable(Of Integer), _
    ByVal intTimeOnGroundQuarter2Interchange As System.Nullable(Of Integer), _
    ByVal lngTimeOnGroundQuarter3TimeOnField As System.Nullable(Of Long), _
    ByVal lngTimeOnGroundQuarter3TimeOnBench As System.Nullable(Of Long), _
    ByVal intTimeOnGroundQuarter3BenchCount As System.Nullable(Of Integer), _
    ByVal intTimeOnGroundQuarter3Interchange As System.Nullable(Of Integer), _
    ByVal lngTimeOnGroundQuarter4TimeOnField As System.Nullable(Of Long), _
    ByVal lngTimeOnGroundQuarter4TimeOnBench As System.Nullable(Of Long), _
    ByVal intTimeOnGroundQuarter4BenchCount As System.Nullable(Of Integer), _
    ByVal intTimeOnGroundQuarter4Interchange As System.Nullable(Of Integer), _
    ByVal lngTimeOnGroundLastTimeOnBench As Long, _
    ByVal lngTimeOnGroundCurrentTime As Long, _
    ByVal blnTimeOnGroundCurrentlyOnBench As Boolean, _
    ByVal intTimeOnGroundBenchCount As Integer, _
    ByVal intTimeOnGroundInterchange As Integer, _
    ByVal intTimeOnGroundHealthState As Integer, _
    ByVal intTimeOnGroundFlashingState As Integer, _
    ByVal blnTimeOnGroundCurrentlyOnBenchLast As Boolean _
    ) As Guid

      ' Declared outside the Try so the Return after End Try can reach it. The ID is made here
      ' with Guid.NewGuid rather than by the database, so the caller gets the new key without
      ' reading it back; it is returned only if ExecuteNonQuery did not throw.
      Dim guidTimeOnGroundID As Guid

      ' The connection must already be open, and this method neither opens nor closes it.
      ' stTransaction may be Nothing when no transaction is in use; if the connection has a
      ' pending transaction, it must be passed here, or SqlClient refuses to run the command.
      ' Rollback and commit belong to the caller. The command timeout is 5 seconds, so a blocked
      ' insert fails quickly and surfaces through the general Catch below.
      Try

         ' Set up the SQL query for inserting this record.
         Const strSQL As String = _
          "INSERT INTO [tTimeOnGround] " & _
          "([TimeOnGroundID], " & _
          "[ClubID], " & _
          "[PlayerID], " & _
          "[GameDayID], " & _
          "[TimeOnGroundClockUpdateTimestamp], " & _
          "[TimeOnGroundBenchUpdateTimestamp], " & _
          "[TimeOnGroundGameTimeOnField], " & _
          "[TimeOnGroundGameTimeOnBench], " & _
          "[TimeOnGroundQuarterTimeOnField], " & _
          "[TimeOnGroundQuarterTimeOnBench], " & _
          "[TimeOnGroundQuarter1TimeOnField], " & _
          "[TimeOnGroundQuarter1TimeOnBench], " & _
          "[TimeOnGroundQuarter1BenchCount], " & _
          "[TimeOnGroundQuarter1Interchange], " & _
          "[TimeOnGroundQuarter2TimeOnField], " & _
          "[TimeOnGroundQuarter2TimeOnBench], " & _
          "[TimeOnGroundQuarter2BenchCount], " & _
          "[TimeOnGroundQuarter2Interchange], " & _
          "[TimeOnGroundQuarter3TimeOnField], " & _
          "[TimeOnGroundQuarter3TimeOnBench], " & _
          "[TimeOnGroundQuarter3BenchCount], " & _
          "[TimeOnGroundQuarter3Interchange], " & _
          "[TimeOnGroundQuarter4TimeOnField], " & _
          "[TimeOnGroundQuarter4TimeOnBench], " & _
          "[TimeOnGroundQuarter4BenchCount], " & _
          "[TimeOnGroundQuarter4Interchange], " & _
          "[TimeOnGroundLastTimeOnBench], " & _
          "[TimeOnGroundCurrentTime], " & _
          "[TimeOnGroundCurrentlyOnBench], " & _
          "[TimeOnGroundBenchCount], " & _
          "[TimeOnGroundInterchange], " & _
          "[TimeOnGroundHealthState], " & _
          "[TimeOnGroundFlashingState], " & _
          "[TimeOnGroundCurrentlyOnBenchLast]) " & _
          "VALUES " & _
          "(@TimeOnGroundID, " & _
          "@ClubID, " & _
          "@PlayerID, " & _
          "@GameDayID, " & _
          "@TimeOnGroundClockUpdateTimestamp, " & _
          "@TimeOnGroundBenchUpdateTimestamp, " & _
          "@TimeOnGroundGameTimeOnField, " & _
          "@TimeOnGroundGameTimeOnBench, " & _
          "@TimeOnGroundQuarterTimeOnField, " & _
          "@TimeOnGroundQuarterTimeOnBench, " & _
          "@TimeOnGroundQuarter1TimeOnField, " & _
          "@TimeOnGroundQuarter1TimeOnBench, " & _
          "@TimeOnGroundQuarter1BenchCount, " & _
          "@TimeOnGroundQuarter1Interchange, " & _
          "@TimeOnGroundQuarter2TimeOnField, " & _
          "@TimeOnGroundQuarter2TimeOnBench, " & _
          "@TimeOnGroundQuarter2BenchCount, " & _
          "@TimeOnGroundQuarter2Interchange, " & _
          "@TimeOnGroundQuarter3TimeOnField, " & _
          "@TimeOnGroundQuarter3TimeOnBench, " & _
          "@TimeOnGroundQuarter3BenchCount, " & _
          "@TimeOnGroundQuarter3Interchange, " & _
          "@TimeOnGroundQuarter4TimeOnField, " & _
          "@TimeOnGroundQuarter4TimeOnBench, " & _
          "@TimeOnGroundQuarter4BenchCount, " & _
          "@TimeOnGroundQuarter4Interchange, " & _
          "@TimeOnGroundLastTimeOnBench, " & _
          "@TimeOnGroundCurrentTime, " & _
          "@TimeOnGroundCurrentlyOnBench, " & _
          "@TimeOnGroundBenchCount, " & _
          "@TimeOnGroundInterchange, " & _
          "@TimeOnGroundHealthState, " & _
          "@TimeOnGroundFlashingState, " & _
          "@TimeOnGroundCurrentlyOnBenchLast)"

         ' Initialise local table ID to a new value
         guidTimeOnGroundID = Guid.NewGuid

         ' Declare the SQL Command object
         Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

            ' Initialise the CommandTimeout (seconds)
            scCommand.CommandTimeout = 5

            ' Define the parameters of the SQL Command object and set their values.
            With scCommand.Parameters
               ' Parameter names must match the @ placeholders in strSQL exactly. SqlClient binds
               ' by name, so the order of these Add calls does not matter, but a misspelt or
               ' missing name fails the whole insert.
               .Add("@TimeOnGroundID", SqlDbType.UniqueIdentifier).Value = guidTimeOnGroundID
               .Add("@ClubID", SqlDbType.UniqueIdentifier).Value = guidClubID
               .Add("@PlayerID", SqlDbType.UniqueIdentifier).Value = guidPlayerID
               .Add("@GameDayID", SqlDbType.UniqueIdentifier).Value = guidGameDayID
               ' DateTime2 accepts the full .NET DateTime range, including DateTime.MinValue,
               ' which the older SQL DateTime type rejects. The timestamps are stored exactly as
               ' passed; no conversion to UTC or local time is made here.
               .Add("@TimeOnGroundClockUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundClockUpdateTimestamp
               .Add("@TimeOnGroundBenchUpdateTimestamp", SqlDbType.DateTime2).Value = dtTimeOnGroundBenchUpdateTimestamp
               ' Times are milliseconds held in Long and sent as BigInt. An Int column would
               ' overflow past 2,147,483,647 ms, about 24.8 days. For example, 2 min 43 s is
               ' stored as 163000.
               .Add("@TimeOnGroundGameTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnField
               .Add("@TimeOnGroundGameTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundGameTimeOnBench
               .Add("@TimeOnGroundQuarterTimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnField
               .Add("@TimeOnGroundQuarterTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarterTimeOnBench
               ' A missing quarter value is sent as DBNull.Value, not Nothing. A parameter whose
               ' Value is Nothing counts as not supplied, and SQL Server then rejects the INSERT
               ' instead of storing NULL. All sixteen per-quarter parameters follow this rule; the
               ' whole-game fields below are never NULL.
               If Not lngTimeOnGroundQuarter1TimeOnField.HasValue Then
                  .Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
               Else
                  ' A Nullable with a value is boxed as its underlying Long, so the BigInt
                  ' parameter receives a plain number, not the Nullable wrapper.
                  .Add("@TimeOnGroundQuarter1TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnField
               End If
               If Not lngTimeOnGroundQuarter1TimeOnBench.HasValue Then
                  .Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter1TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter1TimeOnBench
               End If
               ' Counts are Integer and go to Int columns. A count with no value is written as
               ' NULL, which is not the same as a count of zero; readers must handle both.
               If Not intTimeOnGroundQuarter1BenchCount.HasValue Then
                  .Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter1BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter1BenchCount
               End If
               If Not intTimeOnGroundQuarter1Interchange.HasValue Then
                  .Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter1Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter1Interchange
               End If
               ' Quarter 2 follows the same NULL rule as quarter 1. Each value is checked on its
               ' own, so a quarter may be stored with some fields NULL and others set.
               If Not lngTimeOnGroundQuarter2TimeOnField.HasValue Then
                  .Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter2TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnField
               End If
               If Not lngTimeOnGroundQuarter2TimeOnBench.HasValue Then
                  .Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter2TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter2TimeOnBench
               End If
               If Not intTimeOnGroundQuarter2BenchCount.HasValue Then
                  .Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter2BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter2BenchCount
               End If
               If Not intTimeOnGroundQuarter2Interchange.HasValue Then
                  .Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter2Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter2Interchange
               End If
               If Not lngTimeOnGroundQuarter3TimeOnField.HasValue Then
                  .Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter3TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnField
               End If
               If Not lngTimeOnGroundQuarter3TimeOnBench.HasValue Then
                  .Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter3TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter3TimeOnBench
               End If
               If Not intTimeOnGroundQuarter3BenchCount.HasValue Then
                  .Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter3BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter3BenchCount
               End If
               If Not intTimeOnGroundQuarter3Interchange.HasValue Then
                  .Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter3Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter3Interchange
               End If
               ' Quarter 4 is handled like the others. No check is made that the per-quarter times
               ' add up to the whole-game times; the values are stored as given.
               If Not lngTimeOnGroundQuarter4TimeOnField.HasValue Then
                  .Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter4TimeOnField", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnField
               End If
               If Not lngTimeOnGroundQuarter4TimeOnBench.HasValue Then
                  .Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter4TimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundQuarter4TimeOnBench
               End If
               If Not intTimeOnGroundQuarter4BenchCount.HasValue Then
                  .Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter4BenchCount", SqlDbType.Int).Value = intTimeOnGroundQuarter4BenchCount
               End If
               If Not intTimeOnGroundQuarter4Interchange.HasValue Then
                  .Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = DBNull.Value
               Else
                  .Add("@TimeOnGroundQuarter4Interchange", SqlDbType.Int).Value = intTimeOnGroundQuarter4Interchange
               End If
               ' LastTimeOnBench and CurrentTime are plain Long values, so they are always
               ' written, zero included. A zero here cannot be told apart from a real zero
               ' reading.
               .Add("@TimeOnGroundLastTimeOnBench", SqlDbType.BigInt).Value = lngTimeOnGroundLastTimeOnBench
               .Add("@TimeOnGroundCurrentTime", SqlDbType.BigInt).Value = lngTimeOnGroundCurrentTime
               ' The Boolean is sent as Bit, so True is stored as 1 and False as 0.
               .Add("@TimeOnGroundCurrentlyOnBench", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBench
               .Add("@TimeOnGroundBenchCount", SqlDbType.Int).Value = intTimeOnGroundBenchCount
               .Add("@TimeOnGroundInterchange", SqlDbType.Int).Value = intTimeOnGroundInterchange
               ' HealthState and FlashingState are stored as raw integers. No range or enum check
               ' is made here, so any Integer the caller passes is written.
               .Add("@TimeOnGroundHealthState", SqlDbType.Int).Value = intTimeOnGroundHealthState
               .Add("@TimeOnGroundFlashingState", SqlDbType.Int).Value = intTimeOnGroundFlashingState
               ' CurrentlyOnBenchLast is stored independently of CurrentlyOnBench. This method
               ' does not check that the two agree, since they may differ by the player's health
               ' state.
               .Add("@TimeOnGroundCurrentlyOnBenchLast", SqlDbType.Bit).Value = blnTimeOnGroundCurrentlyOnBenchLast
            End With

            ' Execute the query
            scCommand.ExecuteNonQuery()

         End Using

      Catch exThread As Threading.ThreadAbortException
         ' This Catch must stay ahead of the general one. A ThreadAbortException is rethrown
         ' unchanged, so a thread being aborted is not reported as a database error wrapped in
         ' ApplicationException.
         Throw
      Catch ex As Exception
         ' Every other failure is wrapped with the method and table name. The original exception
         ' is kept as InnerException, so a SqlException's number and stack trace are still
         ' available to callers. Nothing is returned in this case, and the caller must treat the
         ' new ID as not written.
         Throw New ApplicationException("clsDbtTimeOnGround.Insert: Error inserting record to table ""tTimeOnGround"": " & ex.Message, ex)
      End Try

      ' Return the ID of the new record.
      Return guidTimeOnGroundID

   End Function

#End Region

#End Region

End Class
