' Holds one player's bench slot in a quarter's rotation and pushes that player's name, number,
' note flag and colours onto a bench control. The constructor loads the slot by RotationSetupID
' and then loads the player by the PlayerID that this first row returns, so the two lookups must
' run in that order. The lock m_objSyncObject guards the fields read by the properties and by
' UpdateControl. SyncFromDatabaseRotation overwrites the placement fields from a later rotation
' row without locking. Changes to Row, Column or Note reach the control only when UpdateControl
' runs again.
Imports System.Data.SqlClient
Imports System.Threading
Imports GameDay.modGlobals

Public Class clsPlayerRotationsBench
    ' Member Variables

    ' The control bound to the data object
    Private WithEvents m_rpDisplayControl As ucRotationsBenchPlayer

    Private m_objSyncObject As New Object ' To provide thread safe access

    ''' <summary>
    ''' The fields from here to m_strPropNote mirror the rotation setup row. The three below come
    ''' from the player row.
    ''' </summary>
    Private m_guidPropRotationSetupID As Guid
    Private m_guidPropGameDayID As Guid
    Private m_intPropQuarter As Integer
    Private m_guidPropPlayerID As Guid
    Private m_intPropRow As Integer
    Private m_intPropColumn As Integer
    Private m_strPropNote As String

    Private m_strPropPlayerName As String
    Private m_intPropPlayerNumber As Integer
    Private m_cPropPlayerColor As Color


    Public Sub New(guidRotationSetupID As Guid)
        Dim sqlParameters(0) As SqlParameter
        Dim drRow As DataRow

        sqlParameters(0) = New SqlParameter("@RotationSetupID", guidRotationSetupID)
        ' All other parameters will use the database default value
        drRow = GameDay.clsDbpRotationSetup.GetDataRow(sqlParameters)
        m_guidPropRotationSetupID = guidRotationSetupID
        ' Every column read here except PlayerColour is converted without a null check, so a
        ' DBNull in any of them makes the CType or CStr conversion throw.
        m_guidPropGameDayID = CType(drRow("GameDayID"), Guid)
        m_intPropQuarter = CInt(drRow("RotationSetupQuarter"))
        m_guidPropPlayerID = CType(drRow("PlayerID"), Guid)
        m_intPropRow = CInt(drRow("RotationSetupRow"))
        m_intPropColumn = CInt(drRow("RotationSetupColumn"))
        m_strPropNote = CStr(drRow("RotationNote"))

        ' ReDim replaces the array, so the player lookup sends only @PlayerID and not the earlier
        ' @RotationSetupID parameter.
        ReDim sqlParameters(0)
        sqlParameters(0) = New SqlParameter("@PlayerID", m_guidPropPlayerID)

        ' All other parameters will use the database default value
        drRow = GameDay.clsDbpPlayers.GetDataRow(sqlParameters)
        m_strPropPlayerName = CStr(drRow("PlayerAbbrName"))
        ' The value goes through CStr before CInt, so a stored "12" becomes 12, and text that is
        ' not a number throws InvalidCastException.
        m_intPropPlayerNumber = CInt(CStr(drRow("PlayerGuernseyNum")))
        If drRow.IsNull("PlayerColour") Then
            m_cPropPlayerColor = Color.Black
        Else
            ' The Or sets the alpha byte to opaque. For example, a stored 0x336699 becomes
            ' 0xFF336699. Without it, a colour stored with no alpha would draw fully transparent.
            m_cPropPlayerColor = Color.FromArgb(CInt(drRow("PlayerColour")) Or &HFF000000)
        End If

        ' No display control is attached during construction, so this call does nothing until
        ' DisplayPanel is assigned.
        UpdateControl()

    End Sub

