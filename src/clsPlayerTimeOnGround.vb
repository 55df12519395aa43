' Tracks one player's time on the ground and on the bench during a game day, loaded from a
' time-on-ground row plus the player's own row. Five clsTimeSync timers hold game and quarter
' totals for field and bench, plus the current stint; each runs only while the global game clock
' is Running or in Timeout, and the field and bench pairs run opposite to each other. Setting
' OnBench flips which pair runs, restarts the stint timer and writes the change back.
' SyncFromDatabase refreshes state from a row read elsewhere, and UpdateControl pushes the values
' to the attached panel. One lock guards all of it.
Imports GameDay.clsTimeSync

Imports GameDay.modGlobals

Public Class clsPlayerTimeOnGround
#Region "Private Variables"
  Private WithEvents m_togDisplayControl As ucTimeOnGroundPlayer

  ''' <summary>
  ''' Lock taken by every property and method that reads or changes player state; Monitor locks are
  ''' re-entrant, so setters can call UpdateControl while holding it.
  ''' </summary>
  Private m_objSyncObject As New Object

  ''' <summary>
  ''' Key of the time-on-ground row; every database write in this class targets it.
  ''' </summary>
  Private m_guidPropTimeOnGroundID As System.Guid
  Private m_guidPropPlayerID As System.Guid
  Private m_guidPropGameDayID As System.Guid

  Private m_strPropPlayerName As String
  Private m_intPropPlayerNumber As Int32

  Private m_intPropPlayerGroundThresholdYellow As Int32
  Private m_intPropPlayerGroundThresholdRed As Int32

  Private m_intPropPlayerBenchThresholdYellow As Int32
  Private m_intPropPlayerBenchThresholdGreen As Int32

  Private m_tsGameTimeOnField As clsTimeSync
  Private m_tsGameTimeOnBench As clsTimeSync

  Private m_tsQuarterTimeOnField As clsTimeSync
  Private m_tsQuarterTimeOnBench As clsTimeSync

  ''' <summary>
  ''' Length of the most recently finished bench stint, copied from the stint timer when the player
  ''' leaves the bench.
  ''' </summary>
  Private m_tsLastTimeOnBench As TimeSpan

  ''' <summary>
  ''' Length of the current stint, whether on field or bench; it restarts from zero on every bench
  ''' change.
  ''' </summary>
  Private m_tsCurrentTime As clsTimeSync

  Private m_intBenchCount As Int32
  Private m_intInterchangeCount As Int32

  Private m_blnCurrentlyOnBench As Boolean

  Private m_phsHealthState As PlayerHealthState

  ''' <summary>
  ''' Stored and shown as-is; a bench change resets it to 0.
  ''' </summary>
  Private m_intFlashingState As Int32
  Private m_blnLastGameState As Boolean
  Private m_tsLastTime As TimeSpan
#End Region

