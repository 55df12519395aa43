' Defines the typed row for the time-on-ground table, exposing each column of the owning
' clsDttTimeOnGround as a typed property. The constructor caches the owning table so every
' accessor can reach its column objects. Each getter and setter goes through the DataRow indexer,
' so writing a value on an attached row raises the table's change events. Required columns are
' read with a plain cast. Columns that allow DBNull are read inside a Try that turns
' InvalidCastException into StrongTypingException, and they come with Is...Null and Set...Null
' helpers to test or clear them.
Partial Friend NotInheritable Class clsDbtTimeOnGround
    ''' <summary>
    ''' Represents strongly named DataRow class.
    ''' </summary>
    Partial Friend Class clsDrtTimeOnGround
        Inherits DataRow

        ''' <summary>
        ''' Typed reference to the owning table, set once in the constructor. Indexing the row by
        ''' these column objects avoids a lookup by column name on every access.
        ''' </summary>
        Private m_dttTimeOnGround As clsDttTimeOnGround

        ''' <summary>
        ''' Rows are built by the table, not by callers: DataRowBuilder comes from DataTable, and
        ''' the table passes it here through NewRowFromBuilder.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' MyBase.New has already bound the row to the table the builder came from. That table
            ' is the clsDttTimeOnGround whose NewRowFromBuilder called this constructor, so the
            ' cast holds.
            Me.m_dttTimeOnGround = CType(Me.Table, clsDttTimeOnGround)
        End Sub

        Public Property TimeOnGroundID() As System.Guid
            Get
                ' Reads a required Guid by unboxing it. On a detached row from NewtTimeOnGroundRow
                ' that has no ID yet, the stored value is DBNull and this cast throws
                ' InvalidCastException, not StrongTypingException.
                Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                ' Assigning through the indexer checks the value against the column type. For a
                ' row already in the table and not inside BeginEdit, it also raises RowChanging
                ' and RowChanged, which the table forwards as its typed events.
                Me(Me.m_dttTimeOnGround.TimeOnGroundIDColumn) = Value
            End Set
        End Property

        Public Property ClubID() As System.Guid
            Get
                Return CType(Me(Me.m_dttTimeOnGround.ClubIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                Me(Me.m_dttTimeOnGround.ClubIDColumn) = Value
            End Set
        End Property

        Public Property PlayerID() As System.Guid
            Get
                Return CType(Me(Me.m_dttTimeOnGround.PlayerIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                Me(Me.m_dttTimeOnGround.PlayerIDColumn) = Value
            End Set
        End Property

        Public Property GameDayID() As System.Guid
            Get
                Return CType(Me(Me.m_dttTimeOnGround.GameDayIDColumn), System.Guid)
            End Get
            Set(ByVal Value As System.Guid)
                Me(Me.m_dttTimeOnGround.GameDayIDColumn) = Value
            End Set
        End Property

        Public Property TimeOnGroundClockUpdateTimestamp() As Date
            Get
                ' Date is VB's name for System.DateTime, which matches the column type, so the
                ' cast is a plain unbox.
                Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundClockUpdateTimestampColumn), Date)
            End Get
            Set(ByVal Value As Date)
                Me(Me.m_dttTimeOnGround.TimeOnGroundClockUpdateTimestampColumn) = Value
            End Set
        End Property

        Public Property TimeOnGroundBenchUpdateTimestamp() As Date
            Get
                Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundBenchUpdateTimestampColumn), Date)
            End Get
            Set(ByVal Value As Date)
                Me(Me.m_dttTimeOnGround.TimeOnGroundBenchUpdateTimestampColumn) = Value
            End Set
        End Property

        Public Property TimeOnGroundGameTimeOnField() As Long
            Get
                ' CType to Long returns the stored Int64. The DBNull rule described for
                ' TimeOnGroundID applies here and to the other required getters.
                Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundGameTimeOnFieldColumn), Long)
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundGameTimeOnFieldColumn) = Value
            End Set
        End Property

        Public Property TimeOnGroundGameTimeOnBench() As Long
            Get
                Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundGameTimeOnBenchColumn), Long)
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundGameTimeOnBenchColumn) = Value
            End Set
        End Property

        Public Property TimeOnGroundQuarterTimeOnField() As Long
            Get
                Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarterTimeOnFieldColumn), Long)
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarterTimeOnFieldColumn) = Value
            End Set
        End Property

        Public Property TimeOnGroundQuarterTimeOnBench() As Long
            Get
                Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarterTimeOnBenchColumn), Long)
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarterTimeOnBenchColumn) = Value
            End Set
        End Property

        Public Property TimeOnGroundQuarter1TimeOnField() As Long
            Get
                Try
                    ' This column allows DBNull, so a value may be absent, and CType on DBNull
                    ' raises InvalidCastException. Example: on a new row the column is DBNull, so
                    ' reading it throws; after the setter stores 1200, the getter returns 1200.
                    Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1TimeOnFieldColumn), Long)
                Catch e As InvalidCastException
                    ' The original InvalidCastException is kept as the inner exception, and the
                    ' message names the column that was empty.
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter1TimeOnField' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1TimeOnFieldColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns True exactly when the getter would throw, so callers test this before reading
        ''' the property.
        ''' </summary>
        Public Function IsTimeOnGroundQuarter1TimeOnFieldNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter1TimeOnFieldColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter1TimeOnFieldNull()
            ' Writes DBNull, which this column accepts because it allows DBNull. Afterwards
            ' IsTimeOnGroundQuarter1TimeOnFieldNull returns True and the getter throws
            ' StrongTypingException.
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1TimeOnFieldColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter1TimeOnBench() As Long
            Get
                Try
                    Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1TimeOnBenchColumn), Long)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter1TimeOnBench' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1TimeOnBenchColumn) = Value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter1TimeOnBenchNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter1TimeOnBenchColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter1TimeOnBenchNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1TimeOnBenchColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter1BenchCount() As Integer
            Get
                Try
                    ' Integer matches the Int32 column type used for the count columns, unlike the
                    ' Long used for the time columns.
                    Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1BenchCountColumn), Integer)
                Catch e As InvalidCastException
                    ' The message is split across two literals joined with &, and the compiler
                    ' joins them into a single string.
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter1BenchCount' in table 'dtDataTable' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1BenchCountColumn) = Value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter1BenchCountNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter1BenchCountColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter1BenchCountNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1BenchCountColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter1Interchange() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1InterchangeColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter1Interchange' in table 'dtDataTable' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1InterchangeColumn) = Value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter1InterchangeNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter1InterchangeColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter1InterchangeNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter1InterchangeColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter2TimeOnField() As Long
            Get
                Try
                    ' The Quarter2 members follow the Quarter1 pattern: nullable columns, wrapped
                    ' reads, and paired Is...Null and Set...Null helpers. The Quarter3 members
                    ' below repeat it.
                    Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2TimeOnFieldColumn), Long)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter2TimeOnField' in table 'dtDataTable' is DBNul" & _
                            "l.", e)
                End Try
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2TimeOnFieldColumn) = Value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter2TimeOnFieldNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter2TimeOnFieldColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter2TimeOnFieldNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2TimeOnFieldColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter2TimeOnBench() As Long
            Get
                Try
                    Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2TimeOnBenchColumn), Long)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter2TimeOnBench' in table 'dtDataTable' is DBNul" & _
                            "l.", e)
                End Try
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2TimeOnBenchColumn) = Value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter2TimeOnBenchNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter2TimeOnBenchColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter2TimeOnBenchNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2TimeOnBenchColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter2BenchCount() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2BenchCountColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter2BenchCount' in table 'dtDataTable' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2BenchCountColumn) = Value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter2BenchCountNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter2BenchCountColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter2BenchCountNull()
            ' Clearing a count column goes through the same indexer as setting it, so it raises
            ' the same change events.
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2BenchCountColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter2Interchange() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2InterchangeColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter2Interchange' in table 'dtDataTable' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2InterchangeColumn) = Value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter2InterchangeNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter2InterchangeColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter2InterchangeNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter2InterchangeColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter3TimeOnField() As Long
            Get
                Try
                    ' If a row is loaded with DBNull for this quarter, reading the property
                    ' throws; the matching Is...Null function is the only way to test for that
                    ' without catching StrongTypingException.
                    Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3TimeOnFieldColumn), Long)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter3TimeOnField' in table 'dtDataTable' is DBNul" & _
                            "l.", e)
                End Try
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3TimeOnFieldColumn) = Value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter3TimeOnFieldNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter3TimeOnFieldColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter3TimeOnFieldNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3TimeOnFieldColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter3TimeOnBench() As Long
            Get
                Try
                    Return CType(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3TimeOnBenchColumn), Long)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter3TimeOnBench' in table 'dtDataTable' is DBNul" & _
                            "l.", e)
                End Try
            End Get
            Set(ByVal Value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3TimeOnBenchColumn) = Value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter3TimeOnBenchNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter3TimeOnBenchColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter3TimeOnBenchNull()
            ' Like every Set...Null helper, this writes through the indexer. On an attached row it
            ' raises the table's RowChanging and RowChanged events and so the typed events as
            ' well.
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3TimeOnBenchColumn) = System.Convert.DBNull
        End Sub

    End Class


End Class
