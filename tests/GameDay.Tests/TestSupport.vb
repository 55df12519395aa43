''' <summary>
''' What the test classes share: pumping messages, answering dialogs, raising a control's
''' protected events, and seeding a game day with its players.
''' </summary>
Module TestSupport

    ''' <summary>Pumps messages until the condition holds or intTimeoutMs passes.</summary>
    Function WaitFor(ByVal fnDone As Func(Of Boolean), Optional ByVal intTimeoutMs As Integer = 5000) As Boolean
        Dim swWait As Stopwatch = Stopwatch.StartNew()
        Do Until fnDone() OrElse swWait.ElapsedMilliseconds > intTimeoutMs
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return fnDone()
    End Function

    ''' <summary>Calls a control's protected On... method, as the control raises that event.</summary>
    Sub Raise(ByVal ctlControl As Control, ByVal strMethod As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(strMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctlControl, {e})
    End Sub

    ''' <summary>
    ''' Answers with drAnswer the dialogs a timer finds open while the test's click waits in
    ''' ShowDialog, and keeps their titles; fnRead reads each before it closes.
    ''' </summary>
    Function AnswerDialogs(ByVal lstTitles As List(Of String), Optional ByVal fnRead As Action(Of Form) = Nothing, Optional ByVal drAnswer As DialogResult = DialogResult.Cancel) As Windows.Forms.Timer
        Dim tmrAnswer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler tmrAnswer.Tick, Sub()
                                       For Each frmDialog As Form In Application.OpenForms.OfType(Of Form)().Where(Function(frm) frm.Modal).ToList()
                                           lstTitles.Add(frmDialog.Text)
                                           If fnRead IsNot Nothing Then fnRead(frmDialog)
                                           frmDialog.DialogResult = drAnswer
                                       Next
                                   End Sub
        tmrAnswer.Start()
        Return tmrAnswer
    End Function

    ''' <summary>A game day of today in intQuarter between two new clubs, not current.</summary>
    Function AddGameDay(ByVal intQuarter As Integer, ByRef guidHomeClubID As Guid) As Guid
        guidHomeClubID = clsDbpClubs.Insert("Home " & Guid.NewGuid.ToString("N"), "Home", "Here", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
        Dim guidOppositionID As Guid = clsDbpClubs.Insert("Away " & Guid.NewGuid.ToString("N"), "Away", "There", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
        Return clsDbpGameDay.Insert(guidHomeClubID, guidOppositionID, Date.Today, intQuarter, False)
    End Function

    ''' <summary>
    ''' A home player on the field in the game day: 240 s game time, 60 s stored for quarter 1,
    ''' 180 s running in the current quarter, and lngQuarter2OnField stored for quarter 2 (Nothing:
    ''' nothing stored yet).
    ''' </summary>
    Function AddPlayer(ByVal guidGameDayID As Guid, ByVal guidClubID As Guid, ByVal intNumber As Integer, ByVal strPosition As String, Optional ByVal lngQuarter2OnField As Long? = Nothing, Optional ByVal strTag As String = Nothing) As Guid
        Dim intQuarter2Count As Integer? = If(lngQuarter2OnField.HasValue, 0, New Integer?)
        Dim guidPlayerID As Guid = clsDbpPlayers.Insert("Player " & intNumber, "P" & intNumber, guidClubID, intNumber, True, "", Nothing, False, 0, 0, 0, 0, strPosition, Nothing, strTag, False)
        clsDbpGameDayPlayers.Insert(guidGameDayID, guidClubID, guidPlayerID, "Player " & intNumber, intNumber)
        clsDbtTimeOnGround.Insert(guidClubID, guidPlayerID, guidGameDayID, Date.Now, Date.Now, 240000, 0, 180000, 0,
                                  60000, 0, 0, 0, lngQuarter2OnField, If(lngQuarter2OnField.HasValue, 0L, New Long?), intQuarter2Count, intQuarter2Count,
                                  Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing,
                                  0, 0, False, 0, 0, 0, 0, False)
        Return guidPlayerID
    End Function

End Module
