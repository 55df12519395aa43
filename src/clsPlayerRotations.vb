' Tracks one player's slot in a quarter's rotation grid, along with that player's field and bench
' times, and shows them on a ucRotationsPlayer panel. Each constructor gets a rotation-setup
' record: the first inserts a new one and the second loads an existing one. Both then read the
' player's time-on-ground row and player row, build five clsTimeSync timers, and push everything
' to the panel. Later, the two SyncFromDatabase methods refresh state from fresh rows, and
' UpdateDatabase copies changed grid position and note into a row the caller supplies. Most
' members take m_objSyncObject so that readers and the sync methods do not see half-updated state.
Imports System.Data.SqlClient

Public Class clsPlayerRotations

    ''' <summary>
    ''' The display panel is optional. While it is Nothing, UpdateControl does nothing, and it is
    ''' attached later through DisplayPanel.
    ''' </summary>
    Private WithEvents m_rpDisplayControl As ucRotationsPlayer

    ''' <summary>
    ''' This is the lock shared by most members. GameDayID, DisplayPanel and Flashing read or write
    ''' their fields without it.
    ''' </summary>
    Private m_objSyncObject As New Object

    'Database
    Private m_guidPropRotationSetupID As Guid
    Private m_guidPropGameDayID As Guid
    Private m_intPropQuarter As Integer
    Private m_guidPropPlayerID As Guid
    Private m_intPropRow As Integer
    Private m_intPropColumn As Integer
    Private m_strPropNote As String
    ''' <summary>
    ''' This holds the key of the player's time-on-ground record, taken from its TimeOnGroundID
    ''' column.
    ''' </summary>
    Private m_guidPropTimeOnFieldID As Guid

    ''' <summary>
    ''' Game totals and quarter totals are tracked as separate pairs. Within each pair, the field
    ''' timer runs only while the clock is live and the player is off the bench, and the bench timer
    ''' runs only in the opposite case.
    ''' </summary>
    Private m_tsGameTimeOnField As clsTimeSync
    Private m_tsGameTimeOnBench As clsTimeSync
    Private m_tsQuarterTimeOnField As clsTimeSync
    Private m_tsQuarterTimeOnBench As clsTimeSync
    ''' <summary>
    ''' Unlike the four timers above, this timer runs whenever the game clock is Running or in
    ''' Timeout, whatever the bench state.
    ''' </summary>
    Private m_tsCurrentTime As clsTimeSync
    Private m_intBenchCount As Integer
    ''' <summary>
    ''' This holds the CBool of the TimeOnGroundCurrentlyOnBench column, and a nonzero value is
    ''' treated as being on the bench. It chooses which timer of each pair runs and sets the
    ''' zero-time fallback in UpdateControl.
    ''' </summary>
    Private m_blnCurrentlyOnBench As Integer
    ''' <summary>
    ''' The value is only handed to the panel during UpdateControl. Changing it does not repaint
    ''' anything on its own.
    ''' </summary>
    Private m_blnFlashing As Boolean = False

    Private m_strPropPlayerName As String
    Private m_intPropPlayerNumber As Integer
    Private m_cPropPlayerColor As Color

    'Only for first time use
    Private m_blnLastGameState As Boolean

    ''' <summary>
    ''' This is the dirty flag for Row, Column and Note. Changing setters and
    ''' SyncFromDatabaseRotation set it, and UpdateDatabase clears it once it has copied the values.
    ''' </summary>
    Private m_blnPropertiesChanged As Boolean

    ''' <summary>
    ''' Creates a brand-new rotation entry: it inserts the record first and keeps the returned key.
    ''' It then loads the same timer and player data as the key-based constructor.
    ''' </summary>
    Public Sub New(ByVal guidGameDayID As Guid, _
                   ByVal intQuarter As Integer, _
                   ByVal guidPlayerID As Guid, _
                   ByVal intRow As Integer, _
                   ByVal intColumn As Integer, _
                   ByVal strNote As String)
        Dim drRow As DataRow
        Dim datLastClockUpdate As Date
        Dim datCurrentTime As Date
        Dim blnCurrentGameState As Boolean

        'Save properites
        m_guidPropGameDayID = guidGameDayID
        m_intPropQuarter = intQuarter
        m_guidPropPlayerID = guidPlayerID
        m_intPropRow = intRow
        m_intPropColumn = intColumn
        m_strPropNote = strNote

        'This is a new rotation no database entry yet. Add one
        m_guidPropRotationSetupID = clsDbpRotationSetup.Insert(m_guidPropGameDayID, _
                                                               m_intPropQuarter, _
                                                               m_guidPropPlayerID, _
                                                               m_intPropRow, _
                                                               m_intPropColumn, _
                                                               m_strPropNote, _
                                                               False)

        'The player isn't on field yet so need to grab details and store them for the first time
        drRow = clsDbtTimeOnGround.GetEntryByPlayer(m_guidPropGameDayID, m_guidPropPlayerID)
        ' The time-on-ground row supplies stored millisecond totals plus two timestamps, and each
        ' timer receives them to set up its starting value.
        m_guidPropTimeOnFieldID = drRow("TimeOnGroundID")
        datLastClockUpdate = drRow("TimeOnGroundClockUpdateTimestamp")
        datCurrentTime = drRow("TimeOnGroundCurrentTimestamp")

        'Set the showing clock state
        blnCurrentGameState = (g_tiTimeclock.State = GameState.Running) Or _
            (g_tiTimeclock.State = GameState.Timeout)

        'Set the benched state
        m_blnCurrentlyOnBench = CBool(drRow("TimeOnGroundCurrentlyOnBench"))

        'Create the timers
        m_tsGameTimeOnField = New clsTimeSync(blnCurrentGameState And Not m_blnCurrentlyOnBench, _
                                              TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundGameTimeOnField"))), _
                                              datLastClockUpdate, _
                                              datCurrentTime)
        m_tsGameTimeOnBench = New clsTimeSync(blnCurrentGameState And m_blnCurrentlyOnBench, _
                                              TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundGameTimeOnBench"))), _
                                              datLastClockUpdate, _
                                              datCurrentTime)
        m_tsQuarterTimeOnField = New clsTimeSync(blnCurrentGameState And Not m_blnCurrentlyOnBench, _
                                                 TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundQuarterTimeOnField"))), _
                                                 datLastClockUpdate, _
                                                 datCurrentTime)
        m_tsQuarterTimeOnBench = New clsTimeSync(blnCurrentGameState And m_blnCurrentlyOnBench, _
                                                 TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundQuarterTimeOnBench"))), _
                                                 datLastClockUpdate, _
                                                 datCurrentTime)
        m_tsCurrentTime = New clsTimeSync(blnCurrentGameState, _
                                          TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundCurrentTime"))), _
                                          datLastClockUpdate, _
                                          datCurrentTime)

        'Store the benchcount
        m_intBenchCount = CInt(drRow("TimeOnGroundBenchCount"))

        'Grab the player details
        drRow = clsDbpPlayers.GetDataRow(New SqlParameter() {New SqlParameter("@PlayerID", m_guidPropPlayerID)})

        m_strPropPlayerName = drRow("PlayerAbbrName")
        ' The guernsey number goes through a string before CInt, so the stored value must be
        ' numeric text or a number, otherwise the conversion throws.
        m_intPropPlayerNumber = CInt(CStr(drRow("PlayerGuernseyNum")))
        If drRow.IsNull("PlayerColour") Then
            m_cPropPlayerColor = Color.Black
        Else
            ' The OR forces the alpha byte to FF, so a stored colour with no alpha is drawn
            ' opaque. For example, a stored &H0000FF becomes &HFF0000FF, an opaque blue.
            m_cPropPlayerColor = Color.FromArgb(CInt(drRow("PlayerColour")) Or &HFF000000)
        End If

        'No need to update the database because nothing has happened yet
        m_blnPropertiesChanged = False

        'Update the control with this data and load time, calculate percent
        UpdateControl()
    End Sub

    ''' <summary>
    ''' Rebuilds the object from an existing rotation-setup record. Grid position, quarter and note
    ''' come from that record instead of from parameters.
    ''' </summary>
    Public Sub New(ByVal guidRotationSetupID As Guid)
        Dim drRow As DataRow

        Dim datLastClockUpdate As Date
        Dim datCurrentTime As Date
        Dim blnCurrentGameState As Boolean

        'Grab the record form the database
        drRow = clsDbpRotationSetup.GetDataRow(New SqlParameter() {New SqlParameter("@RotationSetupID", guidRotationSetupID)})

        'Store database primary keys
        m_guidPropRotationSetupID = guidRotationSetupID
        ' Only this constructor and the other one assign the game day, which is why GameDayID can
        ' read it without the lock.
        m_guidPropGameDayID = drRow("GameDayID")
        m_intPropQuarter = CInt(drRow("RotationSetupQuarter"))
        m_guidPropPlayerID = drRow("PlayerID")
        m_intPropRow = drRow("RotationSetupRow")
        m_intPropColumn = drRow("RotationSetupColumn")
        m_strPropNote = CStr(drRow("RotationNote"))

        'The player isn't on field yet so need to grab details and store them for the first time
        drRow = clsDbtTimeOnGround.GetEntryByPlayer(m_guidPropGameDayID, m_guidPropPlayerID)
        m_guidPropTimeOnFieldID = drRow("TimeOnGroundID")
        datLastClockUpdate = drRow("TimeOnGroundClockUpdateTimestamp")
        datCurrentTime = drRow("TimeOnGroundCurrentTimestamp")

        'Set the showing clock state
        blnCurrentGameState = (g_tiTimeclock.State = GameState.Running) Or _
            (g_tiTimeclock.State = GameState.Timeout)

        'Set the benched state
        m_blnCurrentlyOnBench = CBool(drRow("TimeOnGroundCurrentlyOnBench"))

        'Create the timers
        m_tsGameTimeOnField = New clsTimeSync(blnCurrentGameState And Not m_blnCurrentlyOnBench, _
                                              TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundGameTimeOnField"))), _
                                              datLastClockUpdate, _
                                              datCurrentTime)
        m_tsGameTimeOnBench = New clsTimeSync(blnCurrentGameState And m_blnCurrentlyOnBench, _
                                              TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundGameTimeOnBench"))), _
                                              datLastClockUpdate, _
                                              datCurrentTime)
        m_tsQuarterTimeOnField = New clsTimeSync(blnCurrentGameState And Not m_blnCurrentlyOnBench, _
                                                 TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundQuarterTimeOnField"))), _
                                                 datLastClockUpdate, _
                                                 datCurrentTime)
        m_tsQuarterTimeOnBench = New clsTimeSync(blnCurrentGameState And m_blnCurrentlyOnBench, _
                                                 TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundQuarterTimeOnBench"))), _
                                                 datLastClockUpdate, _
                                                 datCurrentTime)
        m_tsCurrentTime = New clsTimeSync(blnCurrentGameState, _
                                          TimeSpan.FromMilliseconds(CInt(drRow("TimeOnGroundCurrentTime"))), _
                                          datLastClockUpdate, _
                                          datCurrentTime)

        'Store the benchcount
        m_intBenchCount = CInt(drRow("TimeOnGroundBenchCount"))

        'Grab the player details
        drRow = clsDbpPlayers.GetDataRow(New SqlParameter() {New SqlParameter("@PlayerID", m_guidPropPlayerID)})

        m_strPropPlayerName = drRow("PlayerAbbrName")
        m_intPropPlayerNumber = CInt(CStr(drRow("PlayerGuernseyNum")))
        If drRow.IsNull("PlayerColour") Then
            m_cPropPlayerColor = Color.Black
        Else
            m_cPropPlayerColor = Color.FromArgb(CInt(drRow("PlayerColour")) Or &HFF000000)
        End If

        'No need to update the database because nothing has happened yet
        m_blnPropertiesChanged = False

        'Update the control with this data and load time, calculate percent
        UpdateControl()
    End Sub

    ''' <summary>
    ''' Assigning a new key does not set the dirty flag, so UpdateDatabase ignores it.
    ''' </summary>
    Public Property RotationSetupID() As Guid
        Get
            SyncLock m_objSyncObject
                Return m_guidPropRotationSetupID
            End SyncLock
        End Get
        Set(ByVal value As Guid)
            SyncLock m_objSyncObject
                m_guidPropRotationSetupID = value
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' This read skips the lock because the value is only written during construction.
    ''' </summary>
    Public ReadOnly Property GameDayID() As Guid
        Get
            Return m_guidPropGameDayID
        End Get
    End Property

    Public ReadOnly Property Quarter() As Integer
        Get
            SyncLock m_objSyncObject
                Return m_intPropQuarter
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property PlayerID() As Guid
        Get
            SyncLock m_objSyncObject
                Return m_guidPropPlayerID
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' The setter marks the object dirty only when the value actually changes, so reassigning the
    ''' current row does not cause a database write.
    ''' </summary>
    Public Property Row() As Integer
        Get
            SyncLock m_objSyncObject
                Return m_intPropRow
            End SyncLock
        End Get
        Set(ByVal Value As Integer)
            SyncLock m_objSyncObject
                If Not m_intPropRow = Value Then
                    m_blnPropertiesChanged = True
                    m_intPropRow = Value
                End If
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' The column follows the same rule as Row: only a real change sets the dirty flag.
    ''' </summary>
    Public Property Column() As Integer
        Get
            SyncLock m_objSyncObject
                Return m_intPropColumn
            End SyncLock
        End Get
        Set(ByVal Value As Integer)
            SyncLock m_objSyncObject
                If Not m_intPropColumn = Value Then
                    m_blnPropertiesChanged = True
                    m_intPropColumn = Value
                End If
            End SyncLock
        End Set
    End Property

    ''' <summary>
    ''' The VB string = operator treats Nothing and an empty string as equal, so switching between
    ''' them does not set the dirty flag.
    ''' </summary>
    Public Property Note() As String
        Get
            SyncLock m_objSyncObject
                Return m_strPropNote
            End SyncLock
        End Get
        Set(ByVal Value As String)
            SyncLock m_objSyncObject
                If Not m_strPropNote = Value Then
                    m_blnPropertiesChanged = True
                    m_strPropNote = Value
                End If
            End SyncLock
        End Set
    End Property

    Public ReadOnly Property TimeOnFieldID() As Guid
        Get
            SyncLock m_objSyncObject
                Return m_guidPropTimeOnFieldID
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property PlayerName() As String
        Get
            SyncLock m_objSyncObject
                Return m_strPropPlayerName
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property PlayerNumber() As Integer
        Get
            SyncLock m_objSyncObject
                Return m_intPropPlayerNumber
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property PlayerColor() As Color
        Get
            SyncLock m_objSyncObject
                Return m_cPropPlayerColor
            End SyncLock
        End Get
    End Property


    ''' <summary>
    ''' Each of the time properties below returns its timer's Time under the lock. Nothing here
    ''' stops or restarts the timers.
    ''' </summary>
    Public ReadOnly Property GameTimeOnField() As TimeSpan
        Get
            SyncLock m_objSyncObject
                Return m_tsGameTimeOnField.Time
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property GameTimeOnBench() As TimeSpan
        Get
            SyncLock m_objSyncObject
                Return m_tsGameTimeOnBench.Time
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property QuarterTimeOnField() As TimeSpan
        Get
            SyncLock m_objSyncObject
                Return m_tsQuarterTimeOnField.Time
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property QuarterTimeOnBench() As TimeSpan
        Get
            SyncLock m_objSyncObject
                Return m_tsQuarterTimeOnBench.Time
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property CurrentTime() As TimeSpan
        Get
            SyncLock m_objSyncObject
                Return m_tsCurrentTime.Time
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' The bench count comes from TimeOnGroundBenchCount. It is set in the constructors and
    ''' refreshed by SyncFromDatabaseTimeOnField, and never counted locally.
    ''' </summary>
    Public ReadOnly Property BenchCount() As Integer
        Get
            SyncLock m_objSyncObject
                Return m_intBenchCount
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Assigning a panel pushes all current values to it straight away through UpdateControl.
    ''' Assigning Nothing just detaches the panel.
    ''' </summary>
    Public Property DisplayPanel() As ucRotationsPlayer
        Get
            Return m_rpDisplayControl
        End Get
        Set(ByVal value As ucRotationsPlayer)
            m_rpDisplayControl = value
            UpdateControl()
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not call UpdateControl, so the panel shows the new state only after the
    ''' next refresh.
    ''' </summary>
    Public Property Flashing() As Boolean
        Get
            Return m_blnFlashing
        End Get
        Set(ByVal value As Boolean)
            m_blnFlashing = value
        End Set
    End Property

    ''' <summary>
    ''' Copies names, times, bench count, note presence, colours and flashing state to the panel
    ''' under the lock. Callers use it after the constructors, after DisplayPanel is set, and
    ''' whenever the values should be shown again.
    ''' </summary>
    Public Sub UpdateControl()
        SyncLock m_objSyncObject
            If Not m_rpDisplayControl Is Nothing Then

                m_rpDisplayControl.PlayerName = m_strPropPlayerName
                m_rpDisplayControl.JerseyNumber = CStr(m_intPropPlayerNumber)
                m_rpDisplayControl.QuarterTimeOnGround = m_tsQuarterTimeOnField.Time
                m_rpDisplayControl.QuarterTimeOnBench = m_tsQuarterTimeOnBench.Time

                ' The game percentage on ground is field ticks divided by total ticks. For
                ' example, 30 minutes on the field and 10 on the bench gives 30/40 = 0.75.
                If m_tsGameTimeOnField.Time.Ticks + m_tsGameTimeOnBench.Time.Ticks > 0 Then
                    m_rpDisplayControl.GamePercentageOnGround = m_tsGameTimeOnField.Time.Ticks / (m_tsGameTimeOnField.Time.Ticks + m_tsGameTimeOnBench.Time.Ticks)
                Else
                    If m_blnCurrentlyOnBench Then
                        m_rpDisplayControl.GamePercentageOnGround = 0.0F
                    Else
                        m_rpDisplayControl.GamePercentageOnGround = 1.0F
                    End If
                End If

                m_rpDisplayControl.CurrentTime = m_tsCurrentTime.Time
                m_rpDisplayControl.BenchCount = m_intBenchCount

                ' The panel only shows whether a note exists. A null note and an empty note both
                ' count as none.
                m_rpDisplayControl.HasNote = Not String.IsNullOrEmpty(m_strPropNote)

                ' The two background colours both come from the player colour: the first with an
                ' adjustment of 0 and the second with -64, both passed to AdjustColorBrightness.
                m_rpDisplayControl.BackColor = AdjustColorBrightness(m_cPropPlayerColor, 0)
                m_rpDisplayControl.BackColor2 = AdjustColorBrightness(m_cPropPlayerColor, -64)

                m_rpDisplayControl.FlashingState = m_blnFlashing

            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' This only writes into the caller's DataRow, so the caller must still save that row.
    ''' </summary>
    Public Function UpdateDatabase(ByVal drRow As DataRow) As Boolean

        'Updates the database using the sent data row IF the properties of this object have changed.
        'Returns TRUE if the database was updated and FALSE if not

        SyncLock m_objSyncObject
        If m_blnPropertiesChanged Then
            drRow.Item("RotationSetupRow") = m_intPropRow
            drRow.Item("RotationSetupColumn") = m_intPropColumn
            drRow.Item("RotationNote") = m_strPropNote

            ' The flag is cleared as soon as the values are copied. A repeat call returns False
            ' and leaves the row untouched until Row, Column or Note changes again.
            m_blnPropertiesChanged = False
            Return True
        Else
            Return False
        End If
        End SyncLock

    End Function

    ''' <summary>
    ''' Loads grid position and note from a fresh rotation-setup row. It does not refresh the panel,
    ''' so callers need UpdateControl to show the changes.
    ''' </summary>
    Public Sub SyncFromDatabaseRotation(ByVal drRow As DataRow)
        Dim intRow As Integer
        Dim intColumn As Integer
        Dim strNote As String

        SyncLock m_objSyncObject
        'Grab object varibles
        m_intPropQuarter = CInt(drRow("RotationSetupQuarter"))
        intRow = CInt(drRow("RotationSetupRow"))
        intColumn = CInt(drRow("RotationSetupColumn"))
        strNote = CStr(drRow("RotationNote"))

        ' A differing row, column or note from the database sets the dirty flag, so the next
        ' UpdateDatabase writes these same values back into the row it is given.
        If Not m_intPropRow = intRow Then
            m_intPropRow = intRow
            m_blnPropertiesChanged = True
        End If

        If Not m_intPropColumn = intColumn Then
            m_intPropColumn = intColumn
            m_blnPropertiesChanged = True
        End If

        If Not m_strPropNote = strNote Then
            m_strPropNote = strNote
            m_blnPropertiesChanged = True
        End If
        End SyncLock

    End Sub

    ''' <summary>
    ''' Re-seeds all five timers from a fresh time-on-ground row and the current clock state, and
    ''' reloads the bench flag, player ID and bench count. It does not touch the panel.
    ''' </summary>
    Public Sub SyncFromDatabaseTimeOnField(ByVal drRow As DataRow)
        Dim datCurrentTime As Date
        Dim datLastClockUpdate As Date
        Dim blnCurrentGameState As Boolean

        'Get the time stamps
        datLastClockUpdate = CDate(drRow("TimeOnGroundClockUpdateTimestamp"))
        datCurrentTime = CDate(drRow("TimeOnGroundCurrentTimestamp"))

        'Get new game state
        blnCurrentGameState = (g_tiTimeclock.State = GameState.Running) Or _
            (g_tiTimeclock.State = GameState.Timeout)

        SyncLock m_objSyncObject
        'Check for benched state
        m_blnCurrentlyOnBench = CBool(drRow("TimeOnGroundCurrentlyOnBench"))
        m_guidPropPlayerID = drRow("PlayerID")

        'Update timers one by one
        m_tsGameTimeOnField.UpdateTimer(blnCurrentGameState And Not m_blnCurrentlyOnBench, _
                                        TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundGameTimeOnField"))), _
                                        datLastClockUpdate, _
                                        datCurrentTime)
        m_tsGameTimeOnBench.UpdateTimer(blnCurrentGameState And m_blnCurrentlyOnBench, _
                                        TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundGameTimeOnBench"))), _
                                        datLastClockUpdate, _
                                        datCurrentTime)
        m_tsQuarterTimeOnField.UpdateTimer(blnCurrentGameState And Not m_blnCurrentlyOnBench, _
                                           TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundQuarterTimeOnField"))), _
                                           datLastClockUpdate, _
                                           datCurrentTime)
        m_tsQuarterTimeOnBench.UpdateTimer(blnCurrentGameState And m_blnCurrentlyOnBench, _
                                           TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundQuarterTimeOnBench"))), _
                                           datLastClockUpdate, _
                                           datCurrentTime)
        m_tsCurrentTime.UpdateTimer(blnCurrentGameState, _
                                    TimeSpan.FromMilliseconds(CLng(drRow("TimeOnGroundCurrentTime"))), _
                                    datLastClockUpdate, _
                                    datCurrentTime)
        'Store the benchcount
        m_intBenchCount = CInt(drRow("TimeOnGroundBenchCount"))
        End SyncLock

    End Sub


End Class
'clsPlayerRotations
