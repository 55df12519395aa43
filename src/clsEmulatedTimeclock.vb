' Emulates the timeclock in software. A worker thread wakes every 10 ms and, for each 100 ms of
' stopwatch time, applies a 100 ms step through TimeUpdate. TimeUpdate moves the times according
' to the game state and reports them through OnTimeReceived. The command methods change state from
' other threads, and they and TimeUpdate all lock on the thread object, so state and times change
' together. CommandAdjust sends any step down the same path as a tick.
Partial Public Class clsEmulatedTimeclock
    Inherits clsTimeclockInterface

    Private m_tsValueTotalTime As TimeSpan
    Private m_tsValueTimeoutTime As TimeSpan
    Private m_tsValueQuarterTime As TimeSpan
    Private m_gsValueGameState As GameState
    ''' <summary>
    ''' Also the lock object guarding the four values above.
    ''' </summary>
    Private m_tTimeclockThread As Threading.Thread
    Private m_swTimer As Stopwatch

    ''' <summary>
    ''' Starts Idle with a full quarter from Settings.QuarterTime and starts its 100 ms thread.
    ''' </summary>
    Public Sub New()
        m_gsValueGameState = GameState.Idle
        m_tsValueQuarterTime = Settings.QuarterTime
        SetState(TimeSpan.Zero, TimeSpan.Zero, m_tsValueQuarterTime, GameState.Idle, True, "Internal")
        m_tTimeclockThread = New Threading.Thread(AddressOf TimeclockThread)
        m_tTimeclockThread.Start()
    End Sub

    Protected Overrides Sub Destructor()
        ' Abort raises ThreadAbortException in the worker, whose handler leaves the loop; Join
        ' then waits at most 100 ms for it to finish.
        m_tTimeclockThread.Abort()
        m_tTimeclockThread.Join(100)
        m_tTimeclockThread = Nothing
    End Sub

    Public Sub CommandRun()
        SyncLock m_tTimeclockThread
            ' EndQuarter is left only through CommandUpdate or CommandReset.
            If m_gsValueGameState <> GameState.EndQuarter Then m_gsValueGameState = GameState.Running
        End SyncLock
    End Sub

    Public Sub CommandTimeout()
        SyncLock m_tTimeclockThread
            If m_gsValueGameState <> GameState.EndQuarter Then m_gsValueGameState = GameState.Timeout
        End SyncLock
    End Sub

    Public Sub CommandUpdate(ByVal gsGameState As GameState, ByVal tsTotalTime As TimeSpan, ByVal tsTimeoutTime As TimeSpan, ByVal tsQuarterTime As TimeSpan)
        SyncLock m_tTimeclockThread
            ' Values are stored without checks and are reported only when the next tick or
            ' adjustment runs TimeUpdate.
            m_gsValueGameState = gsGameState
            m_tsValueTotalTime = tsTotalTime
            m_tsValueTimeoutTime = tsTimeoutTime
            m_tsValueQuarterTime = tsQuarterTime
        End SyncLock
    End Sub

    Public Sub CommandAdjust(ByVal tsTime As TimeSpan)
        TimeUpdate(tsTime)
    End Sub

    ''' <summary>
    ''' Quarter ended: back to Idle with total and timeout zero and a full quarter, reported on the
    ''' next tick.
    ''' </summary>
    Public Sub CommandReset()
        CommandUpdate(GameState.Idle, TimeSpan.Zero, TimeSpan.Zero, Settings.QuarterTime)
    End Sub

    ''' <summary>
    ''' Running moves the total on and the quarter down, ending the quarter at zero; Timeout moves
    ''' the total and the timeout. Idle and EndQuarter hold. The values are reported after the lock.
    ''' </summary>
    Private Sub TimeUpdate(ByVal tsTime As TimeSpan)
        Dim tsTotal, tsTimeout, tsQuarter As TimeSpan
        Dim gsState As GameState
        SyncLock m_tTimeclockThread
            Select Case m_gsValueGameState
                Case GameState.Running
                    m_tsValueTotalTime += tsTime
                    m_tsValueQuarterTime -= tsTime
                    ' With 0:30 left, a 1:00 step clamps the quarter to zero and ends it.
                    If m_tsValueQuarterTime <= TimeSpan.Zero Then
                        m_tsValueQuarterTime = TimeSpan.Zero
                        m_gsValueGameState = GameState.EndQuarter
                    End If
                Case GameState.Timeout
                    m_tsValueTotalTime += tsTime
                    m_tsValueTimeoutTime += tsTime
            End Select
            ' The snapshot is taken under the lock, and the event is raised after release so
            ' handlers never run while holding it.
            tsTotal = m_tsValueTotalTime
            tsTimeout = m_tsValueTimeoutTime
            tsQuarter = m_tsValueQuarterTime
            gsState = m_gsValueGameState
        End SyncLock
        OnTimeReceived(tsTotal, tsTimeout, tsQuarter, gsState)
    End Sub

    Private Sub TimeclockThread()
        ' Time already applied. It moves in fixed 100 ms steps rather than jumping to Elapsed, so
        ' late wakeups lose no time.
        Dim tsPrevious As TimeSpan

        m_swTimer = New Stopwatch
        m_swTimer.Start()

        Try
            Do While True
                Try
                    Threading.Thread.Sleep(10)

                    ' One step per wake: with Elapsed at 350 ms and tsPrevious at 100 ms, this
                    ' wake reaches 200 ms and the next reaches 300 ms.
                    If m_swTimer.Elapsed.TotalMilliseconds >= tsPrevious.TotalMilliseconds + 100 Then
                        TimeUpdate(New TimeSpan(0, 0, 0, 0, 100))
                        tsPrevious += New TimeSpan(0, 0, 0, 0, 100)
                    End If
                Catch ex As Threading.ThreadAbortException
                    ' Only an abort ends the loop; other exceptions are swallowed and the next
                    ' wake carries on.
                    Exit Do
                Catch ex As Exception

                End Try
            Loop
        Catch ex As Exception

        End Try
    End Sub
End Class
