' Relays a wrapped board's heartbeat, placement and removal events through its own base class and
' mirrors each placement or removal into clsDbmMatchup, which it clears on construction.
' Heartbeats from the wrapped board drive this object's own timeout counters.
Option Explicit On
Option Strict On

Imports System.Threading

Public Class clsMatchupBoardServer
    Inherits clsMatchupBoardInterface

    Private WithEvents m_mbiBoard As clsMatchupBoardInterface

    Public Sub New(ByVal mbiBoard As clsMatchupBoardInterface)
        MyBase.New()

        m_mbiBoard = mbiBoard

        clsDbmMatchup.Clear()
    End Sub


    ''' <summary>
    ''' Only drops the reference; the wrapped board is not disposed, so its creator still owns it.
    ''' </summary>
    Protected Overrides Sub Destructor()
        m_mbiBoard = Nothing
    End Sub


    Private Sub m_mbiBoard_Heartbeat() Handles m_mbiBoard.Heartbeat
        OnHeartbeat()
    End Sub

    Private Sub m_mbiBoard_TagPlaced(ByVal uintPosition As UInteger, ByVal strTagID As String) Handles m_mbiBoard.TagPlaced
        OnTagPlaced(uintPosition, strTagID)

        '' update the database
        Try
            ' Database errors are swallowed after the event has already been raised, so listeners
            ' and the database can disagree.
            clsDbmMatchup.SetData(CInt(uintPosition), strTagID)
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            'ignore background exceptions
        End Try
    End Sub

    Private Sub m_mbiBoard_TagRemoved(ByVal uintPosition As UInteger, ByVal strTagID As String) Handles m_mbiBoard.TagRemoved
        OnTagRemoved(uintPosition, strTagID)

        '' update the database
        Try
            clsDbmMatchup.SetData(CInt(uintPosition), Nothing)
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            'ignore background exceptions
        End Try
    End Sub

End Class
