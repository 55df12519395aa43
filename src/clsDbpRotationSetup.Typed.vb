Partial Friend NotInheritable Class clsDbpRotationSetup

    ''' <summary>
    ''' Typed table of pRotationSetup, in the form of the other typed tables of the DAL.
    ''' </summary>
    Friend Class clsDtpRotationSetup
        Inherits TypedTableBase(Of clsDrpRotationSetup)

        ''' <summary>
        ''' Each field holds one column of the table. InitClass sets the fields when the table is
        ''' built, InitVars resets them after Clone, and every clsDrpRotationSetup property reads
        ''' and writes through them.
        ''' </summary>
        Private m_dcRotationSetupID As DataColumn
        Private m_dcGameDayID As DataColumn
        Private m_dcRotationSetupQuarter As DataColumn
        Private m_dcPlayerID As DataColumn
        Private m_dcRotationSetupRow As DataColumn
        Private m_dcRotationSetupColumn As DataColumn
        Private m_dcRotationNote As DataColumn
        Private m_dcRotationPlayerBench As DataColumn

        ''' <summary>
        ''' MyBase.New runs the TypedTableBase constructor first; then BeginInit and EndInit bracket
        ''' InitClass, so the column setup counts as one initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "pRotationSetup"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The column properties return their fields as they stand; after Clone they point at the
        ''' clone's columns only because Clone calls InitVars.
        ''' </summary>
        Public ReadOnly Property RotationSetupIDColumn() As DataColumn
            Get
                Return Me.m_dcRotationSetupID
            End Get
        End Property

        Public ReadOnly Property GameDayIDColumn() As DataColumn
            Get
                Return Me.m_dcGameDayID
            End Get
        End Property

        Public ReadOnly Property RotationSetupQuarterColumn() As DataColumn
            Get
                Return Me.m_dcRotationSetupQuarter
            End Get
        End Property

        Public ReadOnly Property PlayerIDColumn() As DataColumn
            Get
                Return Me.m_dcPlayerID
            End Get
        End Property

        Public ReadOnly Property RotationSetupRowColumn() As DataColumn
            Get
                Return Me.m_dcRotationSetupRow
            End Get
        End Property

        Public ReadOnly Property RotationSetupColumnColumn() As DataColumn
            Get
                Return Me.m_dcRotationSetupColumn
            End Get
        End Property

        Public ReadOnly Property RotationNoteColumn() As DataColumn
            Get
                Return Me.m_dcRotationNote
            End Get
        End Property

        Public ReadOnly Property RotationPlayerBenchColumn() As DataColumn
            Get
                Return Me.m_dcRotationPlayerBench
            End Get
        End Property

        ''' <summary>
        ''' Counts every row in Rows, including rows marked Deleted, since DataRowCollection keeps
        ''' those until AcceptChanges removes them.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws IndexOutOfRangeException. The cast holds because
        ''' NewRowFromBuilder makes every row of this table a clsDrpRotationSetup.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrpRotationSetup
            Get
                Return CType(Me.Rows(index), clsDrpRotationSetup)
            End Get
        End Property

        ''' <summary>
        ''' Rows.Add refuses a row that already belongs to a table or was made by another table, and
        ''' it refuses DBNull in any column but RotationNote, so every other column must be set
        ''' before the call.
        ''' </summary>
        Public Sub AddpRotationSetupRow(ByVal row As clsDrpRotationSetup)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The new row is detached and every column holds DBNull until set.
        ''' </summary>
        Public Function NewpRotationSetupRow() As clsDrpRotationSetup
            Return CType(Me.NewRow, clsDrpRotationSetup)
        End Function

        ''' <summary>
        ''' The base Clone builds the copy's columns itself, so the fields the copy's constructor
        ''' set no longer name its columns; InitVars binds them again by name. The copy holds no
        ''' rows.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtpRotationSetup = CType(MyBase.Clone, clsDtpRotationSetup)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base DataTable calls this factory for Clone and Copy, so the copy is a
        ''' clsDtpRotationSetup and the CType in Clone succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtpRotationSetup
        End Function

        ''' <summary>
        ''' Columns(name) returns Nothing for a name the table lacks, which would leave that field
        ''' Nothing, so each name here must match the one InitClass gives the column.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcRotationSetupID = Me.Columns("RotationSetupID")
            Me.m_dcGameDayID = Me.Columns("GameDayID")
            Me.m_dcRotationSetupQuarter = Me.Columns("RotationSetupQuarter")
            Me.m_dcPlayerID = Me.Columns("PlayerID")
            Me.m_dcRotationSetupRow = Me.Columns("RotationSetupRow")
            Me.m_dcRotationSetupColumn = Me.Columns("RotationSetupColumn")
            Me.m_dcRotationNote = Me.Columns("RotationNote")
            Me.m_dcRotationPlayerBench = Me.Columns("RotationPlayerBench")
        End Sub

        ''' <summary>
        ''' Only RotationNote accepts DBNull.
        ''' </summary>
        Private Sub InitClass()
            ' Columns.Add assigns ordinals in this order, from RotationSetupID at 0 to
            ' RotationPlayerBench at 7, and each name here is the one that InitVars looks up.
            Me.m_dcRotationSetupID = New DataColumn("RotationSetupID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcRotationSetupID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRotationSetupID)
            Me.m_dcGameDayID = New DataColumn("GameDayID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcGameDayID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcGameDayID)
            Me.m_dcRotationSetupQuarter = New DataColumn("RotationSetupQuarter", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcRotationSetupQuarter.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRotationSetupQuarter)
            Me.m_dcPlayerID = New DataColumn("PlayerID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcPlayerID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcPlayerID)
            ' RotationSetupRow, RotationSetupColumn and RotationSetupQuarter are plain Int32
            ' values; the table sets no range and no uniqueness on them, so a duplicate row and
            ' column within one quarter is not refused here.
            Me.m_dcRotationSetupRow = New DataColumn("RotationSetupRow", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcRotationSetupRow.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRotationSetupRow)
            Me.m_dcRotationSetupColumn = New DataColumn("RotationSetupColumn", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcRotationSetupColumn.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRotationSetupColumn)
            Me.m_dcRotationNote = New DataColumn("RotationNote", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcRotationNote.AllowDBNull = True
            Me.Columns.Add(Me.m_dcRotationNote)
            ' SetPlayerBenchByPlayerIDGameDayID changes this flag only in the database, in one
            ' UPDATE over all of a player's quarters, so rows loaded before that call keep their
            ' old value until they are fetched again.
            Me.m_dcRotationPlayerBench = New DataColumn("RotationPlayerBench", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            Me.m_dcRotationPlayerBench.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRotationPlayerBench)
        End Sub

        ''' <summary>
        ''' Makes every row created by this table a clsDrpRotationSetup, which the casts in the DAL rely on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrpRotationSetup(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrpRotationSetup)
        End Function

    End Class

    ''' <summary>
    ''' Each property reads or writes its column through the owning table's column objects, so a row
    ''' works only with the table that created it.
    ''' </summary>
    Friend Class clsDrpRotationSetup
        Inherits DataRow

        ''' <summary>
        ''' The owning table is cached once, so the properties need no cast on each access.
        ''' </summary>
        Private m_dtpRotationSetup As clsDtpRotationSetup

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The base DataRow constructor sets Me.Table from the builder, and that builder comes
            ' from clsDtpRotationSetup.NewRowFromBuilder, so this cast matches.
            Me.m_dtpRotationSetup = CType(Me.Table, clsDtpRotationSetup)
        End Sub

        Public Property RotationSetupID() As System.Guid
            Get
                ' A required column still holds DBNull on a new row until it is set. CType of
                ' DBNull to Guid then throws InvalidCastException here, not the
                ' StrongTypingException that RotationNote gives.
                Return CType(Me(Me.m_dtpRotationSetup.RotationSetupIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                ' The DataRow indexer converts and stores the value and raises the table's
                ' column-change events; on an Unchanged row already in the table it also marks the
                ' row Modified.
                Me(Me.m_dtpRotationSetup.RotationSetupIDColumn) = Value
            End Set
        End Property

        Public Property GameDayID() As System.Guid
            Get
                Return CType(Me(Me.m_dtpRotationSetup.GameDayIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                Me(Me.m_dtpRotationSetup.GameDayIDColumn) = Value
            End Set
        End Property

        Public Property RotationSetupQuarter() As Integer
            Get
                ' Casting DBNull to Integer fails the same way as in RotationSetupID, so a new row
                ' must have its quarter set before it is read.
                Return CType(Me(Me.m_dtpRotationSetup.RotationSetupQuarterColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtpRotationSetup.RotationSetupQuarterColumn) = Value
            End Set
        End Property

        Public Property PlayerID() As System.Guid
            Get
                Return CType(Me(Me.m_dtpRotationSetup.PlayerIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                Me(Me.m_dtpRotationSetup.PlayerIDColumn) = Value
            End Set
        End Property

        Public Property RotationSetupRow() As Integer
            Get
                Return CType(Me(Me.m_dtpRotationSetup.RotationSetupRowColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtpRotationSetup.RotationSetupRowColumn) = Value
            End Set
        End Property

        Public Property RotationSetupColumn() As Integer
            Get
                Return CType(Me(Me.m_dtpRotationSetup.RotationSetupColumnColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtpRotationSetup.RotationSetupColumnColumn) = Value
            End Set
        End Property

        Public Property RotationNote() As String
            Get
                Try
                    ' Casting DBNull to String throws InvalidCastException, and the Catch rethrows
                    ' it as a StrongTypingException that names the column. Calling
                    ' IsRotationNoteNull first avoids the exception.
                    Return CType(Me(Me.m_dtpRotationSetup.RotationNoteColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'RotationNote' in table 'pRotationSetup' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtpRotationSetup.RotationNoteColumn) = Value
            End Set
        End Property

        Public Function IsRotationNoteNull() As Boolean
            ' IsNull is True for DBNull, which a new row holds until RotationNote is set and which
            ' SetRotationNoteNull writes back.
            Return Me.IsNull(Me.m_dtpRotationSetup.RotationNoteColumn)
        End Function

        Public Sub SetRotationNoteNull()
            ' Convert.DBNull is DBNull.Value; writing it clears the note, since the String
            ' property cannot be given DBNull.
            Me(Me.m_dtpRotationSetup.RotationNoteColumn) = System.Convert.DBNull
        End Sub

        Public Property RotationPlayerBench() As Boolean
            Get
                ' A Boolean cast of DBNull throws InvalidCastException, as it does for the other
                ' required columns.
                Return CType(Me(Me.m_dtpRotationSetup.RotationPlayerBenchColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.m_dtpRotationSetup.RotationPlayerBenchColumn) = Value
            End Set
        End Property

    End Class

End Class
