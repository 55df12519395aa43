''' <summary>
''' Base for RFID readers. StartRead, StopRead and OneRead set the reading flags, and subclasses
''' extend these methods. Subclasses pass each received tag to OnTagRead, which raises TagRead only
''' while reading. For a single-shot read it clears both flags, so only the first tag is reported.
''' Dispose runs the overridable Destructor once, however often it is called.
''' </summary>
Public MustInherit Class clsRfidInterface
    Implements IDisposable

    Private m_blnDisposed As Boolean
    Protected m_blnIsReading As Boolean
    Protected m_blnSingleShotRead As Boolean

    Public Event TagRead(ByVal strTagData As String)

    Protected Overridable Sub Destructor()

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_blnDisposed = False Then
            m_blnDisposed = True
            Destructor()
        End If

        GC.SuppressFinalize(Me)
    End Sub

    Public Overridable Sub StartRead()
        m_blnIsReading = True
        m_blnSingleShotRead = False
    End Sub

    Public Overridable Sub StopRead()
        m_blnIsReading = False
        m_blnSingleShotRead = False
    End Sub

    Public Overridable Sub OneRead()
        m_blnIsReading = True
        m_blnSingleShotRead = True
    End Sub

    Protected Sub OnTagRead(ByVal strTagData As String)
        If m_blnIsReading = True Then
            If m_blnSingleShotRead Then
                m_blnIsReading = False
                m_blnSingleShotRead = False
            End If

            RaiseEvent TagRead(strTagData)
        End If
    End Sub
End Class
