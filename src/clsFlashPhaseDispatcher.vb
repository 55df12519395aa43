' Holds one shared on/off flash phase and raises FlashPhaseUpdated only when a set actually
' changes it, so assigning the same value again stays silent.
Option Explicit On
Option Strict On

Public Class clsFlashPhaseDispatcher

    Private m_blnFlashPhase As Boolean

    Public Event FlashPhaseUpdated()

    Public Property FlashPhase() As Boolean
        Set(ByVal value As Boolean)
            If Not m_blnFlashPhase = value Then
                m_blnFlashPhase = value
                RaiseEvent FlashPhaseUpdated()
            End If
        End Set
        Get
            Return m_blnFlashPhase
        End Get
    End Property
End Class
