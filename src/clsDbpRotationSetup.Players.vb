Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbpRotationSetup

    ''' <summary>
    ''' Deletes the row with this ID from the table &quot;pRotationSetup&quot;. An unknown ID deletes nothing.
    ''' </summary>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Sub Delete(ByVal guidRotationSetupID As Guid)

        ExecuteStatement("clsDbpRotationSetup.Delete", "DELETE FROM [pRotationSetup] WHERE [RotationSetupID] = @RotationSetupID", _
                         New SqlParameter("@RotationSetupID", SqlDbType.UniqueIdentifier) With {.Value = guidRotationSetupID})

    End Sub


    ''' <summary>
    ''' Deletes every rotation entry of the player on the game day, in all quarters.
    ''' </summary>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Sub DeleteByGameDayPlayerID(ByVal guidGameDayID As Guid, ByVal guidPlayerID As Guid)

        ExecuteStatement("clsDbpRotationSetup.DeleteByGameDayPlayerID", "DELETE FROM [pRotationSetup] WHERE [GameDayID] = @GameDayID AND [PlayerID] = @PlayerID", _
                         New SqlParameter("@GameDayID", SqlDbType.UniqueIdentifier) With {.Value = guidGameDayID}, _
                         New SqlParameter("@PlayerID", SqlDbType.UniqueIdentifier) With {.Value = guidPlayerID})

    End Sub


    ''' <summary>
    ''' Sets the bench flag of every rotation entry of the player on the game day, in all quarters.
    ''' </summary>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Sub SetPlayerBenchByPlayerIDGameDayID(ByVal guidPlayerID As Guid, ByVal guidGameDayID As Guid, ByVal blnRotationPlayerBench As Boolean)

        ExecuteStatement("clsDbpRotationSetup.SetPlayerBenchByPlayerIDGameDayID", "UPDATE [pRotationSetup] SET [RotationPlayerBench] = @RotationPlayerBench WHERE [PlayerID] = @PlayerID AND [GameDayID] = @GameDayID", _
                         New SqlParameter("@RotationPlayerBench", SqlDbType.Bit) With {.Value = blnRotationPlayerBench}, _
                         New SqlParameter("@PlayerID", SqlDbType.UniqueIdentifier) With {.Value = guidPlayerID}, _
                         New SqlParameter("@GameDayID", SqlDbType.UniqueIdentifier) With {.Value = guidGameDayID})

    End Sub


    ''' <summary>
    ''' Retrieves the rotation entries of the game day, in every quarter.
    ''' </summary>
    ''' <returns><see cref="clsDtpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetActivePlayers(ByVal guidGameDayID As Guid) As clsDtpRotationSetup

        Return GetDataTable(New SqlParameter("@GameDayID", SqlDbType.UniqueIdentifier) With {.Value = guidGameDayID})

    End Function


    ''' <summary>
    ''' Retrieves the rotation entries of the game day in one quarter.
    ''' </summary>
    ''' <returns><see cref="clsDtpRotationSetup"/></returns>
    ''' <exception cref="System.ApplicationException">Thrown when an exception is encountered.</exception>
    Friend Shared Function GetActivePlayers(ByVal guidGameDayID As Guid, ByVal intRotationSetupQuarter As Integer) As clsDtpRotationSetup

        Return GetDataTable(New SqlParameter("@GameDayID", SqlDbType.UniqueIdentifier) With {.Value = guidGameDayID}, _
                            New SqlParameter("@RotationSetupQuarter", SqlDbType.Int) With {.Value = intRotationSetupQuarter})

    End Function


    Private Shared Sub ExecuteStatement(ByVal strProcedureName As String, ByVal strSQL As String, ByVal ParamArray aspParams() As SqlParameter)

        Try

            Using scConnection As New SqlConnection(g_strConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.CommandTimeout = 5
                    scCommand.Parameters.AddRange(aspParams)
                    scCommand.ExecuteNonQuery()

                End Using  'scCommand

                scConnection.Close()

            End Using  'scConnection

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As Exception

            Throw New ApplicationException(strProcedureName & ": Error writing to table ""pRotationSetup"": " & oExcept.Message, oExcept)

        End Try

    End Sub

End Class
