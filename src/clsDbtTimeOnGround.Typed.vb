Partial Friend NotInheritable Class clsDbtTimeOnGround

    ''' <summary>
    ''' The members of the typed table that clsDbtTimeOnGround.17.vb does not hold: column fields and
    ''' properties, constructors, row access and the four row events raised by its OnRow* overrides.
    ''' </summary>
    Partial Friend Class clsDttTimeOnGround

        ''' <summary>
        ''' Each field holds one column of tTimeOnGround. The ordinary constructor sets them through
        ''' InitClass; after Clone or deserialization, InitVars binds them again by name.
        ''' </summary>
        Private m_dcTimeOnGroundID As DataColumn
        ''' <summary>
        ''' ClubID, PlayerID and GameDayID are the three values that
        ''' DeleteEntryByGameDayClubPlayerID matches together, while GetEntryByPlayer matches only
        ''' GameDayID and PlayerID, so a player with rows under two clubs on one game day gives
        ''' GetEntryByPlayer the first row the query returns.
        ''' </summary>
        Private m_dcClubID As DataColumn
        Private m_dcPlayerID As DataColumn
        Private m_dcGameDayID As DataColumn
        ''' <summary>
        ''' UpdateWithTimestamp takes a column name and sets that column to the database's
        ''' CURRENT_TIMESTAMP in the same UPDATE as its other values; the name goes into the SQL
        ''' inside brackets, so it must name a real column such as one of these two.
        ''' </summary>
        Private m_dcTimeOnGroundClockUpdateTimestamp As DataColumn
        Private m_dcTimeOnGroundBenchUpdateTimestamp As DataColumn
        ''' <summary>
        ''' The whole-game pair and the unnumbered quarter pair sit beside four numbered groups, one
        ''' each for quarters 1 to 4, and each group has TimeOnField, TimeOnBench, BenchCount and
        ''' Interchange columns.
        ''' </summary>
        Private m_dcTimeOnGroundGameTimeOnField As DataColumn
        Private m_dcTimeOnGroundGameTimeOnBench As DataColumn
        Private m_dcTimeOnGroundQuarterTimeOnField As DataColumn
        Private m_dcTimeOnGroundQuarterTimeOnBench As DataColumn
        Private m_dcTimeOnGroundQuarter1TimeOnField As DataColumn
        Private m_dcTimeOnGroundQuarter1TimeOnBench As DataColumn
        Private m_dcTimeOnGroundQuarter1BenchCount As DataColumn
        Private m_dcTimeOnGroundQuarter1Interchange As DataColumn
        Private m_dcTimeOnGroundQuarter2TimeOnField As DataColumn
        Private m_dcTimeOnGroundQuarter2TimeOnBench As DataColumn
        Private m_dcTimeOnGroundQuarter2BenchCount As DataColumn
        Private m_dcTimeOnGroundQuarter2Interchange As DataColumn
        Private m_dcTimeOnGroundQuarter3TimeOnField As DataColumn
        Private m_dcTimeOnGroundQuarter3TimeOnBench As DataColumn
        Private m_dcTimeOnGroundQuarter3BenchCount As DataColumn
        Private m_dcTimeOnGroundQuarter3Interchange As DataColumn
        Private m_dcTimeOnGroundQuarter4TimeOnField As DataColumn
        Private m_dcTimeOnGroundQuarter4TimeOnBench As DataColumn
        Private m_dcTimeOnGroundQuarter4BenchCount As DataColumn
        Private m_dcTimeOnGroundQuarter4Interchange As DataColumn
        Private m_dcTimeOnGroundLastTimeOnBench As DataColumn
        ''' <summary>
        ''' TimeOnGroundCurrentTime is a stored column. The TimeOnGroundCurrentTimestamp value that
        ''' GetEntry adds in its SELECT has no field in this table, and GetEntry returns rows of a
        ''' plain DataTable rather than clsDrtTimeOnGround rows.
        ''' </summary>
        Private m_dcTimeOnGroundCurrentTime As DataColumn
        Private m_dcTimeOnGroundCurrentlyOnBench As DataColumn
        Private m_dcTimeOnGroundBenchCount As DataColumn
        Private m_dcTimeOnGroundInterchange As DataColumn
        Private m_dcTimeOnGroundHealthState As DataColumn
        Private m_dcTimeOnGroundFlashingState As DataColumn
        Private m_dcTimeOnGroundCurrentlyOnBenchLast As DataColumn

        ''' <summary>
        ''' Handlers attach to one table instance. Clone creates a new instance through
        ''' CreateInstance, so a cloned table starts with no handlers.
        ''' </summary>
        Public Event tTimeOnGroundRowChanging As tTimeOnGroundRowChangeEventHandler
        Public Event tTimeOnGroundRowChanged As tTimeOnGroundRowChangeEventHandler
        Public Event tTimeOnGroundRowDeleting As tTimeOnGroundRowChangeEventHandler
        Public Event tTimeOnGroundRowDeleted As tTimeOnGroundRowChangeEventHandler

        ''' <summary>
        ''' This path builds the columns through InitClass. The serialization constructor and Clone
        ''' receive columns that already exist, so they call InitVars instead.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "tTimeOnGround"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The base constructor restores the columns from the serialized data; InitVars rebinds the
        ''' column fields to them by name.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            ' The constructor is Protected, so it is reached only by the serialization machinery
            ' or a derived class, never by ordinary New.
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' The column properties return their fields unchanged, so after Clone or deserialization
        ''' they are correct only because InitVars has bound them again.
        ''' </summary>
        Public ReadOnly Property TimeOnGroundIDColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundID
            End Get
        End Property

        Public ReadOnly Property ClubIDColumn() As DataColumn
            Get
                Return Me.m_dcClubID
            End Get
        End Property

        Public ReadOnly Property PlayerIDColumn() As DataColumn
            Get
                Return Me.m_dcPlayerID
            End Get
        End Property

        Public ReadOnly Property GameDayIDColumn() As DataColumn
            Get
                Return Me.m_dcGameDayID
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundClockUpdateTimestampColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundClockUpdateTimestamp
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundBenchUpdateTimestampColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundBenchUpdateTimestamp
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundGameTimeOnFieldColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundGameTimeOnField
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundGameTimeOnBenchColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundGameTimeOnBench
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarterTimeOnFieldColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarterTimeOnField
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarterTimeOnBenchColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarterTimeOnBench
            End Get
        End Property

        ''' <summary>
        ''' The quarter-numbered properties follow one pattern for Quarter1 to Quarter4, so code
        ''' that picks a column by quarter number has to choose among these four sets itself; the
        ''' table offers no indexed lookup.
        ''' </summary>
        Public ReadOnly Property TimeOnGroundQuarter1TimeOnFieldColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter1TimeOnField
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter1TimeOnBenchColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter1TimeOnBench
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter1BenchCountColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter1BenchCount
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter1InterchangeColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter1Interchange
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter2TimeOnFieldColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter2TimeOnField
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter2TimeOnBenchColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter2TimeOnBench
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter2BenchCountColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter2BenchCount
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter2InterchangeColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter2Interchange
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter3TimeOnFieldColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter3TimeOnField
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter3TimeOnBenchColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter3TimeOnBench
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter3BenchCountColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter3BenchCount
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter3InterchangeColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter3Interchange
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter4TimeOnFieldColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter4TimeOnField
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter4TimeOnBenchColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter4TimeOnBench
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter4BenchCountColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter4BenchCount
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundQuarter4InterchangeColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundQuarter4Interchange
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundLastTimeOnBenchColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundLastTimeOnBench
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundCurrentTimeColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundCurrentTime
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundCurrentlyOnBenchColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundCurrentlyOnBench
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundBenchCountColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundBenchCount
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundInterchangeColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundInterchange
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundHealthStateColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundHealthState
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundFlashingStateColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundFlashingState
            End Get
        End Property

        Public ReadOnly Property TimeOnGroundCurrentlyOnBenchLastColumn() As DataColumn
            Get
                Return Me.m_dcTimeOnGroundCurrentlyOnBenchLast
            End Get
        End Property

        ''' <summary>
        ''' Counts every entry in Rows, including rows marked Deleted that stay there until
        ''' AcceptChanges removes them.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws IndexOutOfRangeException, and a row that is not a
        ''' clsDrtTimeOnGround would fail the CType.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrtTimeOnGround
            Get
                Return CType(Me.Rows(index), clsDrtTimeOnGround)
            End Get
        End Property

        ''' <summary>
        ''' Rows.Add raises the base row-change notifications with action Add, which reach the
        ''' OnRow* overrides. It throws if the row already belongs to this table or to another one,
        ''' or if a column that refuses DBNull is still unset.
        ''' </summary>
        Public Sub AddtTimeOnGroundRow(ByVal row As clsDrtTimeOnGround)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The clone's fields are rebound to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            ' MyBase.Clone copies the schema without rows or event handlers. The CType succeeds
            ' because CreateInstance returns a clsDttTimeOnGround.
            Dim cln As clsDttTimeOnGround = CType(MyBase.Clone, clsDttTimeOnGround)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base DataTable calls this factory for Clone and Copy, so those copies stay
        ''' clsDttTimeOnGround and keep the typed members.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDttTimeOnGround
        End Function

        ''' <summary>
        ''' Looks each column up by the name InitClass gives it.
        ''' </summary>
        Friend Sub InitVars()
            ' Columns(name) returns Nothing for a name the table lacks, which leaves that field
            ' Nothing and makes later access through its property fail. Clone and the
            ' serialization constructor both depend on every one of these names being present.
            Me.m_dcTimeOnGroundID = Me.Columns("TimeOnGroundID")
            Me.m_dcClubID = Me.Columns("ClubID")
            Me.m_dcPlayerID = Me.Columns("PlayerID")
            Me.m_dcGameDayID = Me.Columns("GameDayID")
            Me.m_dcTimeOnGroundClockUpdateTimestamp = Me.Columns("TimeOnGroundClockUpdateTimestamp")
            Me.m_dcTimeOnGroundBenchUpdateTimestamp = Me.Columns("TimeOnGroundBenchUpdateTimestamp")
            Me.m_dcTimeOnGroundGameTimeOnField = Me.Columns("TimeOnGroundGameTimeOnField")
            Me.m_dcTimeOnGroundGameTimeOnBench = Me.Columns("TimeOnGroundGameTimeOnBench")
            Me.m_dcTimeOnGroundQuarterTimeOnField = Me.Columns("TimeOnGroundQuarterTimeOnField")
            Me.m_dcTimeOnGroundQuarterTimeOnBench = Me.Columns("TimeOnGroundQuarterTimeOnBench")
            Me.m_dcTimeOnGroundQuarter1TimeOnField = Me.Columns("TimeOnGroundQuarter1TimeOnField")
            Me.m_dcTimeOnGroundQuarter1TimeOnBench = Me.Columns("TimeOnGroundQuarter1TimeOnBench")
            Me.m_dcTimeOnGroundQuarter1BenchCount = Me.Columns("TimeOnGroundQuarter1BenchCount")
            Me.m_dcTimeOnGroundQuarter1Interchange = Me.Columns("TimeOnGroundQuarter1Interchange")
            Me.m_dcTimeOnGroundQuarter2TimeOnField = Me.Columns("TimeOnGroundQuarter2TimeOnField")
            Me.m_dcTimeOnGroundQuarter2TimeOnBench = Me.Columns("TimeOnGroundQuarter2TimeOnBench")
            Me.m_dcTimeOnGroundQuarter2BenchCount = Me.Columns("TimeOnGroundQuarter2BenchCount")
            Me.m_dcTimeOnGroundQuarter2Interchange = Me.Columns("TimeOnGroundQuarter2Interchange")
            Me.m_dcTimeOnGroundQuarter3TimeOnField = Me.Columns("TimeOnGroundQuarter3TimeOnField")
            Me.m_dcTimeOnGroundQuarter3TimeOnBench = Me.Columns("TimeOnGroundQuarter3TimeOnBench")
            Me.m_dcTimeOnGroundQuarter3BenchCount = Me.Columns("TimeOnGroundQuarter3BenchCount")
            Me.m_dcTimeOnGroundQuarter3Interchange = Me.Columns("TimeOnGroundQuarter3Interchange")
            Me.m_dcTimeOnGroundQuarter4TimeOnField = Me.Columns("TimeOnGroundQuarter4TimeOnField")
            Me.m_dcTimeOnGroundQuarter4TimeOnBench = Me.Columns("TimeOnGroundQuarter4TimeOnBench")
            Me.m_dcTimeOnGroundQuarter4BenchCount = Me.Columns("TimeOnGroundQuarter4BenchCount")
            Me.m_dcTimeOnGroundQuarter4Interchange = Me.Columns("TimeOnGroundQuarter4Interchange")
            ' The last eight columns are not tied to a quarter number; they are bound by name like
            ' the rest, so a column renamed in InitClass has to be renamed here too.
            Me.m_dcTimeOnGroundLastTimeOnBench = Me.Columns("TimeOnGroundLastTimeOnBench")
            Me.m_dcTimeOnGroundCurrentTime = Me.Columns("TimeOnGroundCurrentTime")
            Me.m_dcTimeOnGroundCurrentlyOnBench = Me.Columns("TimeOnGroundCurrentlyOnBench")
            Me.m_dcTimeOnGroundBenchCount = Me.Columns("TimeOnGroundBenchCount")
            Me.m_dcTimeOnGroundInterchange = Me.Columns("TimeOnGroundInterchange")
            Me.m_dcTimeOnGroundHealthState = Me.Columns("TimeOnGroundHealthState")
            Me.m_dcTimeOnGroundFlashingState = Me.Columns("TimeOnGroundFlashingState")
            Me.m_dcTimeOnGroundCurrentlyOnBenchLast = Me.Columns("TimeOnGroundCurrentlyOnBenchLast")
        End Sub

    End Class

End Class
