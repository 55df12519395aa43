' Forwards heartbeat, placement and removal events from whichever board is set as MatchupSource,
' so the source can be swapped while listeners stay attached to this one object. The switcher owns
' its source: replacing the source or disposing the switcher disposes the previous board.
Option Explicit On
Option Strict On


Public Class clsMatchupBoardSwitcher
    Inherits clsMatchupBoardInterface

    Private WithEvents m_mbiBoard As clsMatchupBoardInterface

    Protected Overrides Sub Destructor()
        If (m_mbiBoard IsNot Nothing) Then m_mbiBoard.Dispose()
        m_mbiBoard = Nothing
    End Sub


    Private Sub m_mbiBoard_Heartbeat() Handles m_mbiBoard.Heartbeat
        OnHeartbeat()
    End Sub

    Private Sub m_mbiBoard_TagPlaced(ByVal uintPosition As UInteger, ByVal strTagID As String) Handles m_mbiBoard.TagPlaced
        OnTagPlaced(uintPosition, strTagID)
    End Sub

    Private Sub m_mbiBoard_TagRemoved(ByVal uintPosition As UInteger, ByVal strTagID As String) Handles m_mbiBoard.TagRemoved
        OnTagRemoved(uintPosition, strTagID)
    End Sub


    Public Property MatchupSource As clsMatchupBoardInterface
        Get
            Return m_mbiBoard
        End Get

        Set(ByVal mbiValue As clsMatchupBoardInterface)
            ' Assigning the same instance does nothing. Assigning Nothing disposes the old source,
            ' after which no events arrive.
            If (m_mbiBoard IsNot mbiValue) Then
                If (m_mbiBoard IsNot Nothing) Then
                    m_mbiBoard.Dispose()
                    m_mbiBoard = Nothing
                End If

                m_mbiBoard = mbiValue
            End If
        End Set
    End Property
End Class
