' Keeps a local game clock in step with time clock data read from a shared store, and republishes
' it through the base class events. One background thread reads the stored times, game state,
' connection flag and source every DB_UPDATE_RATE milliseconds. It feeds the three clsTimeSync
' timers and signals m_areUpdate. A second thread calls SendTimeUpdate about every 100 ms, which
' passes the current values to the base class. Both threads lock the same object, so a publication
' never sees half of a read, and all events are raised on the timer thread.
Option Strict On
Option Explicit On

Imports System.Threading

Public Class clsTimeclockClient
    Inherits clsTimeclockInterface

    ''' <summary>
    ''' Milliseconds between reads from the store, so Heartbeat can fire at most once per this
    ''' interval.
    ''' </summary>
    Private Const DB_UPDATE_RATE As Integer = 1000

    Private m_tsTotalTime As New clsTimeSync()
    Private m_tsTimeoutTime As New clsTimeSync()
    Private m_tsQuarterTime As New clsTimeSync(True, False, Settings.QuarterTime)

    Private m_gsValueGameState As GameState = GameState.Idle
    ''' <summary>
    ''' Starts True and is handed to the base as True through SetState, so a first read that reports
    ''' False raises Disconnect.
    ''' </summary>
    Private m_blnConnected As Boolean = True
    Private m_strSource As String

    Private m_tTimeclockThread As Thread
    Private m_tUpdateThread As Thread
    Private m_areUpdate As AutoResetEvent

    Public Sub New()
        ' Seeds the base state before the threads start, so the first SendTimeUpdate raises events
        ' only for values that really differ.
        SetState(m_tsTotalTime.Time, m_tsTimeoutTime.Time, m_tsQuarterTime.Time, _
        m_gsValueGameState, m_blnConnected, m_strSource)

        ' Created before either thread starts because both threads use it.
        m_areUpdate = New AutoResetEvent(False)

        m_tTimeclockThread = New Thread(AddressOf TimerThread)
        m_tTimeclockThread.Start()

        m_tUpdateThread = New Thread(AddressOf UpdateThread)
        m_tUpdateThread.Start()
    End Sub

    ''' <summary>
    ''' Both threads are stopped before m_areUpdate is disposed, since each of them touches it; the
    ''' Join waits are bounded, so disposal cannot block indefinitely.
    ''' </summary>
    Protected Overrides Sub Destructor()
        m_tTimeclockThread.Abort()
        m_tTimeclockThread.Join(100)
        m_tTimeclockThread = Nothing

        m_tUpdateThread.Abort()
        m_tUpdateThread.Join(3000)
        m_tUpdateThread = Nothing

        m_areUpdate.Dispose()
        m_areUpdate = Nothing
    End Sub

    Private Sub TimerThread()
        Dim swTimer As New Stopwatch()
        swTimer.Start()

        ' Backdated by 100 ms so the first pass, after the initial 10 ms sleep, publishes at once.
        Dim tsPrev As TimeSpan = swTimer.Elapsed - TimeSpan.FromMilliseconds(100.0)

        Try
            Do
                Try
                    Thread.Sleep(10)

                    Dim tsCurrent As TimeSpan = swTimer.Elapsed
                    ' Polls every 10 ms but publishes only once at least 100 ms have passed on the
                    ' Stopwatch, so updates come roughly every 100 to 110 ms.
                    If tsCurrent.TotalMilliseconds - tsPrev.TotalMilliseconds >= 100.0 Then
                        SendTimeUpdate()
                        tsPrev = tsCurrent
                    End If
                Catch exAbort As ThreadAbortException
                    Exit Do
                Catch ex As Exception

                End Try
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UpdateThread()
        Try
            Do
                Try
                    Thread.Sleep(DB_UPDATE_RATE)

                    Dim dtTime As Date
                    Dim dtDate As Date
                    Dim tsTotalTime As TimeSpan
                    Dim tsTimeoutTime As TimeSpan
                    Dim tsQuarterTime As TimeSpan
                    Dim gsGameState As GameState
                    Dim blnConnected As Boolean
                    Dim strSource As String

                    clsDbgTimeClock.GetTimeclockData(dtDate, dtTime, tsTotalTime, tsTimeoutTime, tsQuarterTime, _
                        gsGameState, blnConnected, strSource)

                    ' Same lock as SendTimeUpdate, so timers and snapshot fields change together.
                    SyncLock m_tTimeclockThread
                        ' Running passes True for total and quarter and False for timeout; Timeout
                        ' passes True for total and timeout and False for quarter; any other
                        ' state, including Idle and EndQuarter, passes False for all three.
                        Select Case gsGameState
                            Case GameState.Running
                                m_tsTotalTime.UpdateTimer(True, tsTotalTime, dtDate, dtTime)
                                m_tsTimeoutTime.UpdateTimer(False, tsTimeoutTime, dtDate, dtTime)
                                m_tsQuarterTime.UpdateTimer(True, tsQuarterTime, dtDate, dtTime)
                            Case GameState.Timeout
                                m_tsTotalTime.UpdateTimer(True, tsTotalTime, dtDate, dtTime)
                                m_tsTimeoutTime.UpdateTimer(True, tsTimeoutTime, dtDate, dtTime)
                                m_tsQuarterTime.UpdateTimer(False, tsQuarterTime, dtDate, dtTime)
                            Case Else
                                m_tsTotalTime.UpdateTimer(False, tsTotalTime, dtDate, dtTime)
                                m_tsTimeoutTime.UpdateTimer(False, tsTimeoutTime, dtDate, dtTime)
                                m_tsQuarterTime.UpdateTimer(False, tsQuarterTime, dtDate, dtTime)
                        End Select

                        m_gsValueGameState = gsGameState
                        m_blnConnected = blnConnected
                        m_strSource = strSource

                        ' WaitOne(0) in SendTimeUpdate consumes this without blocking and the
                        ' AutoResetEvent resets on success, so several reads between two ticks
                        ' still yield a single Heartbeat.
                        m_areUpdate.Set()
                    End SyncLock

                Catch exAbort As ThreadAbortException
                    Exit Do
                Catch ex As Exception
                End Try
            Loop
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SendTimeUpdate()
        If m_areUpdate.WaitOne(0) Then
            OnHeartbeat()
        End If

        SyncLock m_tTimeclockThread
            ' Connection and source are published before the times, so TimeUpdated handlers
            ' already see current Connected and Source values.
            OnConnectionState(m_blnConnected)
            OnSource(m_strSource)
            OnTimeReceived(m_tsTotalTime.Time, m_tsTimeoutTime.Time, m_tsQuarterTime.Time, m_gsValueGameState)
        End SyncLock
    End Sub
End Class
