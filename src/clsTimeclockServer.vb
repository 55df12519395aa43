' Mirrors another time clock object and persists what it reports. Each event from the wrapped
' object is fed through the base On* methods, so this object updates its own state and re-raises
' the event to its own subscribers. The full current snapshot is then written through
' clsDbgTimeClock.SetTimeclockData. Heartbeat is only relayed, never written, and ForceUpdate
' writes the snapshot on demand.
Option Strict On
Option Explicit On

Public Class clsTimeclockServer
    Inherits clsTimeclockInterface

    ''' <summary>
    ''' WithEvents wires the Handles methods below; setting it to Nothing in Destructor unhooks
    ''' them.
    ''' </summary>
    Private WithEvents m_tiTimeclock As clsTimeclockInterface

    Public Sub New(ByVal tiTimeclock As clsTimeclockInterface)
        m_tiTimeclock = tiTimeclock
        ' Copies the wrapped object's current values without raising events.
        SetState(tiTimeclock.Total, tiTimeclock.Timeout, tiTimeclock.Quarter, tiTimeclock.State, tiTimeclock.Connected, tiTimeclock.Source)
    End Sub

    Protected Overrides Sub Destructor()
        m_tiTimeclock = Nothing
    End Sub

    Private Sub m_tiTimeclock_Connect() Handles m_tiTimeclock.Connect
        ' Takes the flag from the wrapped object, then writes using this object's freshly updated
        ' values.
        OnConnectionState(m_tiTimeclock.Connected)

        ' Store errors are swallowed so a failed write does not break event delivery; aborts are
        ' rethrown.
        Try
            clsDbgTimeClock.SetTimeclockData(Total, Timeout, Quarter, State, Connected, Source)
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_tiTimeclock_Disconnect() Handles m_tiTimeclock.Disconnect
        OnConnectionState(m_tiTimeclock.Connected)

        Try
            clsDbgTimeClock.SetTimeclockData(Total, Timeout, Quarter, State, Connected, Source)
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_tiTimeclock_Heartbeat() Handles m_tiTimeclock.Heartbeat
        OnHeartbeat()
    End Sub

    Private Sub m_tiTimeclock_TimeUpdated(ByVal tsTotalTime As System.TimeSpan, ByVal tsTimeoutTime As System.TimeSpan, ByVal tsQuarterTime As System.TimeSpan, ByVal gsGameState As GameState) Handles m_tiTimeclock.TimeUpdated
        ' Local state is updated first, so the Connected and Source passed on below are current.
        OnTimeReceived(tsTotalTime, tsTimeoutTime, tsQuarterTime, gsGameState)

        Try
            clsDbgTimeClock.SetTimeclockData(tsTotalTime, tsTimeoutTime, tsQuarterTime, gsGameState, Connected, Source)
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_tiTimeclock_SourceChanged() Handles m_tiTimeclock.SourceChanged
        OnSource(m_tiTimeclock.Source)

        Try
            clsDbgTimeClock.SetTimeclockData(Total, Timeout, Quarter, State, Connected, Source)
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the current snapshot even when nothing has changed.
    ''' </summary>
    Public Sub ForceUpdate()
        Try
            clsDbgTimeClock.SetTimeclockData(Total, Timeout, Quarter, State, Connected, Source)
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

        End Try
    End Sub
End Class
