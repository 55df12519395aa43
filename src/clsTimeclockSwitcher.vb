Option Strict On
Option Explicit On

''' <summary>
''' Forwards the active clock: the stadium clock while it is present and connected, otherwise (or
''' when forced) the local emulated clock. Events of the inactive clock only drive the switch.
''' </summary>
Public Class clsTimeclockSwitcher
    Inherits clsTimeclockInterface

    Private WithEvents m_tiPrimary As clsTimeclockInterface
    Private WithEvents m_etBackup As clsEmulatedTimeclock
    Private m_blnForceUseBackup As Boolean
    Private ReadOnly m_objLock As New Object

    Public Sub New(ByVal tiPrimary As clsTimeclockInterface, ByVal etBackup As clsEmulatedTimeclock)
        m_tiPrimary = tiPrimary
        m_etBackup = etBackup
        ' Without a stadium clock the local clock is the chosen source, so the label does not
        ' flash as if it had fallen back.
        m_blnForceUseBackup = (tiPrimary Is Nothing)
        SetState(ActiveSource.Total, ActiveSource.Timeout, ActiveSource.Quarter, ActiveSource.State, ActiveSource.Connected, ActiveSource.Source)
    End Sub

    Protected Overrides Sub Destructor()
        ' The sources belong to the caller, which disposes them.
        m_tiPrimary = Nothing
        m_etBackup = Nothing
    End Sub

    ''' <summary>
    ''' Setting it publishes the newly active source's values at once.
    ''' </summary>
    Public Property ForceUseBackup As Boolean
        Get
            Return m_blnForceUseBackup
        End Get
        Set(ByVal blnValue As Boolean)
            SyncLock m_objLock
                m_blnForceUseBackup = blnValue
                PublishActiveSource()
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' True when the local clock is active: forced, or the stadium clock is missing or lost.
    ''' </summary>
    Public ReadOnly Property UsingBackupSource As Boolean
        Get
            Return m_blnForceUseBackup OrElse m_tiPrimary Is Nothing OrElse Not m_tiPrimary.Connected
        End Get
    End Property

    Private ReadOnly Property ActiveSource As clsTimeclockInterface
        Get
            If UsingBackupSource Then Return m_etBackup
            Return m_tiPrimary
        End Get
    End Property

    Private Sub PublishActiveSource()
        Dim tiActive As clsTimeclockInterface = ActiveSource
        OnTimeReceived(tiActive.Total, tiActive.Timeout, tiActive.Quarter, tiActive.State)
        OnSource(tiActive.Source)
        OnConnectionState(tiActive.Connected)
    End Sub

    ''' <summary>
    ''' Any change of either source republishes the active one; the base raises only on change.
    ''' </summary>
    Private Sub Source_Changed() Handles m_tiPrimary.TimeUpdated, m_tiPrimary.Connect, m_tiPrimary.SourceChanged, _
            m_etBackup.TimeUpdated, m_etBackup.Connect, m_etBackup.Disconnect, m_etBackup.SourceChanged
        SyncLock m_objLock
            PublishActiveSource()
        End SyncLock
    End Sub

    Private Sub m_tiPrimary_Heartbeat() Handles m_tiPrimary.Heartbeat
        If Not UsingBackupSource Then OnHeartbeat()
    End Sub

    Private Sub m_tiPrimary_Disconnect() Handles m_tiPrimary.Disconnect
        SyncLock m_objLock
            ' Falling back on its own, the local clock carries on from the stadium's last values,
            ' which it reports on its next tick.
            If Not m_blnForceUseBackup Then m_etBackup.CommandUpdate(State, Total, Timeout, Quarter)
            OnSource(ActiveSource.Source)
            OnConnectionState(ActiveSource.Connected)
        End SyncLock
    End Sub
End Class
