' Runs control animations on a background thread and applies every change on the owning form's UI
' thread. Callers queue animation objects with AddAnimation, which stores them in a locked shared
' list and signals an event that wakes the worker. The worker measures elapsed seconds with a
' Stopwatch. Through Form.Invoke it calls each animation's StartAnimation once and DoAnimation
' with the time step, then EndAnimation once the animation's time has run out, and finally removes
' the finished entries. Subclasses move or resize a control linearly or with easing, or switch
' Visible or Enabled at the start or the end.
Imports System.Threading
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Diagnostics

Public Class clsAnimation
    Implements IDisposable

    ''' <summary>
    ''' Holds the shared timing state for one animation: times are in seconds, and AnimationRatio
    ''' runs from 0 to 1 over AnimationLength.
    ''' </summary>
    Public MustInherit Class AnimationBase
        Friend Control As Control
        Friend AnimationLength As Single
        Friend AnimationTimer As Single
        Friend AnimationRatio As Single
        Friend AnimationBegun As Boolean

        ''' <summary>
        ''' The base step only advances the clock, so the Visible and Enabled subclasses use their
        ''' length as the delay before EndAnimation.
        ''' </summary>
        Friend Overridable Sub DoAnimation(ByVal sngTimeDelta As Single)
            Call UpdateTiming(sngTimeDelta)
        End Sub

        Friend Overridable Sub StartAnimation()
        End Sub
        Friend Overridable Sub EndAnimation()
        End Sub

        Protected Sub New(ByVal cControl As Control, ByVal sngAnimationLength As Single)
            Me.Control = cControl
            Me.AnimationTimer = 0
            Me.AnimationRatio = 0
            Me.AnimationLength = sngAnimationLength
            Me.AnimationBegun = False
        End Sub

        ''' <summary>
        ''' Adds the step while the timer is below the length and returns True when a frame should
        ''' be applied. The last step is clamped so the ratio lands exactly on 1. Example: length
        ''' 0.5, timer 0.4, step 0.2 gives 0.6, which is clamped to 0.5 with ratio 1; the next call
        ''' returns False. A zero length returns False at once.
        ''' </summary>
        Protected Function UpdateTiming(ByVal sngTimeDelta As Single)
            If (Me.AnimationTimer < Me.AnimationLength) Then
                Me.AnimationTimer += sngTimeDelta
                Me.AnimationRatio = (Me.AnimationTimer / Me.AnimationLength)
                If (Me.AnimationTimer > Me.AnimationLength) Then
                    Me.AnimationTimer = Me.AnimationLength
                    Me.AnimationRatio = 1
                End If
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Linear blend: going from 10 to 30 at ratio 0.25 gives 10*0.75 + 30*0.25 = 15.
        ''' </summary>
        Protected Function Tween(ByVal sngStart As Single, ByVal sngEnd As Single) As Single
            Return ((sngStart * (1 - Me.AnimationRatio)) + (sngEnd * Me.AnimationRatio))
        End Function

        Protected Function Ease(ByVal sngStart As Single, ByVal sngEnd As Single) As Single
            ' Cosine easing slows the start and the end: ratio 0.25 maps to (1 - cos(0.25π))/2 ≈
            ' 0.146, so going from 10 to 30 gives about 12.9 instead of 15.
            Dim sngRatio As Single = ((1 - (Math.Cos(Me.AnimationRatio * Math.PI))) / 2)
            Return ((sngStart * (1 - sngRatio)) + (sngEnd * sngRatio))
        End Function
    End Class

    Public Class LocationTween
        Inherits AnimationBase

        Public Sub New(ByVal cControl As Control, ByVal ptLocationFrom As Point, ByVal ptLocationTo As Point, ByVal sngAnimationLength As Single)
            MyBase.New(cControl, sngAnimationLength)
            Me.LocationFrom = ptLocationFrom
            Me.LocationTo = ptLocationTo
        End Sub

        Friend LocationFrom As Point
        Friend LocationTo As Point

        Friend Overrides Sub DoAnimation(ByVal sngTimeDelta As Single)
            If (Me.UpdateTiming(sngTimeDelta)) Then
                ' Runs only while UpdateTiming reports progress, so a finished tween stops writing
                ' Location; the Single results are converted to Integer for the Point.
                Me.Control.Location = New Point(Me.Tween(Me.LocationFrom.X, Me.LocationTo.X), Me.Tween(Me.LocationFrom.Y, Me.LocationTo.Y))
            End If
        End Sub
    End Class

    Public Class LocationEase
        Inherits AnimationBase

        Public Sub New(ByVal cControl As Control, ByVal ptLocationFrom As Point, ByVal ptLocationTo As Point, ByVal sngAnimationLength As Single)
            MyBase.New(cControl, sngAnimationLength)
            Me.LocationFrom = ptLocationFrom
            Me.LocationTo = ptLocationTo
        End Sub

        Friend LocationFrom As Point
        Friend LocationTo As Point

        Friend Overrides Sub DoAnimation(ByVal sngTimeDelta As Single)
            If (Me.UpdateTiming(sngTimeDelta)) Then
                Me.Control.Location = New Point(Me.Ease(Me.LocationFrom.X, Me.LocationTo.X), Me.Ease(Me.LocationFrom.Y, Me.LocationTo.Y))
            End If
        End Sub
    End Class

    Public Class SizeTween
        Inherits AnimationBase

        Public Sub New(ByVal cControl As Control, ByVal szSizeFrom As Size, ByVal szSizeTo As Size, ByVal sngAnimationLength As Single)
            MyBase.New(cControl, sngAnimationLength)
            Me.SizeFrom = szSizeFrom
            Me.SizeTo = szSizeTo
        End Sub

        Friend SizeFrom As Size
        Friend SizeTo As Size

        Friend Overrides Sub DoAnimation(ByVal sngTimeDelta As Single)
            If (Me.UpdateTiming(sngTimeDelta)) Then
                Me.Control.Size = New Size(Me.Tween(Me.SizeFrom.Width, Me.SizeTo.Width), Me.Tween(Me.SizeFrom.Height, Me.SizeTo.Height))
            End If
        End Sub
    End Class

    Public Class SizeEase
        Inherits AnimationBase

        Public Sub New(ByVal cControl As Control, ByVal szSizeFrom As Size, ByVal szSizeTo As Size, ByVal sngAnimationLength As Single)
            MyBase.New(cControl, sngAnimationLength)
            Me.SizeFrom = szSizeFrom
            Me.SizeTo = szSizeTo
        End Sub

        Friend SizeFrom As Size
        Friend SizeTo As Size

        Friend Overrides Sub DoAnimation(ByVal sngTimeDelta As Single)
            If (Me.UpdateTiming(sngTimeDelta)) Then
                Me.Control.Size = New Size(Me.Ease(Me.SizeFrom.Width, Me.SizeTo.Width), Me.Ease(Me.SizeFrom.Height, Me.SizeTo.Height))
            End If
        End Sub
    End Class

    Public Class SetVisibility
        Inherits AnimationBase

        Public Sub New(ByVal cControl As Control, ByVal blnVisibility As Boolean, ByVal sngAnimationLength As Single)
            MyBase.New(cControl, sngAnimationLength)
            Me.m_blnVisibility = blnVisibility
        End Sub

        Friend m_blnVisibility As Boolean

        Friend Overrides Sub StartAnimation()
            Me.Control.Visible = Me.m_blnVisibility
        End Sub
    End Class
    Public Class SetVisibilityAtEnd
        Inherits AnimationBase

        Public Sub New(ByVal cControl As Control, ByVal blnVisibility As Boolean, ByVal sngAnimationLength As Single)
            MyBase.New(cControl, sngAnimationLength)
            Me.m_blnVisibility = blnVisibility
        End Sub

        Friend m_blnVisibility As Boolean

        Friend Overrides Sub EndAnimation()
            ' Applied only after AnimationLength seconds have passed, when the worker ends and
            ' removes the animation.
            Me.Control.Visible = Me.m_blnVisibility
        End Sub
    End Class

    Public Class SetEnable
        Inherits AnimationBase

        Public Sub New(ByVal cControl As Control, ByVal blnEnable As Boolean, ByVal sngAnimationLength As Single)
            MyBase.New(cControl, sngAnimationLength)
            Me.m_blnEnable = blnEnable
        End Sub

        Friend m_blnEnable As Boolean

        Friend Overrides Sub StartAnimation()
            Me.Control.Enabled = Me.m_blnEnable
        End Sub
    End Class

    Public Class SetEnableAtEnd
        Inherits AnimationBase

        Public Sub New(ByVal cControl As Control, ByVal blnEnable As Boolean, ByVal sngAnimationLength As Single)
            MyBase.New(cControl, sngAnimationLength)
            Me.m_blnEnable = blnEnable
        End Sub

        Friend m_blnEnable As Boolean

        Friend Overrides Sub EndAnimation()
            Me.Control.Enabled = Me.m_blnEnable
        End Sub
    End Class

    Private m_blnDisposed As Boolean

    Private m_frmForm As Form
    ''' <summary>
    ''' Shared between callers and the worker thread; every change and enumeration happens under
    ''' SyncLock on the list itself.
    ''' </summary>
    Private m_lstAnimations As New List(Of AnimationBase)
    Private m_areTrigger As New AutoResetEvent(False)
    Private m_tAnimateThread As New Thread(AddressOf Me.AnimateThread)

    Public Sub New(ByVal frmForm As Form)
        m_frmForm = frmForm
        ' The worker starts immediately and blocks on the event until the first AddAnimation.
        m_tAnimateThread.Start()
    End Sub

    Private Sub Destructor()
        If (Me.m_tAnimateThread IsNot Nothing) Then
            Try
                ' Abort raises ThreadAbortException inside AnimateThread, whose handler leaves the
                ' outer loop; Join then waits at most one second for the thread to end.
                Me.m_tAnimateThread.Abort()
                Me.m_tAnimateThread.Join(1000)
            Catch
            End Try
            Me.m_tAnimateThread = Nothing
        End If
    End Sub

    Private Sub AnimateThread()
        Dim lstFinished As New List(Of AnimationBase)
        Dim lstAnimating As New List(Of AnimationBase)
        Dim asAnimation As AnimationBase
        Dim lngPreviousTimer As Long
        Dim lngCurrentTimer As Long
        Dim sngTimeDelta As Single
        Dim swTimer As New Stopwatch

        Do
            Try
                Me.m_areTrigger.WaitOne()
                ' Restarting after the wait keeps idle time out of the first time step, which is
                ' measured from zero.
                swTimer.Restart()
                lngPreviousTimer = 0

                Do While (Me.m_lstAnimations.Count > 0)
                    ' Finished entries and a snapshot of the list are taken under the lock, while
                    ' the Invoke calls below run outside it. A UI-thread caller blocked in
                    ' AddAnimation would otherwise deadlock with Invoke, which waits for the UI
                    ' thread.
                    SyncLock Me.m_lstAnimations
                        For Each asAnimation In Me.m_lstAnimations
                            ' An animation counts as finished only after an earlier pass has moved
                            ' its timer to the end, so its final frame is applied before
                            ' EndAnimation runs on the next pass.
                            If (asAnimation.AnimationTimer >= asAnimation.AnimationLength) Then
                                lstFinished.Add(asAnimation)
                            End If
                        Next asAnimation

                        For Each asAnimation In Me.m_lstAnimations
                            lstAnimating.Add(asAnimation)
                        Next asAnimation

                        lngCurrentTimer = swTimer.ElapsedMilliseconds
                        ' Milliseconds since the previous pass are converted to seconds; for
                        ' example, 1016 - 1000 gives 0.016.
                        sngTimeDelta = (CSng((lngCurrentTimer - lngPreviousTimer)) / 1000)
                        lngPreviousTimer = lngCurrentTimer
                    End SyncLock

                    For Each asAnimation In lstAnimating
                        ' The flag is set after StartAnimation returns, so each animation starts
                        ' exactly once.
                        If (Not asAnimation.AnimationBegun) Then
                            Me.m_frmForm.Invoke(New MethodInvoker(AddressOf asAnimation.StartAnimation))
                            asAnimation.AnimationBegun = True
                        End If
                        ' Finished animations are stepped once more here, which changes nothing
                        ' because UpdateTiming returns False.
                        Me.m_frmForm.Invoke(New clsAnimation.DoAnimationDelegate(AddressOf asAnimation.DoAnimation), New Object() {sngTimeDelta})
                    Next asAnimation
                    lstAnimating.Clear()

                    For Each asAnimation In lstFinished
                        Me.m_frmForm.Invoke(New MethodInvoker(AddressOf asAnimation.EndAnimation))
                    Next asAnimation
                    SyncLock Me.m_lstAnimations
                        For Each asAnimation In lstFinished
                            Me.m_lstAnimations.Remove(asAnimation)
                        Next asAnimation
                    End SyncLock
                    lstFinished.Clear()
                Loop
            Catch tae As ThreadAbortException
                Exit Do
            Catch ex As Exception
                ' After any other error, the working lists are cleared and the worker waits again,
                ' so the remaining animations resume only when the next AddAnimation signals the
                ' event.
                lstAnimating.Clear()
                lstFinished.Clear()
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Adds an animation after dropping any queued animation of the same class on the same control,
    ''' so a new move replaces an old one. Animations of different classes on one control, such as a
    ''' tween and an ease, are kept together.
    ''' </summary>
    Public Sub AddAnimation(ByVal asAnimation As AnimationBase)
        Dim lstRemove As New List(Of AnimationBase)
        SyncLock Me.m_lstAnimations
            For Each asCheck As AnimationBase In Me.m_lstAnimations
                'Same Animation (object being animated, and animation type)
                If ((asCheck.Control Is asAnimation.Control) AndAlso (asCheck.GetType = asAnimation.GetType)) Then
                    lstRemove.Add(asCheck)
                End If
            Next asCheck

            ' Removal happens in a second loop because changing the list inside its own For Each
            ' would throw.
            For Each asCheck As AnimationBase In lstRemove
                Me.m_lstAnimations.Remove(asCheck)
            Next asCheck

            Me.m_lstAnimations.Add(asAnimation)
        End SyncLock

        ' Signalled after the lock is released. If the worker is already looping, the pending
        ' signal only makes it run one extra empty check once the list empties.
        Me.m_areTrigger.Set()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If (Not (Me.m_blnDisposed)) Then
            Me.Destructor()
            Me.m_blnDisposed = True
        End If
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Matches DoAnimation(Single) so that Invoke can pass the time step as its only argument.
    ''' </summary>
    Private Delegate Sub DoAnimationDelegate(ByVal sngTimeDelta As Single)

End Class
