' Off-screen drawing buffer: callers draw on Canvas, which paints into a private bitmap, then call
' Flip to copy that bitmap onto a target Graphics in one step. Resize replaces the bitmap and its
' Graphics together, and Dispose releases both. Canvas is Nothing whenever no bitmap of positive
' size exists.
Option Explicit On
Option Strict On

Public Class clsDoubleBuffer
    Implements IDisposable

    Private m_bmpBackBuffer As Bitmap
    Private m_gCanvas As Graphics

    Private m_blnDisposed As Boolean

    Public ReadOnly Property Canvas() As Graphics
        Get
            Return m_gCanvas
        End Get
    End Property
    ''' <summary>
    ''' False when either requested dimension was zero or negative, or when creating the bitmap
    ''' threw, so callers should check it before drawing on Canvas.
    ''' </summary>
    Public ReadOnly Property BufferValid() As Boolean
        Get
            Return (Not m_gCanvas Is Nothing)
        End Get
    End Property

    Public Sub New(ByVal intWidth As Integer, ByVal intHeight As Integer)
        Try
            If intWidth > 0 AndAlso intHeight > 0 Then
                m_bmpBackBuffer = New Bitmap(intWidth, intHeight)
                m_gCanvas = Graphics.FromImage(m_bmpBackBuffer)
                m_gCanvas.Clear(Color.Black)
            End If
        Catch
        End Try
    End Sub
    Public Sub Resize(ByVal intWidth As Integer, ByVal intHeight As Integer)
        Try
            If Not m_gCanvas Is Nothing Then m_gCanvas.Dispose()
            If Not m_bmpBackBuffer Is Nothing Then m_bmpBackBuffer.Dispose()
            ' Clearing the fields before allocating means a zero size or a failed allocation
            ' leaves Nothing rather than disposed objects.
            m_gCanvas = Nothing
            m_bmpBackBuffer = Nothing
            If intWidth > 0 AndAlso intHeight > 0 Then
                m_bmpBackBuffer = New Bitmap(intWidth, intHeight)
                m_gCanvas = Graphics.FromImage(m_bmpBackBuffer)
                m_gCanvas.Clear(Color.Black)
            End If
        Catch
        End Try
    End Sub
    Public Sub Flip(ByVal gCanvas As Graphics)
        Try
            If Not m_gCanvas Is Nothing AndAlso Not m_bmpBackBuffer Is Nothing Then
                gCanvas.Flush()
                gCanvas.DrawImageUnscaled(m_bmpBackBuffer, 0, 0)
            End If
        Catch
        End Try
    End Sub
    Private Sub Destructor()
        Try
            If Not m_gCanvas Is Nothing Then m_gCanvas.Dispose()
            If Not m_bmpBackBuffer Is Nothing Then m_bmpBackBuffer.Dispose()
        Catch
        End Try
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not m_blnDisposed Then
            ' The flag makes repeated Dispose calls release the objects only once.
            m_blnDisposed = True
            Destructor()
        End If
        GC.SuppressFinalize(Me)
    End Sub
End Class