#Region "Standard Properties that map directly to a field in the database (ie. no lookups)"

    Public Property RotationSetupID As Guid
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

    Public ReadOnly Property GameDayID As Guid
        Get
            Return m_guidPropGameDayID
        End Get
    End Property

    Public ReadOnly Property Quarter As Integer
        Get
            SyncLock m_objSyncObject
                Return m_intPropQuarter
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property PlayerID As Guid
        Get
            SyncLock m_objSyncObject
                Return m_guidPropPlayerID
            End SyncLock
        End Get
    End Property

    Public Property Row As Integer
        Get
            SyncLock m_objSyncObject
                Return m_intPropRow
            End SyncLock
        End Get
        Set(ByVal value As Integer)
            SyncLock m_objSyncObject
                ' The comparison only skips a redundant write. It raises no event and does not
                ' refresh the control.
                If m_intPropRow <> value Then
                    m_intPropRow = value
                End If
            End SyncLock
        End Set
    End Property

    Public Property Column As Integer
        Get
            SyncLock m_objSyncObject
                Return m_intPropColumn
            End SyncLock
        End Get
        Set(ByVal value As Integer)
            SyncLock m_objSyncObject
                If m_intPropColumn <> value Then
                    m_intPropColumn = value
                End If
            End SyncLock
        End Set
    End Property

    Public Property Note As String
        Get
            SyncLock m_objSyncObject
                Return m_strPropNote
            End SyncLock
        End Get
        Set(ByVal value As String)
            SyncLock m_objSyncObject
                ' Changing the note does not update the control's HasNote flag until UpdateControl
                ' is called.
                If m_strPropNote <> value Then
                    m_strPropNote = value
                End If
            End SyncLock
        End Set
    End Property

    Public ReadOnly Property PlayerName As String
        Get
            SyncLock m_objSyncObject
                Return m_strPropPlayerName
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property PlayerNumber As Integer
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

#End Region

    ''' <summary>
    ''' Assigning this property redraws the new control at once. Assigning Nothing detaches the
    ''' control, and later UpdateControl calls then do nothing.
    ''' </summary>
    Public Property DisplayPanel As ucRotationsBenchPlayer
        Get
            Return m_rpDisplayControl
        End Get
        Set(value As ucRotationsBenchPlayer)
            m_rpDisplayControl = value
            UpdateControl() ' Sync the DisplayPanel with the data object at this point because the DisplayPanel was changed
        End Set
    End Property

    Public Sub UpdateControl()
        SyncLock m_objSyncObject
            If Not m_rpDisplayControl Is Nothing Then
                m_rpDisplayControl.PlayerName = m_strPropPlayerName
                m_rpDisplayControl.JerseyNumber = m_intPropPlayerNumber
                ' An empty or Nothing note shows as having no note.
                m_rpDisplayControl.HasNote = Not String.IsNullOrEmpty(m_strPropNote)

                ' With the setting on, the control uses the player's own colour and that colour
                ' with a -64 brightness offset. With it off, it uses fixed grey shades, so the
                ' setting is read again on each refresh.
                If Settings.RotationBenchColors Then
                    m_rpDisplayControl.BackColor = AdjustColorBrightness(m_cPropPlayerColor, 0)
                    m_rpDisplayControl.BackColor2 = AdjustColorBrightness(m_cPropPlayerColor, -64)
                Else
                    m_rpDisplayControl.BackColor = Color.Gray
                    m_rpDisplayControl.BackColor2 = Color.FromArgb(64, 64, 64)
                End If
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Updates only quarter, row, column and note from a rotation row. The player fields and the
    ''' control are left unchanged, so the caller must call UpdateControl to show the new note
    ''' state.
    ''' </summary>
    Public Sub SyncFromDatabaseRotation(drRow As DataRow)
        ' NOTE - This Sub does not lock m_objSyncObject because it is always called by a public sub/function that already has done so
        ' There is no public sub which would call this sub outside of a lock, and adding one would be inviting the risk of a deadlock
        m_intPropQuarter = CInt(drRow("RotationSetupQuarter"))
        m_intPropRow = CInt(drRow("RotationSetupRow"))
        m_intPropColumn = CInt(drRow("RotationSetupColumn"))
        m_strPropNote = CStr(drRow("RotationNote"))
    End Sub


End Class
