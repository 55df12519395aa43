Option Explicit On
Option Strict On

Imports System.Threading

''' <summary>
''' Raises TimerExpire on its own thread every Timeout ms, or sooner on Trigger, while Enabled.
''' Handlers run on that thread, not the UI thread.
''' </summary>
Public Class clsPeriodicThreadTask
    Implements IDisposable

    '
    ' Member variables
    '
    Private m_blnDisposed As Boolean        ' This Object has been disposed already
    Private m_tThread As Thread             ' Thread
    Private m_intTimeout As Integer         ' Timeout, even if not triggered manually
    Private m_areTrigger As AutoResetEvent  ' Trigger to perform proactive check
    Private m_blnEnabled As Boolean = False ' Whether the thread is enabled or not

    '
    ' Events
    '
    Public Event TimerExpire(ByVal sender As Object, ByVal e As EventArgs)

    '
    ' Constructor / destructor
    '
    Public Sub New(ByVal intTimeout As Integer)

        ' Initialise data
        m_areTrigger = New AutoResetEvent(False)

        ' Set up thread
        m_tThread = New Thread(AddressOf ThreadProc)
        ' The thread is not marked as background, so it keeps the process alive until Dispose
        ' aborts it.
        m_tThread.Start()

        ' Set up timeout
        m_intTimeout = intTimeout

    End Sub
    Private Sub Destructor()

        ' Kill thread
        m_tThread.Abort()

        ' Wait for thread to be terminated
        m_tThread.Join(100)
        m_tThread = Nothing

    End Sub

    '
    ' Properties and methods
    '
    Public Property Timeout() As Integer
        Get
            Timeout = m_intTimeout
        End Get
        Set(ByVal intTimeout As Integer)
            m_intTimeout = intTimeout
        End Set
    End Property
    Public Property Enabled() As Boolean
        Get
            Enabled = m_blnEnabled
        End Get
        Set(ByVal blnEnabled As Boolean)
            m_blnEnabled = blnEnabled
        End Set
    End Property
    Public Sub Trigger()
        ' AutoResetEvent releases one wait, so several triggers before the next wait collapse into
        ' a single event.
        m_areTrigger.Set()
    End Sub

    '
    ' Thread procedure
    '
    Private Sub ThreadProc()

        ' Run loop
        While True
            Try

                ' Evaluate based on timeout / trigger
                While True
                    ' Returns on timeout or on trigger alike; both raise the event when enabled.
                    m_areTrigger.WaitOne(m_intTimeout)
                    ' Disabling only suppresses the event; the thread keeps waking.
                    If m_blnEnabled Then
                        RaiseEvent TimerExpire(Me, EventArgs.Empty)
                    End If
                End While

            Catch ex As Threading.ThreadAbortException
                ' This means the thread is about to be killed
                Exit While
            Catch ex As Exception
                ' An abort raised inside an event handler may arrive wrapped. Any other exception
                ' is swallowed and the loop starts waiting again.
                If Not (ex.InnerException Is Nothing) Then
                    If TypeOf ex.InnerException Is Threading.ThreadAbortException Then
                        ' This is normal when the thread is being killed
                        Exit While
                    End If
                End If
            End Try

        End While

    End Sub

    '
    ' Dispose
    '
    Public Sub Dispose() Implements IDisposable.Dispose

        If m_blnDisposed = False Then
            ' The flag is set first so that repeated Dispose calls abort the thread only once.
            m_blnDisposed = True
            Destructor()
        End If
        GC.SuppressFinalize(Me)

    End Sub

End Class
