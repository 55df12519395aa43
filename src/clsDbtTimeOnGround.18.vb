' Provides typed access to one row of time-on-ground data. Each property reads or writes a cell
' through the DataRow indexer, using a column object taken from m_dttTimeOnGround, and converts
' the value with CInt, CLng or CBool on the way out. The quarter 3 and quarter 4 columns may hold
' DBNull, so each has an IsXNull check and a SetXNull writer, and its getter turns a failed cast
' into a StrongTypingException. The other columns are read without that guard. A separate
' EventArgs class pairs a row with the DataRowAction applied to it, for reporting row changes.
Partial Friend NotInheritable Class clsDbtTimeOnGround

#Region "Public Declarations"
    Partial Friend Class clsDrtTimeOnGround
        Inherits System.Data.DataRow


        ''' <summary>
        ''' This is the integer count for quarter 3; read it only after
        ''' IsTimeOnGroundQuarter3BenchCountNull returns False, because a DBNull cell cannot be
        ''' converted.
        ''' </summary>
        Public Property TimeOnGroundQuarter3BenchCount() As Integer
            Get
                Try
                    ' CInt on a DBNull cell raises InvalidCastException, and the Catch below
                    ' rethrows it as the typed-dataset exception.
                    Return CInt(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3BenchCountColumn))
                Catch e As InvalidCastException
                    ' The original cast error is kept as the inner exception, and the message
                    ' names the column, so the caller can tell which unset cell was read.
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter3BenchCount' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' Assigning through the indexer goes through the normal DataRow column change
                ' handling of the owning table.
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3BenchCountColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Call this before the getter; a cell cleared by SetTimeOnGroundQuarter3BenchCountNull
        ''' reports True here.
        ''' </summary>
        Public Function IsTimeOnGroundQuarter3BenchCountNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter3BenchCountColumn)
        End Function

        ''' <summary>
        ''' Storing DBNull instead of 0 keeps "nothing recorded" apart from a count of zero; the
        ''' getter throws until a number is written again.
        ''' </summary>
        Public Sub SetTimeOnGroundQuarter3BenchCountNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3BenchCountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' This follows the same pattern as the bench count: a getter guarded against DBNull, with
        ''' matching Is...Null and Set...Null members.
        ''' </summary>
        Public Property TimeOnGroundQuarter3Interchange() As Integer
            Get
                Try
                    Return CInt(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3InterchangeColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter3Interchange' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3InterchangeColumn) = value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter3InterchangeNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter3InterchangeColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter3InterchangeNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter3InterchangeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Quarter 4 time values are Long, unlike the Integer counts, so this getter converts with
        ''' CLng; a DBNull cell fails the same way.
        ''' </summary>
        Public Property TimeOnGroundQuarter4TimeOnField() As Long
            Get
                Try
                    Return CLng(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4TimeOnFieldColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter4TimeOnField' in table 'dtDataTable' is DB" & _
                            "Null.", e)
                End Try
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4TimeOnFieldColumn) = value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter4TimeOnFieldNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter4TimeOnFieldColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter4TimeOnFieldNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4TimeOnFieldColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter4TimeOnBench() As Long
            Get
                Try
                    Return CLng(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4TimeOnBenchColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter4TimeOnBench' in table 'dtDataTable' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4TimeOnBenchColumn) = value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter4TimeOnBenchNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter4TimeOnBenchColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter4TimeOnBenchNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4TimeOnBenchColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' For example, after SetTimeOnGroundQuarter4BenchCountNull,
        ''' IsTimeOnGroundQuarter4BenchCountNull returns True and reading this property raises
        ''' StrongTypingException; after assigning 2, the check returns False and the getter returns
        ''' 2.
        ''' </summary>
        Public Property TimeOnGroundQuarter4BenchCount() As Integer
            Get
                Try
                    Return CInt(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4BenchCountColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter4BenchCount' in table 'dtDataTable' is DBNull" & _
                            ".", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4BenchCountColumn) = value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter4BenchCountNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter4BenchCountColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter4BenchCountNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4BenchCountColumn) = System.Convert.DBNull
        End Sub

        Public Property TimeOnGroundQuarter4Interchange() As Integer
            Get
                Try
                    Return CInt(Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4InterchangeColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'TimeOnGroundQuarter4Interchange' in table 'dtDataTable' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4InterchangeColumn) = value
            End Set
        End Property

        Public Function IsTimeOnGroundQuarter4InterchangeNull() As Boolean
            Return Me.IsNull(Me.m_dttTimeOnGround.TimeOnGroundQuarter4InterchangeColumn)
        End Function

        Public Sub SetTimeOnGroundQuarter4InterchangeNull()
            Me(Me.m_dttTimeOnGround.TimeOnGroundQuarter4InterchangeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' From here on the properties have no Try block and no null helpers, so a DBNull cell
        ''' raises the InvalidCastException from the conversion itself, not a StrongTypingException.
        ''' </summary>
        Public Property TimeOnGroundLastTimeOnBench() As Long
            Get
                Return CLng(Me(Me.m_dttTimeOnGround.TimeOnGroundLastTimeOnBenchColumn))
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundLastTimeOnBenchColumn) = value
            End Set
        End Property


        ''' <summary>
        ''' This is a Long like the other time columns; the value is stored and returned as is, with
        ''' no unit conversion in this class.
        ''' </summary>
        Public Property TimeOnGroundCurrentTime() As Long
            Get
                Return CLng(Me(Me.m_dttTimeOnGround.TimeOnGroundCurrentTimeColumn))
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dttTimeOnGround.TimeOnGroundCurrentTimeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' CBool converts whatever the cell holds; a DBNull cell raises InvalidCastException here.
        ''' </summary>
        Public Property TimeOnGroundCurrentlyOnBench() As Boolean
            Get
                Return CBool(Me(Me.m_dttTimeOnGround.TimeOnGroundCurrentlyOnBenchColumn))
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dttTimeOnGround.TimeOnGroundCurrentlyOnBenchColumn) = value
            End Set
        End Property

        Public Property TimeOnGroundBenchCount() As Integer
            Get
                Return CInt(Me(Me.m_dttTimeOnGround.TimeOnGroundBenchCountColumn))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundBenchCountColumn) = value
            End Set
        End Property

        Public Property TimeOnGroundInterchange() As Integer
            Get
                Return CInt(Me(Me.m_dttTimeOnGround.TimeOnGroundInterchangeColumn))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundInterchangeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The integer is stored as given; this class does not check its range or meaning.
        ''' </summary>
        Public Property TimeOnGroundHealthState() As Integer
            Get
                Return CInt(Me(Me.m_dttTimeOnGround.TimeOnGroundHealthStateColumn))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundHealthStateColumn) = value
            End Set
        End Property

        Public Property TimeOnGroundFlashingState() As Integer
            Get
                Return CInt(Me(Me.m_dttTimeOnGround.TimeOnGroundFlashingStateColumn))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dttTimeOnGround.TimeOnGroundFlashingStateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' This Boolean is separate from TimeOnGroundCurrentlyOnBench and is read and written on
        ''' its own; nothing in this class keeps the two in step.
        ''' </summary>
        Public Property TimeOnGroundCurrentlyOnBenchLast() As Boolean
            Get
                Return CBool(Me(Me.m_dttTimeOnGround.TimeOnGroundCurrentlyOnBenchLastColumn))
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dttTimeOnGround.TimeOnGroundCurrentlyOnBenchLastColumn) = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' This is the event payload for row changes. It carries the affected row already typed as
    ''' clsDrtTimeOnGround, together with the DataRowAction, such as Add, Change or Delete, so
    ''' handlers need not cast a general DataRow.
    ''' </summary>
    Friend Class clsDttTimeOnGroundRowChangeEventArgs
        Inherits System.EventArgs
        ''' <summary>
        ''' The row and action are set only in the constructor and exposed read-only, so every
        ''' handler of one event sees the same pair.
        ''' </summary>
        Private eventRow As clsDrtTimeOnGround
        Private eventAction As DataRowAction

        ''' <summary>
        ''' Both arguments are stored as given; a Nothing row is not rejected here.
        ''' </summary>
        Public Sub New(ByVal row As clsDrtTimeOnGround, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrtTimeOnGround
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class 'clsDttTimeOnGroundRowChangeEvent
#End Region

End Class 'clsDbtTimeOnGround
