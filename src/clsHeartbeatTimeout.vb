Option Explicit On
Option Strict On

Public Class clsHeartbeatTimeout

    '
    ' Member variables
    '
    Private m_intPropTimeout As Integer = 1000
    Private m_blnPropEnabled As Boolean = False
    Private m_swStopwatch As System.Diagnostics.Stopwatch
    Private WithEvents m_timTimer As System.Windows.Forms.Timer
    Private m_blnLastEnabled As Boolean                 ' Last state which was notified to the owner
    Private m_blnLastTimedOut As Boolean                ' Last state which was notified to the owner
    Private m_blnForceUpdate As Boolean                 ' Whether to force an update or else skip if the state has not changed
    Private m_blnTimedOut As Boolean                    ' Whether the heartbeat has timed out

    '
    ' Events
    '
    Public Event StateUpdated(ByVal blnEnabled As Boolean, ByVal blnTimedOut As Boolean)

    '
    ' Properties
    '
    Public Property Enabled() As Boolean
        Get
            Enabled = m_blnPropEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' Only changes what is reported; the timeout check runs either way. The change is
            ' announced on the next tick.
            m_blnPropEnabled = Value
        End Set
    End Property
    Public Property Timeout() As Integer
        Get
            Timeout = m_intPropTimeout
        End Get
        Set(ByVal Value As Integer)
            m_intPropTimeout = Value
        End Set
    End Property

    '
    ' Constructor
    '
    Public Sub New(ByVal intTimeout As Integer)    ' Constructor. (Timeout should be a multiple of monitored interval.)

        ' Initialise data
        m_intPropTimeout = intTimeout

        ' Set up stopwatch
        m_swStopwatch = New System.Diagnostics.Stopwatch()
        ' Starting here gives a full Timeout of grace before the first heartbeat is needed.
        m_swStopwatch.Restart()

        ' Set up Timer
        ' Note the logic here is a little tricky.
        ' The Timer will cause the state to be enabled and disabled
        ' And also check for timed out state
        m_blnForceUpdate = True     ' We choose to enable an initial evaluation of the state
        m_timTimer = New System.Windows.Forms.Timer()
        ' Polling every 100 ms means a timeout is seen up to about 100 ms late. For example, with
        ' Timeout 1000 the change is reported roughly 1000 to 1100 ms after the last heartbeat.
        ' Ticks run on the thread that created this object.
        m_timTimer.Interval = 100
        m_timTimer.Enabled = True

    End Sub

    '
    ' Method to perform the heartbeat action
    '
    Public Sub Heartbeat()

        ' This restarts the stopwatch to show the feature is responsive
        m_swStopwatch.Restart()

    End Sub

    '
    ' Property showing whether the heartbeat itself has timed out (may not be enabled)
    '
    Public ReadOnly Property TimedOut() As Boolean
        Get
            TimedOut = m_blnTimedOut
        End Get
    End Property

    '
    ' Timer click to update state
    '
    Private Sub timUpdateTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_timTimer.Tick

        ' Update the internal state (even if not enabled)
        If m_swStopwatch.ElapsedMilliseconds > m_intPropTimeout Then
            ' Strictly greater: elapsed time exactly equal to Timeout still counts as alive.
            m_blnTimedOut = True
        Else
            m_blnTimedOut = False
        End If

        ' Check whether anything changed to announce
        If (m_blnLastEnabled <> m_blnPropEnabled) Or _
           (m_blnLastTimedOut <> m_blnTimedOut) Or _
           m_blnForceUpdate Then
            ' The first tick always raises, because of m_blnForceUpdate, so the owner gets an
            ' initial state even when nothing changed.
            RaiseEvent StateUpdated(m_blnPropEnabled, m_blnTimedOut)
            m_blnLastEnabled = m_blnPropEnabled
            m_blnLastTimedOut = m_blnTimedOut
            m_blnForceUpdate = False
        End If

    End Sub

    '
    ' Method to stop the timer when the owner is torn down
    '
    Public Sub Dispose()
        m_timTimer.Dispose()
    End Sub

End Class
