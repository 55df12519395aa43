''' <summary>
''' Keeps a clock that counts up, or down when Reverse is set, by pairing a Stopwatch with an
''' offset. Time returns elapsed minus offset when counting up, or offset minus elapsed when
''' counting down. UpdateTimer and Reset set the offset so that Time matches a given value. While
''' running, UpdateTimer also adds the delay between two supplied timestamps. Running, Time,
''' UpdateTimer and Reset all lock on the stopwatch.
''' </summary>
Public Class clsTimeSync
    Private m_swStopwatch As New Stopwatch()
    Private m_tsTimeOffset As TimeSpan
    Private m_blnStopwatchRunning As Boolean
    Private m_blnReverse As Boolean

    Public Sub New()
        ' MinValue for both timestamps makes their difference zero, so no delay is added.
        MyClass.New(False, False, TimeSpan.Zero, DateTime.MinValue, DateTime.MinValue)
    End Sub

    Public Sub New(ByVal blnReverse As Boolean)
        MyClass.New(blnReverse, False, TimeSpan.Zero, DateTime.MinValue, DateTime.MinValue)
    End Sub

    Public Sub New(ByVal tsTime As TimeSpan)
        MyClass.New(False, False, tsTime, DateTime.MinValue, DateTime.MinValue)
    End Sub

    Public Sub New(ByVal blnRunning As Boolean, ByVal tsTime As TimeSpan)
        MyClass.New(False, blnRunning, tsTime, DateTime.MinValue, DateTime.MinValue)
    End Sub

    Public Sub New(ByVal blnReverse As Boolean, ByVal blnRunning As Boolean, ByVal tsTime As TimeSpan)
        MyClass.New(blnReverse, blnRunning, tsTime, DateTime.MinValue, DateTime.MinValue)
    End Sub

    Public Sub New(ByVal blnRunning As Boolean, ByVal tsTime As TimeSpan, ByVal dUpdateTime As DateTime, ByVal dCurrentTime As DateTime)
        MyClass.New(False, blnRunning, tsTime, dUpdateTime, dCurrentTime)
    End Sub

    Public Sub New(ByVal blnReverse As Boolean, ByVal blnRunning As Boolean, ByVal tsTime As TimeSpan, ByVal dUpdateTime As DateTime, ByVal dCurrentTime As Date)
        ' The running flag is still False here, so UpdateTimer below records the running state.
        If (blnRunning) Then m_swStopwatch.Start()
        m_blnReverse = blnReverse
        UpdateTimer(blnRunning, tsTime, dUpdateTime, dCurrentTime)
    End Sub

    Public Property Running() As Boolean
        Get
            SyncLock m_swStopwatch
                Return m_blnStopwatchRunning
            End SyncLock
        End Get
        Set(ByVal blnValue As Boolean)
            SyncLock m_swStopwatch
                If (blnValue <> m_blnStopwatchRunning) Then
                    If (blnValue) Then
                        m_swStopwatch.Start()
                    Else
                        ' Stop only pauses: elapsed time is kept, so Time freezes and later
                        ' resumes from the same value.
                        m_swStopwatch.Stop()
                    End If
                    m_blnStopwatchRunning = blnValue
                End If
            End SyncLock
        End Set
    End Property

    Public ReadOnly Property Reverse() As Boolean
        Get
            Return m_blnReverse
        End Get
    End Property

    Public ReadOnly Property Time() As TimeSpan
        Get
            SyncLock m_swStopwatch
                Dim tsTimeOut As TimeSpan

                If (Not (m_blnReverse)) Then
                    tsTimeOut = m_swStopwatch.Elapsed - m_tsTimeOffset
                    If (tsTimeOut < TimeSpan.Zero) Then tsTimeOut = TimeSpan.Zero
                    Return tsTimeOut
                Else
                    tsTimeOut = m_tsTimeOffset - m_swStopwatch.Elapsed
                    ' Clamping holds a countdown at zero once it runs out.
                    If (tsTimeOut < TimeSpan.Zero) Then tsTimeOut = TimeSpan.Zero
                    Return tsTimeOut
                End If
            End SyncLock
        End Get
    End Property

    Public Sub UpdateTimer(ByVal blnRunning As Boolean, ByVal tsTime As TimeSpan, ByVal dUpdateTime As DateTime, ByVal dCurrentTime As DateTime)
        SyncLock m_swStopwatch
            If (blnRunning <> m_blnStopwatchRunning) Then
                If (blnRunning) Then
                    m_swStopwatch.Start()
                Else
                    m_swStopwatch.Stop()
                    ' Unlike the Running setter, stopping here also zeroes the stopwatch, and the
                    ' offset below is computed from that zero.
                    m_swStopwatch.Reset()
                End If
                m_blnStopwatchRunning = blnRunning
            End If

            Dim tsTimeDifference As TimeSpan
            tsTimeDifference = (dCurrentTime - dUpdateTime)
            ' The difference is the delay since the time value was taken; one hour or more is
            ' treated as zero.
            If (tsTimeDifference >= TimeSpan.FromHours(1)) Then tsTimeDifference = TimeSpan.Zero

            If (blnRunning) Then
                If (Not (m_blnReverse)) Then
                    ' Example counting up: elapsed 10 s, time 30 s and delay 2 s give an offset of
                    ' -22 s, so Time reads 10 - (-22) = 32 s. Counting down, the same values give
                    ' an offset of 38 s and a Time of 28 s, with the delay subtracted.
                    m_tsTimeOffset = m_swStopwatch.Elapsed - (tsTime + tsTimeDifference)
                Else
                    m_tsTimeOffset = m_swStopwatch.Elapsed + (tsTime - tsTimeDifference)
                End If
            Else
                ' While stopped, no delay is applied, and Time equals tsTime until the clock runs.
                If (Not (m_blnReverse)) Then
                    m_tsTimeOffset = m_swStopwatch.Elapsed - tsTime
                Else
                    m_tsTimeOffset = m_swStopwatch.Elapsed + tsTime
                End If
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Works like UpdateTimer but without the timestamp delay.
    ''' </summary>
    Public Sub Reset(ByVal blnRunning As Boolean, ByVal tsTime As TimeSpan)
        SyncLock m_swStopwatch
            If (blnRunning <> m_blnStopwatchRunning) Then
                If (blnRunning) Then
                    m_swStopwatch.Start()
                Else
                    m_swStopwatch.Stop()
                    m_swStopwatch.Reset()
                End If
                m_blnStopwatchRunning = blnRunning
            End If

            If (Not (m_blnReverse)) Then
                m_tsTimeOffset = m_swStopwatch.Elapsed - tsTime
            Else
                m_tsTimeOffset = m_swStopwatch.Elapsed + tsTime
            End If
        End SyncLock
    End Sub
End Class
