''' <summary>
''' Tracks one player's bench and field time, plus a health state derived from how long the current
''' stint has lasted. The constructor reads the player's four thresholds, in seconds, from a row
''' returned by clsDbpPlayers.GetDataRow. Each update takes a time-on-ground row and the time
''' elapsed since the previous call, then splits that time between bench and field and adds it to
''' the quarter and game totals. It also restarts the stint after a switch and moves the health
''' state when the stint crosses a threshold. Results go back into the same row, including the bench
''' flag the next call compares against.
''' </summary>
Public Class clsPlayerTimeOnGroundServer
    Private m_guidTimeOnGroundID As Guid
    Private m_guidPlayerID As Guid

    Private m_intPropPlayerGroundThresholdYellow As Integer
    Private m_intPropPlayerGroundThresholdRed As Integer
    Private m_intPropPlayerBenchThresholdYellow As Integer
    Private m_intPropPlayerBenchThresholdGreen As Integer

    Public Sub New(ByVal guidTimeOnGroundID As Guid, ByVal guidPlayerID As Guid)
        m_guidTimeOnGroundID = guidTimeOnGroundID
        m_guidPlayerID = guidPlayerID

        Dim drRow As DataRow
        drRow = clsDbpPlayers.GetDataRow(New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@PlayerID", guidPlayerID)})
        m_intPropPlayerGroundThresholdYellow = CInt(drRow("PlayerGroundThresholdYellow"))
        m_intPropPlayerGroundThresholdRed = CInt(drRow("PlayerGroundThresholdRed"))
        m_intPropPlayerBenchThresholdYellow = CInt(drRow("PlayerBenchThresholdYellow"))
        m_intPropPlayerBenchThresholdGreen = CInt(drRow("PlayerBenchThresholdGreen"))
    End Sub

    Public ReadOnly Property TimeOnGroundID() As Guid
        Get
            Return m_guidTimeOnGroundID
        End Get
    End Property

    Public ReadOnly Property PlayerID() As Guid
        Get
            Return m_guidPlayerID
        End Get
    End Property

    Public Sub UpdateTimeOnGroundPlayer(ByVal drRow As DataRow, ByVal tsTimeDelta As TimeSpan, ByVal blnTimeClockRunning As Boolean)
        ' This is the time since the last bench change, that is, the part of this interval after a
        ' switch. Gaps or steps over five minutes count as zero, and nothing accrues while the
        ' clock is stopped.
        Dim tsTimeDifference As TimeSpan = (CDate(drRow.Item("TimeOnGroundCurrentTimestamp")) - CDate(drRow.Item("TimeOnGroundBenchUpdateTimestamp")))
        If (tsTimeDifference > TimeSpan.FromMinutes(5)) Then tsTimeDifference = TimeSpan.Zero
        If (tsTimeDelta > TimeSpan.FromMinutes(5)) Then tsTimeDelta = TimeSpan.Zero
        If (Not blnTimeClockRunning) Then
            tsTimeDelta = TimeSpan.Zero
            tsTimeDifference = TimeSpan.Zero
        End If

        Dim tsDeltaBench As TimeSpan
        Dim tsDeltaGround As TimeSpan
        Dim lngCurrentTime As Long
        ' The current and previous bench flags pick one of four cases, which together cover every
        ' combination.
        If (CBool(drRow.Item("TimeOnGroundCurrentlyOnBench")) And CBool(drRow.Item("TimeOnGroundCurrentlyOnBenchLast"))) Then 'True and True
            'Bench->Bench
            tsDeltaBench = tsTimeDelta
            tsDeltaGround = New TimeSpan(0, 0, 0)
            ' Staying in the same place extends the stored stint by the whole step.
            lngCurrentTime = (TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundCurrentTime"))) + tsTimeDelta).TotalMilliseconds
        ElseIf CBool(drRow.Item("TimeOnGroundCurrentlyOnBench")) And Not CBool(drRow.Item("TimeOnGroundCurrentlyOnBenchLast")) Then 'True and False
            'Ground->Bench
            tsDeltaBench = tsTimeDifference
            ' On a switch, the time after it goes to the new place and the rest goes to the old
            ' one, and the stint restarts at that time. Example: a 2 s step with a switch 0.5 s
            ' ago gives bench +0.5 s, ground +1.5 s and a stint of 500 ms.
            tsDeltaGround = tsTimeDelta - tsTimeDifference
            lngCurrentTime = tsTimeDifference.TotalMilliseconds
        ElseIf Not CBool(drRow.Item("TimeOnGroundCurrentlyOnBench")) And CBool(drRow.Item("TimeOnGroundCurrentlyOnBenchLast")) Then 'False and True
            'Bench->Ground
            tsDeltaBench = tsTimeDelta - tsTimeDifference
            tsDeltaGround = tsTimeDifference
            lngCurrentTime = tsTimeDifference.TotalMilliseconds
        ElseIf Not CBool(drRow.Item("TimeOnGroundCurrentlyOnBench")) And Not CBool(drRow.Item("TimeOnGroundCurrentlyOnBenchLast")) Then 'False and False
            'Ground->Ground
            tsDeltaBench = New TimeSpan(0, 0, 0)
            tsDeltaGround = tsTimeDelta
            lngCurrentTime = (TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundCurrentTime"))) + tsTimeDelta).TotalMilliseconds
        End If

        Dim tsTimeOnBench As TimeSpan
        Dim lngNewQuarterTimeOnBench As Long
        Dim lngNewGameTimeOnBench As Long
        Dim lngNewQuarterTimeOnField As Long
        Dim lngNewGameTimeOnField As Long
        Dim healthState As modGlobals.PlayerHealthState
        Dim blnOnBench As Boolean

        blnOnBench = CBool(drRow.Item("TimeOnGroundCurrentlyOnBench"))
        ' Holds the stint length stored before this update, whether on bench or field, so it can
        ' be compared with the new one.
        tsTimeOnBench = TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundCurrentTime")))

        ' All totals are stored as milliseconds.
        lngNewQuarterTimeOnBench = (TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundQuarterTimeOnBench"))) + tsDeltaBench).TotalMilliseconds
        lngNewGameTimeOnBench = (TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundGameTimeOnBench"))) + tsDeltaBench).TotalMilliseconds
        lngNewQuarterTimeOnField = (TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundQuarterTimeOnField"))) + tsDeltaGround).TotalMilliseconds
        lngNewGameTimeOnField = (TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundGameTimeOnField"))) + tsDeltaGround).TotalMilliseconds

        healthState = CInt(drRow("TimeOnGroundHealthState"))
        If CBool(drRow.Item("TimeOnGroundCurrentlyOnBench")) Then
            'healthstate update (bench)
            If (((tsTimeOnBench.TotalMilliseconds / 1000) < m_intPropPlayerBenchThresholdYellow) And ((lngCurrentTime / 1000) >= m_intPropPlayerBenchThresholdYellow) And (healthState > PlayerHealthState.Yellow)) Then
                healthState = modGlobals.PlayerHealthState.Yellow
            ElseIf (((tsTimeOnBench.TotalMilliseconds / 1000) < m_intPropPlayerBenchThresholdGreen) And ((lngCurrentTime / 1000) >= m_intPropPlayerBenchThresholdGreen) And (healthState > PlayerHealthState.Green)) Then
                healthState = modGlobals.PlayerHealthState.Green
            End If
        Else
            'healthstate update (field)
            If (((tsTimeOnBench.TotalMilliseconds / 1000) < m_intPropPlayerGroundThresholdYellow) And ((lngCurrentTime / 1000) >= m_intPropPlayerGroundThresholdYellow) And (healthState < PlayerHealthState.Yellow)) Then
                healthState = modGlobals.PlayerHealthState.Yellow
            ElseIf (((tsTimeOnBench.TotalMilliseconds / 1000) < m_intPropPlayerGroundThresholdRed) And ((lngCurrentTime / 1000) >= m_intPropPlayerGroundThresholdRed) And (healthState < PlayerHealthState.Red)) Then
                healthState = modGlobals.PlayerHealthState.Red
            End If
        End If

        drRow.Item("TimeOnGroundQuarterTimeOnBench") = lngNewQuarterTimeOnBench
        drRow.Item("TimeOnGroundGameTimeOnBench") = lngNewGameTimeOnBench
        drRow.Item("TimeOnGroundQuarterTimeOnField") = lngNewQuarterTimeOnField
        drRow.Item("TimeOnGroundGameTimeOnField") = lngNewGameTimeOnField
        drRow.Item("TimeOnGroundCurrentTime") = lngCurrentTime
        ' Saved so the next call can detect a switch.
        drRow.Item("TimeOnGroundCurrentlyOnBenchLast") = blnOnBench
        drRow.Item("TimeOnGroundHealthState") = healthState
    End Sub
End Class
