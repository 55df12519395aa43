' Base for matchup board sources: subclasses feed raw reports into the protected On* methods,
' which keep a 208-slot table of the tag at each position and a report counter for each position,
' then raise events for listeners. OnPositionReport refills a position's counter. Each OnHeartbeat
' counts every counter down by one and raises PositionTimeout when one reaches zero, so timeouts
' are measured in heartbeats rather than time. PositionLocation maps position numbers to grid
' cells. Dispose runs the overridable Destructor once so subclasses can release what they own.
Option Explicit On
Option Strict On

Imports System.IO.Ports
Imports System.Threading

Public MustInherit Class clsMatchupBoardInterface
    Implements IDisposable

    Private m_blnDisposed As Boolean

    ''' <summary>
    ''' Indexed by position 0 to 207; Nothing marks an empty position. Subclasses may also write it
    ''' directly, not only through OnTagPlaced and OnTagRemoved.
    ''' </summary>
    Protected m_astrCurrentTagPositions(207) As String
    ''' <summary>
    ''' Heartbeats left before each position times out. Zero means timed out, and the counter stays
    ''' at zero until the next OnPositionReport for that position.
    ''' </summary>
    Protected m_intModuleReportTimers(207) As Integer

    Public Event TagPlaced(ByVal uintPosition As UInteger, ByVal strTagID As String)
    Public Event TagRemoved(ByVal uintPosition As UInteger, ByVal strTagID As String)
    Public Event Heartbeat()
    Public Event PositionTimeout(ByVal uintPosition As UInteger)
    Public Event PositionReported(ByVal uintPosition As UInteger, ByVal strTagID As String)

    Public Sub New()
        Dim intPosition As Integer

        ' Starting full means no position counts as timed out until MATCHUP_MODULE_TIMEOUT_COUNT
        ' heartbeats pass without a report.
        For intPosition = 0 To 207
            m_intModuleReportTimers(intPosition) = MATCHUP_MODULE_TIMEOUT_COUNT
        Next intPosition
    End Sub


    Protected Overridable Sub Destructor()
        'no base destructor
    End Sub

    Public ReadOnly Property PositionCount As Integer
        Get
            Return NUM_MATCHUP_POSITIONS
        End Get
    End Property

    ''' <summary>
    ''' Default property, so board(5) returns the tag at position 5 or Nothing; the index is not
    ''' checked and must be 0 to 207.
    ''' </summary>
    Default Public ReadOnly Property PositionValue(ByVal intPosition As Integer) As String
        Get
            Return m_astrCurrentTagPositions(intPosition)
        End Get
    End Property

    Public ReadOnly Property Width As Integer
        Get
            Return MATCHUP_WIDTH
        End Get
    End Property

    Public ReadOnly Property Height As Integer
        Get
            Return MATCHUP_HEIGHT
        End Get
    End Property

    Public ReadOnly Property PositionTimedout(ByVal intPosition As Integer) As Boolean
        Get
            Return (m_intModuleReportTimers(intPosition) = 0)
        End Get
    End Property

    ''' <summary>
    ''' Lays positions out in blocks of six columns: 0-53 and 54-107 fill rows 0-8 of the two
    ''' halves, and 108-157 and 158-207 fill rows from 9 down, with some positions placed
    ''' individually on rows 14-16. Int of the floating division floors, so position 60 gives column
    ''' (60-54) Mod 6 + 6 = 6 and row Int(6/6) = 1.
    ''' </summary>
    Public ReadOnly Property PositionLocation(ByVal intPosition As Integer) As ModuleLocation
        Get
            Dim intLocationX As Integer = -1, intLocationY As Integer = -1

            If (True) Then
                If (intPosition <= 53) Then
                    intLocationX = intPosition Mod 6
                    intLocationY = CInt(Int(intPosition / 6))
                ElseIf (intPosition <= 107) Then
                    intLocationX = ((intPosition - 54) Mod 6) + 6
                    intLocationY = CInt(Int((intPosition - 54) / 6))
                ElseIf (intPosition <= 157) Then
                    ' For example, 140 falls in 139-143, giving column 32 Mod 6 = 2 on fixed row
                    ' 14, while 150 gives column 44 Mod 6 = 2 and row Int(44/6) + 9 = 16.
                    If (intPosition <= 137) Then
                        intLocationX = (intPosition - 108) Mod 6
                        intLocationY = CInt(Int((intPosition - 108) / 6) + 9)
                    ElseIf (intPosition = 138) Then
                        intLocationX = 0
                        intLocationY = 16
                    ElseIf (intPosition <= 143) Then
                        intLocationX = (intPosition - 108) Mod 6
                        intLocationY = 14
                    ElseIf (intPosition = 144) Then
                        intLocationX = 1
                        intLocationY = 16
                    ElseIf (intPosition <= 149) Then
                        intLocationX = (intPosition - 108) Mod 6
                        intLocationY = 15
                    ElseIf (intPosition <= 153) Then
                        intLocationX = (intPosition - 106) Mod 6
                        intLocationY = CInt(Int((intPosition - 106) / 6) + 9)
                    ElseIf (intPosition <= 155) Then
                        intLocationX = (intPosition - 106) Mod 6
                        intLocationY = CInt(Int((intPosition - 106) / 6) + 9)
                    ElseIf (intPosition <= 157) Then
                        intLocationX = (intPosition - 104) Mod 6
                        intLocationY = CInt(Int((intPosition - 104) / 6) + 9)
                    End If
                ElseIf (intPosition <= 207) Then
                    If (intPosition <= 192) Then
                        intLocationX = ((intPosition - 158) Mod 6) + 6
                        intLocationY = CInt(Int((intPosition - 158) / 6) + 9)
                    ElseIf (intPosition = 193) Then
                        intLocationX = 11
                        intLocationY = 16
                    ElseIf (intPosition <= 198) Then
                        intLocationX = ((intPosition - 158) Mod 6) + 6
                        intLocationY = 15
                    ElseIf (intPosition = 199) Then
                        intLocationX = 10
                        intLocationY = 16
                    ElseIf (intPosition <= 203) Then
                        intLocationX = ((intPosition - 158) Mod 6) + 6
                        intLocationY = 16
                    ElseIf (intPosition <= 205) Then
                        intLocationX = ((intPosition - 156) Mod 6) + 6
                        intLocationY = CInt(Int((intPosition - 156) / 6) + 9)
                    ElseIf (intPosition <= 207) Then
                        intLocationX = ((intPosition - 154) Mod 6) + 6
                        intLocationY = CInt(Int((intPosition - 154) / 6) + 9)
                    End If
                End If
            End If

            ' The column is mirrored so computed column 0 lands at the far edge. A position above
            ' 207 keeps both values at -1, which yields X equal to MATCHUP_WIDTH and Y of -1.
            Return New ModuleLocation(intPosition, (MATCHUP_WIDTH - intLocationX) - 1, intLocationY)
        End Get
    End Property

    Public ReadOnly Property MasterIndex As Integer
        Get
            Return 0
        End Get
    End Property

    Protected Sub OnPositionReport(ByVal uintPosition As UInteger, ByVal strTagID As String)
        ' No range check here, so the caller must pass a position within 0 to 207.
        m_intModuleReportTimers(CInt(uintPosition)) = MATCHUP_MODULE_TIMEOUT_COUNT

        RaiseEvent PositionReported(uintPosition, strTagID)
    End Sub

    Protected Sub OnTagPlaced(ByVal uintPosition As UInteger, ByVal strTagID As String)
        ' Listener exceptions are swallowed so a failing handler cannot break the reading code,
        ' while ThreadAbortException is passed on.
        Try
            ' An out-of-range position is not stored, but the event is still raised.
            If (uintPosition < NUM_MATCHUP_POSITIONS) Then
                m_astrCurrentTagPositions(CInt(uintPosition)) = strTagID
            End If

            RaiseEvent TagPlaced(uintPosition, strTagID)
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            'ignore background exceptions
        End Try
    End Sub

    Protected Sub OnTagRemoved(ByVal uintPosition As UInteger, ByVal strTagID As String)
        Try
            If (uintPosition < NUM_MATCHUP_POSITIONS) Then
                m_astrCurrentTagPositions(CInt(uintPosition)) = Nothing
            End If

            RaiseEvent TagRemoved(uintPosition, strTagID)
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            'ignore background exceptions
        End Try
    End Sub

    Protected Sub OnHeartbeat()
        Dim intPosition As Integer

        Try
            ' Listeners hear the heartbeat before any timeout from the same beat.
            RaiseEvent Heartbeat()
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            'ignore background exceptions
        End Try

        ' Counters already at zero are skipped, so PositionTimeout fires once per timeout, on the
        ' beat that reaches zero; exceptions from its handlers are not caught here.
        For intPosition = 0 To 207
            If (m_intModuleReportTimers(intPosition) > 0) Then
                m_intModuleReportTimers(intPosition) -= 1
                If (m_intModuleReportTimers(intPosition) = 0) Then
                    RaiseEvent PositionTimeout(CUInt(intPosition))
                End If
            End If
        Next intPosition
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The flag lets Destructor run only on the first call.
        If (Not m_blnDisposed) Then
            m_blnDisposed = True
            Destructor()
        End If

        GC.SuppressFinalize(Me)
    End Sub

    Public Structure ModuleLocation
        Public Position As Integer
        Public LocationX As Integer
        Public LocationY As Integer

        Public Sub New(ByVal intPosition As Integer, ByVal intLocationX As Integer, ByVal intLocationY As Integer)
            Me.Position = intPosition
            Me.LocationX = intLocationX
            Me.LocationY = intLocationY
        End Sub
    End Structure
End Class