#Region "Constructors"
  ''' <summary>
  ''' Builds the object from the stored row, then looks up the player's display name, number and
  ''' thresholds by PlayerID.
  ''' </summary>
  Sub New(ByVal guidTimeOnGroundID As System.Guid)
    m_guidPropTimeOnGroundID = guidTimeOnGroundID
    Dim drRow As DataRow = clsDbtTimeOnGround.GetEntry(guidTimeOnGroundID)

    Dim dteUpdate As DateTime = CDate(drRow("TimeOnGroundClockUpdateTimestamp"))
    Dim dteComputer As DateTime = CDate(drRow("TimeOnGroundCurrentTimestamp"))

    ' Timers count only while the game clock is Running or in Timeout; in any other state they are
    ' created stopped.
    Dim blnRunning As Boolean = ((g_tiTimeclock.State = GameState.Running) Or (g_tiTimeclock.State = GameState.Timeout))

    m_blnCurrentlyOnBench = CBool(drRow("TimeOnGroundCurrentlyOnBench"))

    m_guidPropPlayerID = CType(drRow("PlayerID"), System.Guid)
    m_guidPropGameDayID = CType(drRow("GameDayID"), System.Guid)

    ' Each timer is seeded from its stored millisecond total together with the row's clock-update
    ' and current timestamps. Field timers run only when the player is not benched, and bench
    ' timers only when they are.
    m_tsGameTimeOnField = New clsTimeSync(blnRunning And Not m_blnCurrentlyOnBench, TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundGameTimeOnField"))), dteUpdate, dteComputer)
    m_tsGameTimeOnBench = New clsTimeSync(blnRunning And m_blnCurrentlyOnBench, TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundGameTimeOnBench"))), dteUpdate, dteComputer)

    m_tsQuarterTimeOnField = New clsTimeSync(blnRunning And Not m_blnCurrentlyOnBench, TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundQuarterTimeOnField"))), dteUpdate, dteComputer)
    m_tsQuarterTimeOnBench = New clsTimeSync(blnRunning And m_blnCurrentlyOnBench, TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundQuarterTimeOnBench"))), dteUpdate, dteComputer)

    m_tsLastTimeOnBench = TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundLastTimeOnBench")))

    m_tsCurrentTime = New clsTimeSync(blnRunning, TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundCurrentTime"))), dteUpdate, dteComputer)

    m_blnCurrentlyOnBench = CBool(drRow("TimeOnGroundCurrentlyOnBench"))

    m_intBenchCount = CInt(drRow("TimeOnGroundBenchCount"))
    m_intInterchangeCount = CInt(drRow("TimeOnGroundInterchange"))

    m_phsHealthState = CType(CInt(drRow("TimeOnGroundHealthState")), PlayerHealthState)

    m_intFlashingState = CInt(drRow("TimeOnGroundFlashingState"))

    Dim atdSqlParams(0) As SqlClient.SqlParameter
    atdSqlParams(0) = New SqlClient.SqlParameter("@PlayerID", m_guidPropPlayerID)
    drRow = clsDbpPlayers.GetDataRow(atdSqlParams)
    m_strPropPlayerName = CStr(drRow("PlayerAbbrName"))
    ' The guernsey number is read as text and converted to an integer, so a non-numeric value
    ' throws InvalidCastException.
    m_intPropPlayerNumber = CInt(CStr(drRow("PlayerGuernseyNum")))

    m_intPropPlayerGroundThresholdYellow = CInt(drRow("PlayerGroundThresholdYellow"))
    m_intPropPlayerGroundThresholdRed = CInt(drRow("PlayerGroundThresholdRed"))

    m_intPropPlayerBenchThresholdYellow = CInt(drRow("PlayerBenchThresholdYellow"))
    m_intPropPlayerBenchThresholdGreen = CInt(drRow("PlayerBenchThresholdGreen"))

    ' No panel is attached yet at this point, so this call changes nothing until DisplayPanel is
    ' set.
    UpdateControl()
  End Sub
#End Region

#Region "Properties (Public)"
  Public ReadOnly Property EntryID() As System.Guid
    Get
      SyncLock m_objSyncObject
        Return m_guidPropTimeOnGroundID
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property PlayerID() As System.Guid
    Get
      SyncLock m_objSyncObject
        Return m_guidPropPlayerID
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property GameDayID() As System.Guid
    Get
      SyncLock m_objSyncObject
        Return m_guidPropGameDayID
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property PlayerName() As String
    Get
      SyncLock m_objSyncObject
        Return m_strPropPlayerName
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property PlayerNumber() As Int32
    Get
      SyncLock m_objSyncObject
        Return m_intPropPlayerNumber
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property GameTimeOnField() As TimeSpan
    Get
      SyncLock m_objSyncObject
        Return m_tsGameTimeOnField.Time
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property GameTimeOnBench() As TimeSpan
    Get
      SyncLock m_objSyncObject
        Return m_tsGameTimeOnBench.Time
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property QuarterTimeOnField() As TimeSpan
    Get
      SyncLock m_objSyncObject
        Return m_tsQuarterTimeOnField.Time
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property QuarterTimeOnBench() As TimeSpan
    Get
      SyncLock m_objSyncObject
        Return m_tsQuarterTimeOnBench.Time
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property LastTimeOnBench() As TimeSpan
    Get
      SyncLock m_objSyncObject
        Return m_tsLastTimeOnBench
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property CurrentTime() As TimeSpan
    Get
      SyncLock m_objSyncObject
        Return m_tsCurrentTime.Time
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property BenchCount() As Int32
    Get
      SyncLock m_objSyncObject
        Return m_intBenchCount
      End SyncLock
    End Get
  End Property

  Public ReadOnly Property InterchangeCount() As Int32
    Get
      SyncLock m_objSyncObject
        Return m_intInterchangeCount
      End SyncLock

    End Get
  End Property

  ''' <summary>
  ''' The setter acts only on a real change, so setting the same value again neither counts a bench
  ''' visit nor writes to the database.
  ''' </summary>
  Public Property OnBench() As Boolean
    Get
      SyncLock m_objSyncObject
        Return m_blnCurrentlyOnBench
      End SyncLock
    End Get
    Set(ByVal Value As Boolean)
      SyncLock m_objSyncObject
        If Value <> m_blnCurrentlyOnBench Then
          m_blnCurrentlyOnBench = Value

          Dim blnGameState As Boolean = ((g_tiTimeclock.State = GameState.Running) Or (g_tiTimeclock.State = GameState.Timeout))

          ' Going to the bench counts a visit and marks the player Red only while the clock is
          ' live. Coming off sets Green and keeps the finished stint; for example, 2:30 on the
          ' bench becomes LastTimeOnBench = 2:30.
          If m_blnCurrentlyOnBench Then
            m_intBenchCount += 1
            If blnGameState Then m_phsHealthState = PlayerHealthState.Red
          Else
            m_phsHealthState = PlayerHealthState.Green
            m_tsLastTimeOnBench = m_tsCurrentTime.Time
          End If

          m_intFlashingState = 0
          ' The stint restarts at zero for the new position, running only if the game clock is
          ' live.
          m_tsCurrentTime.Reset(blnGameState, TimeSpan.Zero)
          ' Exactly one of each field/bench pair runs after the switch, and neither runs when the
          ' clock is stopped.
          m_tsGameTimeOnField.Running = blnGameState And Not m_blnCurrentlyOnBench
          m_tsGameTimeOnBench.Running = blnGameState And m_blnCurrentlyOnBench
          m_tsQuarterTimeOnField.Running = blnGameState And Not m_blnCurrentlyOnBench
          m_tsQuarterTimeOnBench.Running = blnGameState And m_blnCurrentlyOnBench
          m_tsLastTime = TimeSpan.Zero

          ' Only the bench-related columns are written here, not the timer totals; the timestamp
          ' column named first is stamped alongside them. The last bench time is stored as whole
          ' milliseconds.
          clsDbtTimeOnGround.UpdateWithTimestamp(m_guidPropTimeOnGroundID, "TimeOnGroundBenchUpdateTimestamp", _
                                 New SqlClient.SqlParameter("@TimeOnGroundCurrentlyOnBench", m_blnCurrentlyOnBench), _
                                 New SqlClient.SqlParameter("@TimeOnGroundHealthState", CObj(m_phsHealthState)), _
                                 New SqlClient.SqlParameter("@TimeOnGroundFlashingState", m_intFlashingState), _
                                 New SqlClient.SqlParameter("@TimeOnGroundBenchCount", m_intBenchCount), _
                                 New SqlClient.SqlParameter("@TimeOnGroundInterchange", m_intInterchangeCount), _
                                 New SqlClient.SqlParameter("@TimeOnGroundLastTimeOnBench", CLng(m_tsLastTimeOnBench.TotalMilliseconds)))
          UpdateControl()
        End If
      End SyncLock
    End Set
  End Property

  Public Property HealthState() As PlayerHealthState
    Get
      SyncLock m_objSyncObject
        Return m_phsHealthState
      End SyncLock
    End Get
    Set(ByVal Value As PlayerHealthState)
      ' The value is always written, even when it has not changed, and the panel is refreshed
      ' under the same lock.
      SyncLock m_objSyncObject
        m_phsHealthState = Value
        clsDbtTimeOnGround.Update(m_guidPropTimeOnGroundID, _
                          New SqlClient.SqlParameter("@TimeOnGroundHealthState", CObj(m_phsHealthState)))
        UpdateControl()
      End SyncLock
    End Set
  End Property

  Public Property FlashingState() As Int32
    Get
      SyncLock m_objSyncObject
        Return m_intFlashingState
      End SyncLock
    End Get
    Set(ByVal Value As Int32)
      ' Like HealthState, this persists the single column on every set and then redraws.
      SyncLock m_objSyncObject
        m_intFlashingState = Value
        clsDbtTimeOnGround.Update(m_guidPropTimeOnGroundID, _
                          New SqlClient.SqlParameter("@TimeOnGroundFlashingState", m_intFlashingState))
        UpdateControl()
      End SyncLock
    End Set
  End Property

  Public Property DisplayPanel() As ucTimeOnGroundPlayer
    Get
      Return m_togDisplayControl
    End Get
    Set(ByVal Value As ucTimeOnGroundPlayer)
      m_togDisplayControl = Value
      UpdateControl()
    End Set
  End Property
#End Region

#Region "UpdateGUI"
  ''' <summary>
  ''' Copies every displayed value from the timers and fields under the lock, so the panel sees one
  ''' consistent snapshot; it does nothing when no panel is attached.
  ''' </summary>
  Public Sub UpdateControl()
    SyncLock m_objSyncObject
      If Not m_togDisplayControl Is Nothing Then

        m_togDisplayControl.PlayerName = m_strPropPlayerName
        m_togDisplayControl.PlayerNumber = CStr(m_intPropPlayerNumber)

        m_togDisplayControl.GameTimeOnGround = m_tsGameTimeOnField.Time
        m_togDisplayControl.QuarterTimeOnGround = m_tsQuarterTimeOnField.Time

        ' The on-ground share is field ticks over field plus bench ticks; 30 minutes on field and
        ' 10 on bench give 30/40 = 0.75.
        If (m_tsGameTimeOnField.Time.Ticks + m_tsGameTimeOnBench.Time.Ticks) > 0 Then
          m_togDisplayControl.GamePercentageOnGround = CSng(m_tsGameTimeOnField.Time.Ticks / (m_tsGameTimeOnField.Time.Ticks + m_tsGameTimeOnBench.Time.Ticks))
        Else
          ' With no time recorded yet the ratio would divide by zero, so the player's current
          ' position decides: 0 if benched, 1 otherwise.
          If m_blnCurrentlyOnBench Then m_togDisplayControl.GamePercentageOnGround = 0 Else m_togDisplayControl.GamePercentageOnGround = 1
        End If

        ' The same ratio and zero-time fallback as the game share, using the quarter totals.
        If (m_tsQuarterTimeOnField.Time.Ticks + m_tsQuarterTimeOnBench.Time.Ticks) > 0 Then
          m_togDisplayControl.QuarterPercentageOnGround = CSng(m_tsQuarterTimeOnField.Time.Ticks / (m_tsQuarterTimeOnField.Time.Ticks + m_tsQuarterTimeOnBench.Time.Ticks))
        Else
          If m_blnCurrentlyOnBench Then m_togDisplayControl.QuarterPercentageOnGround = 0 Else m_togDisplayControl.QuarterPercentageOnGround = 1
        End If

        m_togDisplayControl.CurrentTime = m_tsCurrentTime.Time
        m_togDisplayControl.LastBenchTime = m_tsLastTimeOnBench

        m_togDisplayControl.PlayerState = CInt(m_phsHealthState)
        m_togDisplayControl.PlayerFlashingState = m_intFlashingState
      End If
    End SyncLock
  End Sub
#End Region

#Region "Syncronisation"
  ''' <summary>
  ''' Refreshes state from a row read elsewhere, reusing the existing timer objects rather than
  ''' creating new ones. It does not refresh the panel; UpdateControl is a separate step.
  ''' </summary>
  Public Sub SyncFromDatabase(ByVal drRow As DataRow)
    ' The timestamps and clock state are read once, before the lock, so every timer below is set
    ' from the same instant and running state.
    Dim dteUpdate As DateTime = CDate(drRow("TimeOnGroundClockUpdateTimestamp"))
    Dim dteComputer As DateTime = CDate(drRow("TimeOnGroundCurrentTimestamp"))

    Dim blnRunning As Boolean = ((g_tiTimeclock.State = GameState.Running) Or (g_tiTimeclock.State = GameState.Timeout))

    SyncLock m_objSyncObject
    ' The bench flag must be set first, because the running state of every timer update below
    ' depends on it.
    m_blnCurrentlyOnBench = CBool(drRow("TimeOnGroundCurrentlyOnBench"))
    m_guidPropPlayerID = CType(drRow("PlayerID"), System.Guid)

    m_tsGameTimeOnField.UpdateTimer(blnRunning And Not m_blnCurrentlyOnBench, TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundGameTimeOnField"))), dteUpdate, dteComputer)
    m_tsGameTimeOnBench.UpdateTimer(blnRunning And m_blnCurrentlyOnBench, TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundGameTimeOnBench"))), dteUpdate, dteComputer)

    m_tsQuarterTimeOnField.UpdateTimer(blnRunning And Not m_blnCurrentlyOnBench, TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundQuarterTimeOnField"))), dteUpdate, dteComputer)
    m_tsQuarterTimeOnBench.UpdateTimer(blnRunning And m_blnCurrentlyOnBench, TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundQuarterTimeOnBench"))), dteUpdate, dteComputer)

    m_tsLastTimeOnBench = TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundLastTimeOnBench")))

    ' The stint timer follows only the game clock, not the bench flag, since it measures whichever
    ' position the player is in.
    m_tsCurrentTime.UpdateTimer(blnRunning, TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundCurrentTime"))), dteUpdate, dteComputer)

    m_intBenchCount = CInt(drRow("TimeOnGroundBenchCount"))
    m_intInterchangeCount = CInt(drRow("TimeOnGroundInterchange"))
    m_phsHealthState = CType(CInt(drRow("TimeOnGroundHealthState")), PlayerHealthState)
    m_intFlashingState = CInt(drRow("TimeOnGroundFlashingState"))
    End SyncLock
  End Sub
#End Region

End Class
