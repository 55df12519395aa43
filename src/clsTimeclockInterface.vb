' Base for time clock sources: holds the last published total, timeout and quarter times, game
' state, connection flag and source, and raises events when derived classes report changes.
' Derived classes seed the values with SetState, which raises nothing, then push new values
' through OnTimeReceived, OnConnectionState and OnSource. Each of these raises its event only when
' the value differs, while OnHeartbeat always raises. Shared helpers convert times to and from
' "MM:SS.t" text and game states to and from names. Dispose runs the overridable Destructor once.
Option Strict On
Option Explicit On

Public MustInherit Class clsTimeclockInterface
    Implements IDisposable

    ''' <summary>
    ''' Set on the first Dispose so later calls skip Destructor.
    ''' </summary>
    Private m_blnDisposed As Boolean
    Private m_tsValueTotalTime As TimeSpan
    Private m_tsValueTimeoutTime As TimeSpan
    Private m_tsValueQuarterTime As TimeSpan
    Private m_gsValueGameState As GameState
    Private m_blnConnected As Boolean = False
    Private m_strSource As String

    Public Event TimeUpdated(ByVal tsTotalTime As TimeSpan, ByVal tsTimeoutTime As TimeSpan, ByVal tsQuarterTime As TimeSpan, ByVal gsGameState As GameState)
    Public Event Heartbeat()
    Public Event Connect()
    Public Event Disconnect()
    Public Event SourceChanged()

    ''' <summary>
    ''' Cleanup hook for derived classes, reached only through the first Dispose.
    ''' </summary>
    Protected Overridable Sub Destructor()
        'Empty destructor to be overridden by derived classes
    End Sub

    Public ReadOnly Property Total() As TimeSpan
        Get
            Return m_tsValueTotalTime
        End Get
    End Property

    Public ReadOnly Property Timeout() As TimeSpan
        Get
            Return m_tsValueTimeoutTime
        End Get
    End Property

    Public ReadOnly Property Quarter() As TimeSpan
        Get
            Return m_tsValueQuarterTime
        End Get
    End Property

    Public ReadOnly Property State() As GameState
        Get
            Return m_gsValueGameState
        End Get
    End Property

    Public ReadOnly Property Connected() As Boolean
        Get
            Return m_blnConnected
        End Get
    End Property

    Public ReadOnly Property Source() As String
        Get
            Return m_strSource
        End Get
    End Property

    ''' <summary>
    ''' Reads fixed positions: minutes at 0-1, seconds at 3-4, tenths at 6; e.g. "02:35.4" gives
    ''' 2*60 + 35 + 4/10 = 155.4 s. Shorter text makes Substring throw, and non-digits make
    ''' Integer.Parse throw.
    ''' </summary>
    Public Shared Function DecodeTime(ByVal strTime As String) As TimeSpan
        Dim tsTime As TimeSpan = TimeSpan.FromSeconds(Integer.Parse(strTime.Substring(0, 2)) * 60 + _
            Integer.Parse(strTime.Substring(3, 2)) + Integer.Parse(strTime.Substring(6, 1)) / 10.0)
        Return tsTime
    End Function

    ''' <summary>
    ''' Minutes come from the whole TotalMinutes, so they do not wrap at 60, and only tenths are
    ''' kept; e.g. 155.47 s gives Int(2.59) = 2 as "02", Seconds 35, Milliseconds 470\100 = 4, so
    ''' "02:35.4", which DecodeTime reads back as 155.4 s.
    ''' </summary>
    Public Shared Function EncodeTime(ByVal tsTime As TimeSpan) As String
        Dim strTime As String = _
            Int(tsTime.TotalMinutes).ToString("0#") & ":" & _
            tsTime.Seconds.ToString("0#") & "." & _
            tsTime.Milliseconds \ 100

        Return strTime
    End Function

    ''' <summary>
    ''' Matching ignores case, and unknown text falls back to Idle instead of throwing.
    ''' </summary>
    Public Shared Function DecodeState(ByVal strState As String) As GameState
        Select Case strState.ToLower()
            Case "idle"
                Return GameState.Idle
            Case "running"
                Return GameState.Running
            Case "timeout"
                Return GameState.Timeout
            Case "endquarter"
                Return GameState.EndQuarter
            Case Else
                Return GameState.Idle
        End Select
    End Function

    ''' <summary>
    ''' Yields the enum member name, e.g. "EndQuarter", which DecodeState accepts after lowercasing,
    ''' so the two round-trip.
    ''' </summary>
    Public Shared Function EncodeState(ByVal gsState As GameState) As String
        Return gsState.ToString()
    End Function

    Protected Sub OnTimeReceived(ByVal tsTotalTime As TimeSpan, ByVal tsTimeoutTime As TimeSpan, ByVal tsQuarterTime As TimeSpan, _
            ByVal gsGameState As GameState)
        ' All four values are compared together so one event carries a consistent set; nothing
        ' fires when nothing changed, so callers may call this on every tick.
        If m_tsValueTotalTime <> tsTotalTime OrElse m_tsValueTimeoutTime <> tsTimeoutTime OrElse _
        m_tsValueQuarterTime <> tsQuarterTime OrElse m_gsValueGameState <> gsGameState Then
            'Store time and fire event
            m_tsValueTotalTime = tsTotalTime
            m_tsValueTimeoutTime = tsTimeoutTime
            m_tsValueQuarterTime = tsQuarterTime
            m_gsValueGameState = gsGameState
            Try
                ' Fields are stored before raising, so handlers reading the properties see the new
                ' values; handler errors are swallowed so a subscriber cannot stop the caller's
                ' loop, but thread aborts are rethrown so the owning thread can still stop.
                RaiseEvent TimeUpdated(m_tsValueTotalTime, m_tsValueTimeoutTime, m_tsValueQuarterTime, m_gsValueGameState)
            Catch ex As Threading.ThreadAbortException
                Throw
            Catch ex As Exception

            End Try
        End If
    End Sub

    Protected Sub OnHeartbeat()
        Try
            RaiseEvent Heartbeat()
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

        End Try
    End Sub

    Protected Sub OnConnectionState(ByVal blnConnected As Boolean)
        ' Fires only on a transition: Connect when it becomes True, Disconnect when it becomes
        ' False.
        If blnConnected <> m_blnConnected Then
            m_blnConnected = blnConnected
            If blnConnected Then
                Try
                    RaiseEvent Connect()
                Catch ex As Exception

                End Try
            Else
                Try
                    RaiseEvent Disconnect()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Protected Sub OnSource(ByVal strSource As String)
        If m_strSource <> strSource Then
            ' Stored before raising, so SourceChanged handlers read the new Source.
            m_strSource = strSource
            RaiseEvent SourceChanged()
        End If
    End Sub

    ''' <summary>
    ''' Replaces all values without raising any event; constructors use it to seed the starting
    ''' snapshot.
    ''' </summary>
    Protected Overridable Sub SetState(ByVal tsTotalTime As TimeSpan, ByVal tsTimeoutTime As TimeSpan, ByVal tsQuarterTime As TimeSpan, _
    ByVal gsGameState As GameState, ByVal blnConnected As Boolean, ByVal strSource As String)
        m_tsValueTotalTime = tsTotalTime
        m_tsValueTimeoutTime = tsTimeoutTime
        m_tsValueQuarterTime = tsQuarterTime
        m_gsValueGameState = gsGameState
        m_blnConnected = blnConnected
        m_strSource = strSource
    End Sub

    Public Sub Dispose() Implements System.IDisposable.Dispose
        If Not m_blnDisposed Then
            m_blnDisposed = True
            Destructor()
        End If
        GC.SuppressFinalize(Me)
    End Sub
End Class
