' Defines the players table of a typed DataSet, with its own row type and event-argument type. The
' table builds its seventeen columns once in InitClass and makes every row as a clsDrpPlayers
' through NewRowFromBuilder. It also passes each base row event on as a typed event carrying a
' clsDtpPlayersRowChangeEventArgs. Each row keeps a reference to its owning table and reads and
' writes every column through that table's column properties, casting the stored object to the
' property's type. Three columns accept DBNull and get extra Is...Null and Set...Null members, so
' callers can test a value before reading it.
Imports System
Imports System.Data

Partial Friend NotInheritable Class clsDbpPlayers
    Inherits DataSet

    '''################################################################################################################################################################'''
    '''############################################################ THE DATA SET : PLAYERS ############################################################################'''
    '''################################################################################################################################################################'''
    Partial Friend Class clsDtpPlayers
        Inherits TypedTableBase(Of clsDrpPlayers)

        ''' <summary>
        ''' Columns.Add appends, so the order here sets each column's ordinal: PlayerID is 0 and
        ''' PlayerDeleted is 16. Every column except PlayerColour, PlayerProfile and PlayerTag sets
        ''' AllowDBNull to False. A row added to the table with any of those fourteen columns still
        ''' holding DBNull is therefore refused by ADO.NET.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcPlayerID = New System.Data.DataColumn("PlayerID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerID)
            Me.m_dcPlayerFullName = New System.Data.DataColumn("PlayerFullName", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerFullName.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerFullName)
            Me.m_dcPlayerAbbrName = New System.Data.DataColumn("PlayerAbbrName", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerAbbrName.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerAbbrName)
            Me.m_dcClubID = New System.Data.DataColumn("ClubID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcClubID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcClubID)
            Me.m_dcPlayerGuernseyNum = New System.Data.DataColumn("PlayerGuernseyNum", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerGuernseyNum.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerGuernseyNum)
            Me.m_dcPlayerActive = New System.Data.DataColumn("PlayerActive", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerActive.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerActive)
            Me.m_dcPlayerNote = New System.Data.DataColumn("PlayerNote", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerNote.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerNote)
            Me.m_dcPlayerColour = New System.Data.DataColumn("PlayerColour", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            ' PlayerColour is the first of the three columns that may hold DBNull, which is why
            ' the row class wraps its getter and adds IsPlayerColourNull and SetPlayerColourNull.
            Me.m_dcPlayerColour.AllowDBNull = True
            Me.Columns.Add(Me.m_dcPlayerColour)
            Me.m_dcPlayerIsInjured = New System.Data.DataColumn("PlayerIsInjured", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerIsInjured.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerIsInjured)
            Me.m_dcPlayerGroundThresholdYellow = New System.Data.DataColumn("PlayerGroundThresholdYellow", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerGroundThresholdYellow.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerGroundThresholdYellow)
            Me.m_dcPlayerGroundThresholdRed = New System.Data.DataColumn("PlayerGroundThresholdRed", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerGroundThresholdRed.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerGroundThresholdRed)
            Me.m_dcPlayerBenchThresholdYellow = New System.Data.DataColumn("PlayerBenchThresholdYellow", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerBenchThresholdYellow.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerBenchThresholdYellow)
            Me.m_dcPlayerBenchThresholdGreen = New System.Data.DataColumn("PlayerBenchThresholdGreen", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerBenchThresholdGreen.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerBenchThresholdGreen)
            Me.m_dcPlayerPosition = New System.Data.DataColumn("PlayerPosition", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerPosition.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerPosition)
            ' Each PlayerProfile cell holds a whole byte array, or DBNull because this column
            ' allows it.
            Me.m_dcPlayerProfile = New System.Data.DataColumn("PlayerProfile", GetType(System.Byte()), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerProfile.AllowDBNull = True
            Me.Columns.Add(Me.m_dcPlayerProfile)
            Me.m_dcPlayerTag = New System.Data.DataColumn("PlayerTag", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerTag.AllowDBNull = True
            Me.Columns.Add(Me.m_dcPlayerTag)
            ' PlayerDeleted is an ordinary Boolean column, so setting it to True leaves the row in
            ' Rows; only RemovepPlayersRow or a DataRow deletion takes a row out.
            Me.m_dcPlayerDeleted = New System.Data.DataColumn("PlayerDeleted", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerDeleted.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerDeleted)
        End Sub

        ''' <summary>
        ''' The cast cannot fail, because NewRow builds the row through the NewRowFromBuilder
        ''' override below. The row it returns is detached, and its non-nullable columns start as
        ''' DBNull, so set them all before adding the row.
        ''' </summary>
        Public Function NewpPlayersRow() As clsDrpPlayers
            Return CType(Me.NewRow, clsDrpPlayers)
        End Function

        ''' <summary>
        ''' DataTable calls this for every row it creates, including rows made while loading data,
        ''' so each row in this table is a clsDrpPlayers.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrpPlayers(builder)
        End Function

        ''' <summary>
        ''' Reports the typed row class to the base DataTable so that it agrees with the rows
        ''' NewRowFromBuilder makes.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrpPlayers)
        End Function

        ''' <summary>
        ''' The base call runs first, so plain RowChanged handlers see the change before handlers of
        ''' the typed event do.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)

            ' pPlayersRowChangedEvent is the backing field Visual Basic keeps for the
            ' pPlayersRowChanged event; when it is Nothing, no typed handler is attached and the
            ' event arguments are never built.
            If (Not (Me.pPlayersRowChangedEvent) Is Nothing) Then
                ' The cast of e.Row holds because every row of this table is created as a
                ' clsDrpPlayers.
                RaiseEvent pPlayersRowChanged(Me, New clsDtpPlayersRowChangeEventArgs(CType(e.Row, clsDrpPlayers), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' RowChanging fires before the proposed values are committed; if a handler of the typed
        ''' event throws, the exception reaches the code that made the change, and the change does
        ''' not go through.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)

            ' Same guard as in OnRowChanged: the typed event is raised only when at least one
            ' handler is attached.
            If (Not (Me.pPlayersRowChangingEvent) Is Nothing) Then
                RaiseEvent pPlayersRowChanging(Me, New clsDtpPlayersRowChangeEventArgs(CType(e.Row, clsDrpPlayers), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' By the time RowDeleted fires, the row's state is Deleted, so handlers reading its
        ''' current column values through the typed properties get a
        ''' DeletedRowInaccessibleException.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)

            If (Not (Me.pPlayersRowDeletedEvent) Is Nothing) Then
                RaiseEvent pPlayersRowDeleted(Me, New clsDtpPlayersRowChangeEventArgs(CType(e.Row, clsDrpPlayers), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' RowDeleting fires while the row's values can still be read, so handlers that need the
        ''' player's data should use this event rather than pPlayersRowDeleted.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)

            If (Not (Me.pPlayersRowDeletingEvent) Is Nothing) Then
                RaiseEvent pPlayersRowDeleting(Me, New clsDtpPlayersRowChangeEventArgs(CType(e.Row, clsDrpPlayers), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection at once instead of marking it Deleted,
        ''' so no Deleted row is left behind for the change tracking to see.
        ''' </summary>
        Public Sub RemovepPlayersRow(ByVal row As clsDrpPlayers)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' All four typed events share this signature: the table as sender and the typed arguments
        ''' carrying the row and its action.
        ''' </summary>
        Public Delegate Sub pPlayersRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtpPlayersRowChangeEventArgs)

    End Class

    ''' <summary>
    ''' A typed row: every property maps one column of clsDtpPlayers to a .NET type, and all values
    ''' live in the base DataRow storage.
    ''' </summary>
    Friend Class clsDrpPlayers
        Inherits DataRow
        ''' <summary>
        ''' The owning table, cast once in the constructor so that each property can reach its
        ''' column without casting Me.Table again.
        ''' </summary>
        Private m_dtpPlayers As clsDtpPlayers

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The base constructor has already attached the row to its table through the builder.
            ' The cast holds because only clsDtpPlayers.NewRowFromBuilder constructs this class.
            Me.m_dtpPlayers = CType(Me.Table, clsDtpPlayers)
        End Sub

        Public Property PlayerID() As System.Guid
            Get
                ' The getters of non-nullable columns have no Try block. On a new row whose column
                ' was never set, the stored DBNull makes CType throw a plain InvalidCastException.
                Return CType(Me(Me.m_dtpPlayers.PlayerIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtpPlayers.PlayerIDColumn) = value
            End Set
        End Property

        Public Property PlayerFullName() As String
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerFullNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtpPlayers.PlayerFullNameColumn) = value
            End Set
        End Property

        Public Property PlayerAbbrName() As String
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerAbbrNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtpPlayers.PlayerAbbrNameColumn) = value
            End Set
        End Property

        Public Property ClubID() As System.Guid
            Get
                Return CType(Me(Me.m_dtpPlayers.ClubIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtpPlayers.ClubIDColumn) = value
            End Set
        End Property

        Public Property PlayerGuernseyNum() As Integer
            Get
                ' On a row whose PlayerGuernseyNum was never set, the stored DBNull makes CType
                ' throw here, just as in the PlayerID getter.
                Return CType(Me(Me.m_dtpPlayers.PlayerGuernseyNumColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtpPlayers.PlayerGuernseyNumColumn) = value
            End Set
        End Property

        Public Property PlayerActive() As Boolean
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerActiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtpPlayers.PlayerActiveColumn) = value
            End Set
        End Property

        Public Property PlayerNote() As String
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerNoteColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtpPlayers.PlayerNoteColumn) = value
            End Set
        End Property

        Public Property PlayerColour() As Integer
            Get
                ' Reading DBNull here raises an InvalidCastException, which is rethrown as a
                ' StrongTypingException with the original as inner exception, so callers should
                ' test IsPlayerColourNull before reading.
                Try
                    Return CType(Me(Me.m_dtpPlayers.PlayerColourColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PlayerColour' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Integer is a value type, so this setter can never store DBNull;
                ' SetPlayerColourNull is the only way to clear the column.
                Me(Me.m_dtpPlayers.PlayerColourColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True after SetPlayerColourNull and on a new row whose colour was never assigned.
        ''' </summary>
        Public Function IsPlayerColourNull() As Boolean
            Return Me.IsNull(Me.m_dtpPlayers.PlayerColourColumn)
        End Function

        Public Sub SetPlayerColourNull()
            ' System.Convert.DBNull is DBNull.Value, which the column accepts because AllowDBNull
            ' was set to True in InitClass.
            Me(Me.m_dtpPlayers.PlayerColourColumn) = System.Convert.DBNull
        End Sub

        Public Property PlayerIsInjured() As Boolean
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerIsInjuredColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtpPlayers.PlayerIsInjuredColumn) = value
            End Set
        End Property

        Public Property PlayerGroundThresholdYellow() As Integer
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerGroundThresholdYellowColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtpPlayers.PlayerGroundThresholdYellowColumn) = value
            End Set
        End Property

        Public Property PlayerGroundThresholdRed() As Integer
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerGroundThresholdRedColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtpPlayers.PlayerGroundThresholdRedColumn) = value
            End Set
        End Property

        Public Property PlayerBenchThresholdYellow() As Integer
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerBenchThresholdYellowColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtpPlayers.PlayerBenchThresholdYellowColumn) = value
            End Set
        End Property

        Public Property PlayerBenchThresholdGreen() As Integer
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerBenchThresholdGreenColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtpPlayers.PlayerBenchThresholdGreenColumn) = value
            End Set
        End Property

        Public Property PlayerPosition() As String
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerPositionColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtpPlayers.PlayerPositionColumn) = value
            End Set
        End Property

        Public Property PlayerProfile() As Byte()
            Get
                ' Same wrapping as PlayerColour: a DBNull profile surfaces as a
                ' StrongTypingException instead of a bare cast failure.
                Try
                    Return CType(Me(Me.m_dtpPlayers.PlayerProfileColumn), Byte())
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PlayerProfile' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte())
                Me(Me.m_dtpPlayers.PlayerProfileColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Test this before reading PlayerProfile to avoid the StrongTypingException on rows
        ''' without a profile.
        ''' </summary>
        Public Function IsPlayerProfileNull() As Boolean
            Return Me.IsNull(Me.m_dtpPlayers.PlayerProfileColumn)
        End Function

        Public Sub SetPlayerProfileNull()
            Me(Me.m_dtpPlayers.PlayerProfileColumn) = System.Convert.DBNull
        End Sub

        Public Property PlayerTag() As String
            Get
                ' PlayerTag follows the same pattern: the getter turns a DBNull cast failure into
                ' a StrongTypingException, so check IsPlayerTagNull first.
                Try
                    Return CType(Me(Me.m_dtpPlayers.PlayerTagColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PlayerTag' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtpPlayers.PlayerTagColumn) = value
            End Set
        End Property

        Public Function IsPlayerTagNull() As Boolean
            Return Me.IsNull(Me.m_dtpPlayers.PlayerTagColumn)
        End Function

        Public Sub SetPlayerTagNull()
            Me(Me.m_dtpPlayers.PlayerTagColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Changing this flag fires the table's RowChanging and RowChanged events like any other
        ''' column edit; it does not fire the deletion events.
        ''' </summary>
        Public Property PlayerDeleted() As Boolean
            Get
                Return CType(Me(Me.m_dtpPlayers.PlayerDeletedColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtpPlayers.PlayerDeletedColumn) = value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' Carries the typed row and the action that the table passes to its handlers; both are set
    ''' once in the constructor and then only read.
    ''' </summary>
    Friend Class clsDtpPlayersRowChangeEventArgs
        Inherits System.EventArgs
        Private eventRow As clsDrpPlayers
        Private eventAction As DataRowAction

        ''' <summary>
        ''' The row is stored as given, so during the deletion events it refers to the row being
        ''' deleted, whose values may no longer be readable.
        ''' </summary>
        Public Sub New(ByVal row As clsDrpPlayers, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrpPlayers
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' The DataRowAction the base table reported, for example Add, Change or Delete, passed on
        ''' unchanged from the DataRowChangeEventArgs.
        ''' </summary>
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
