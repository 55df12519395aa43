''' <summary>
''' Sums elapsed time per named timing point against one stopwatch that starts when the form is
''' built, and shows the sums in a list view. Callers bracket a section with StartTiming and
''' EndTiming, passing the same module and point strings, which are joined into the key "module:
''' point". Each timer tick rebuilds the list with each entry's summed time, its share of all summed
''' time, and a Total row. Every access, including reset, locks on the dictionary.
''' </summary>
Public Class frmTiming
    ''' <summary>
    ''' Entries are value copies, so each change is written back into the dictionary under its key.
    ''' </summary>
    Private Structure TimingEntry
        Public tsStartTime As TimeSpan
        Public tsEndTime As TimeSpan
        Public tsTotalTime As TimeSpan
    End Structure

    Private m_dicTimes As New Dictionary(Of String, TimingEntry)
    Private m_swStopwatch As New Stopwatch()

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_swStopwatch.Start()
        AddHandler butReset.Click, AddressOf butReset_Click
    End Sub

    Private Sub timUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timUpdate.Tick
        ' Nothing for a TimeSpan is zero, so the sum starts at 0.
        Dim tsTotalTiming As TimeSpan = Nothing

        SyncLock m_dicTimes
            For Each kvpEntry As KeyValuePair(Of String, TimingEntry) In m_dicTimes
                tsTotalTiming += kvpEntry.Value.tsTotalTime
            Next kvpEntry

            lvTiming.Items.Clear()
            For Each kvpEntry As KeyValuePair(Of String, TimingEntry) In m_dicTimes
                Dim lviCurrent As New ListViewItem
                lviCurrent.Text = kvpEntry.Key
                ' Shows minutes:seconds.milliseconds; 125.5 s gives TotalMinutes 2.09, so
                ' "02:05.500".
                lviCurrent.SubItems.Add(CInt(Int(kvpEntry.Value.tsTotalTime.TotalMinutes)).ToString("D2") + ":" + kvpEntry.Value.tsTotalTime.Seconds.ToString("D2") + "." + kvpEntry.Value.tsTotalTime.Milliseconds.ToString("D3"))
                If (tsTotalTiming.Ticks > 0) Then
                    ' Tick counts divide as Double; 3 s of a 12 s sum shows "25".
                    lviCurrent.SubItems.Add(((kvpEntry.Value.tsTotalTime.Ticks / tsTotalTiming.Ticks) * 100).ToString("F0"))
                Else
                    lviCurrent.SubItems.Add("--%")
                End If
                lvTiming.Items.Add(lviCurrent)
            Next kvpEntry
            Dim lviTotal As New ListViewItem()
            lviTotal.Text = "Total"
            ' This row shows stopwatch time since start or reset, which also counts untimed time,
            ' so the percentages above are shares of the summed time, not of this value.
            lviTotal.SubItems.Add(CInt(Int(m_swStopwatch.Elapsed.TotalMinutes)).ToString("D2") + ":" + m_swStopwatch.Elapsed.Seconds.ToString("D2") + "." + m_swStopwatch.Elapsed.Milliseconds.ToString("D3"))
            lviTotal.SubItems.Add("")
            lvTiming.Items.Add(lviTotal)
        End SyncLock
    End Sub

    Private Sub butReset_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SyncLock m_dicTimes
            m_dicTimes.Clear()
            ' Restarting with the clear keeps later start times on the same zero as the new
            ' entries.
            m_swStopwatch.Restart()
        End SyncLock
    End Sub

    Sub StartTiming(ByVal strModule As String, ByVal strTimingPoint As String)
        Dim teEntry As TimingEntry
        SyncLock m_dicTimes
            ' A repeated start keeps the running total and only replaces the start time.
            If m_dicTimes.ContainsKey(strModule + ": " + strTimingPoint) = False Then
                teEntry = New TimingEntry
            Else
                teEntry = m_dicTimes.Item(strModule + ": " + strTimingPoint)
            End If
            teEntry.tsStartTime = m_swStopwatch.Elapsed
            If m_dicTimes.ContainsKey(strModule + ": " + strTimingPoint) = False Then
                m_dicTimes.Add(strModule + ": " + strTimingPoint, teEntry)
            Else
                m_dicTimes.Item(strModule + ": " + strTimingPoint) = teEntry
            End If
        End SyncLock
    End Sub

    Sub EndTiming(ByVal strModule As String, ByVal strTimingPoint As String)
        SyncLock m_dicTimes
            Dim teEntry As TimingEntry
            ' Item throws KeyNotFoundException unless StartTiming used this key since the last
            ' reset.
            teEntry = m_dicTimes.Item(strModule + ": " + strTimingPoint)
            teEntry.tsEndTime = m_swStopwatch.Elapsed
            ' A second EndTiming with no new start adds the interval from the same start again.
            teEntry.tsTotalTime += (teEntry.tsEndTime - teEntry.tsStartTime)
            m_dicTimes.Item(strModule + ": " + strTimingPoint) = teEntry
        End SyncLock
    End Sub
End Class
