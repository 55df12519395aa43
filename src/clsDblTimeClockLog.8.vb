Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDblTimeClockLog

#Region " Public Methods "

	''' <summary>
	''' Inserts the game day's log record with all eight quarter columns NULL and returns its new
	''' GameDayClockID. The end of each quarter then fills its own pair through Update.
	''' </summary>
	Friend Shared Function Insert(ByVal guidGameDayID As System.Guid) As System.Guid
		' The eight Nothing arguments fill the quarter parameters of the nine-argument overload in
		' its order, after the game day ID; the returned ID is whatever that overload produces.
		Return Insert(guidGameDayID, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
	End Function

#End Region

	''' <summary>
	''' Typed table for lTimeClockLog rows, one per game day. Every table this class creates makes
	''' clsDrlTimeClockLog rows, so the casts in the GetDataRow methods hold.
	''' </summary>
	Friend Class clsDtlTimeClockLog
		Inherits TypedTableBase(Of clsDrlTimeClockLog)

		''' <summary>
		''' GameDayClockID and GameDayID are the only columns that must hold a value; the eight
		''' quarter fields after them accept DBNull.
		''' </summary>
		Private m_dcGameDayClockID As DataColumn
		Private m_dcGameDayID As DataColumn
		Private m_dcQuarter1Total As DataColumn
		Private m_dcQuarter1Timeout As DataColumn
		Private m_dcQuarter2Total As DataColumn
		Private m_dcQuarter2Timeout As DataColumn
		Private m_dcQuarter3Total As DataColumn
		Private m_dcQuarter3Timeout As DataColumn
		Private m_dcQuarter4Total As DataColumn
		Private m_dcQuarter4Timeout As DataColumn

		''' <summary>
		''' No base constructor is written, so the parameterless DataTable constructor runs
		''' implicitly before TableName is set.
		''' </summary>
		Public Sub New()
			' The name matches the SQL table lTimeClockLog.
			Me.TableName = "lTimeClockLog"
			' BeginInit and EndInit bracket InitClass so initialization completes once, after all
			' ten columns are added.
			Me.BeginInit()
			Me.InitClass()
			Me.EndInit()
		End Sub

		''' <summary>
		''' Each column property hands out the field InitClass set; the row class reads and writes
		''' through these objects.
		''' </summary>
		Public ReadOnly Property GameDayClockIDColumn() As DataColumn
			Get
				Return Me.m_dcGameDayClockID
			End Get
		End Property

		Public ReadOnly Property GameDayIDColumn() As DataColumn
			Get
				Return Me.m_dcGameDayID
			End Get
		End Property

		Public ReadOnly Property Quarter1TotalColumn() As DataColumn
			Get
				Return Me.m_dcQuarter1Total
			End Get
		End Property

		Public ReadOnly Property Quarter1TimeoutColumn() As DataColumn
			Get
				Return Me.m_dcQuarter1Timeout
			End Get
		End Property

		Public ReadOnly Property Quarter2TotalColumn() As DataColumn
			Get
				Return Me.m_dcQuarter2Total
			End Get
		End Property

		Public ReadOnly Property Quarter2TimeoutColumn() As DataColumn
			Get
				Return Me.m_dcQuarter2Timeout
			End Get
		End Property

		Public ReadOnly Property Quarter3TotalColumn() As DataColumn
			Get
				Return Me.m_dcQuarter3Total
			End Get
		End Property

		Public ReadOnly Property Quarter3TimeoutColumn() As DataColumn
			Get
				Return Me.m_dcQuarter3Timeout
			End Get
		End Property

		Public ReadOnly Property Quarter4TotalColumn() As DataColumn
			Get
				Return Me.m_dcQuarter4Total
			End Get
		End Property

		Public ReadOnly Property Quarter4TimeoutColumn() As DataColumn
			Get
				Return Me.m_dcQuarter4Timeout
			End Get
		End Property

		''' <summary>
		''' The column order is the SELECT order of the Get methods. The eight quarter columns
		''' stay NULL until the end of their quarter.
		''' </summary>
		Private Sub InitClass()
			' The two ID columns disallow null, so Rows.Add throws NoNullAllowedException unless
			' both are set first.
			Me.m_dcGameDayClockID = New DataColumn("GameDayClockID", GetType(System.Guid), Nothing, MappingType.Element)
			Me.m_dcGameDayClockID.AllowDBNull = False
			Me.Columns.Add(Me.m_dcGameDayClockID)
			Me.m_dcGameDayID = New DataColumn("GameDayID", GetType(System.Guid), Nothing, MappingType.Element)
			Me.m_dcGameDayID.AllowDBNull = False
			Me.Columns.Add(Me.m_dcGameDayID)
			Me.m_dcQuarter1Total = New DataColumn("Quarter1Total", GetType(System.Int32), Nothing, MappingType.Element)
			' Allowing DBNull here is what lets a row be added with only its two IDs set; the
			' typed getters below then guard each quarter with an IsNull check.
			Me.m_dcQuarter1Total.AllowDBNull = True
			Me.Columns.Add(Me.m_dcQuarter1Total)
			Me.m_dcQuarter1Timeout = New DataColumn("Quarter1Timeout", GetType(System.Int32), Nothing, MappingType.Element)
			Me.m_dcQuarter1Timeout.AllowDBNull = True
			Me.Columns.Add(Me.m_dcQuarter1Timeout)
			Me.m_dcQuarter2Total = New DataColumn("Quarter2Total", GetType(System.Int32), Nothing, MappingType.Element)
			Me.m_dcQuarter2Total.AllowDBNull = True
			Me.Columns.Add(Me.m_dcQuarter2Total)
			Me.m_dcQuarter2Timeout = New DataColumn("Quarter2Timeout", GetType(System.Int32), Nothing, MappingType.Element)
			Me.m_dcQuarter2Timeout.AllowDBNull = True
			Me.Columns.Add(Me.m_dcQuarter2Timeout)
			Me.m_dcQuarter3Total = New DataColumn("Quarter3Total", GetType(System.Int32), Nothing, MappingType.Element)
			Me.m_dcQuarter3Total.AllowDBNull = True
			Me.Columns.Add(Me.m_dcQuarter3Total)
			Me.m_dcQuarter3Timeout = New DataColumn("Quarter3Timeout", GetType(System.Int32), Nothing, MappingType.Element)
			Me.m_dcQuarter3Timeout.AllowDBNull = True
			Me.Columns.Add(Me.m_dcQuarter3Timeout)
			Me.m_dcQuarter4Total = New DataColumn("Quarter4Total", GetType(System.Int32), Nothing, MappingType.Element)
			Me.m_dcQuarter4Total.AllowDBNull = True
			Me.Columns.Add(Me.m_dcQuarter4Total)
			Me.m_dcQuarter4Timeout = New DataColumn("Quarter4Timeout", GetType(System.Int32), Nothing, MappingType.Element)
			Me.m_dcQuarter4Timeout.AllowDBNull = True
			Me.Columns.Add(Me.m_dcQuarter4Timeout)
		End Sub

		''' <summary>
		''' Returning the typed row here is what makes NewRow and rows filled by a query hold
		''' clsDrlTimeClockLog objects.
		''' </summary>
		Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
			Return New clsDrlTimeClockLog(builder)
		End Function

		''' <summary>
		''' The base DataTable uses this type when it creates arrays of rows, so it must stay the
		''' same class NewRowFromBuilder returns.
		''' </summary>
		Protected Overrides Function GetRowType() As System.Type
			Return GetType(clsDrlTimeClockLog)
		End Function

	End Class

	Friend Class clsDrlTimeClockLog
		Inherits DataRow

		''' <summary>
		''' The owning table is cast once and kept, so each property reads its column object without
		''' a cast; a row never changes tables, so it stays valid.
		''' </summary>
		Private m_dtlTimeClockLog As clsDtlTimeClockLog

		Friend Sub New(ByVal rb As DataRowBuilder)
			' MyBase.New must come first because the builder is what attaches the row to its
			' table, and the next line reads Me.Table.
			MyBase.New(rb)
			' The cast holds for rows created by clsDtlTimeClockLog.NewRowFromBuilder.
			Me.m_dtlTimeClockLog = CType(Me.Table, clsDtlTimeClockLog)
		End Sub

		Public Property GameDayClockID() As System.Guid
			Get
				' The two ID getters have no Try block because their columns disallow null; a new
				' row not yet given its ID still holds DBNull and throws InvalidCastException
				' here.
				Return CType(Me(Me.m_dtlTimeClockLog.GameDayClockIDColumn), System.Guid)
			End Get
			Set(ByVal value As System.Guid)
				Me(Me.m_dtlTimeClockLog.GameDayClockIDColumn) = value
			End Set
		End Property

		Public Property GameDayID() As System.Guid
			Get
				Return CType(Me(Me.m_dtlTimeClockLog.GameDayIDColumn), System.Guid)
			End Get
			Set(ByVal value As System.Guid)
				Me(Me.m_dtlTimeClockLog.GameDayIDColumn) = value
			End Set
		End Property

		''' <summary>
		''' Quarter1Total is the template for all eight quarter properties: each getter converts a
		''' failed cast into a StrongTypingException naming the column and table, and keeps the
		''' original as its inner exception.
		''' </summary>
		Public Property Quarter1Total() As Integer
			Get
				Try
					' Worked case: right after Insert, Quarter1Total holds DBNull, so
					' IsQuarter1TotalNull returns True and this CType throws InvalidCastException,
					' which the Catch turns into StrongTypingException.
					Return CType(Me(Me.m_dtlTimeClockLog.Quarter1TotalColumn), Integer)
				Catch e As InvalidCastException
					Throw New StrongTypingException("The value for column 'Quarter1Total' in table 'lTimeClockLog' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Integer)
				' The setter takes a plain Integer, so through this property a quarter can be
				' given a value but not returned to DBNull.
				Me(Me.m_dtlTimeClockLog.Quarter1TotalColumn) = value
			End Set
		End Property

		''' <summary>
		''' Call this before reading Quarter1Total; it checks DBNull without any cast, so it never
		''' throws for a column that exists.
		''' </summary>
		Public Function IsQuarter1TotalNull() As Boolean
			Return Me.IsNull(Me.m_dtlTimeClockLog.Quarter1TotalColumn)
		End Function

		''' <summary>
		''' Timeout columns follow the same pattern as the Total ones: guarded getter, Integer
		''' setter and an IsNull test.
		''' </summary>
		Public Property Quarter1Timeout() As Integer
			Get
				Try
					Return CType(Me(Me.m_dtlTimeClockLog.Quarter1TimeoutColumn), Integer)
				Catch e As InvalidCastException
					Throw New StrongTypingException("The value for column 'Quarter1Timeout' in table 'lTimeClockLog' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Integer)
				Me(Me.m_dtlTimeClockLog.Quarter1TimeoutColumn) = value
			End Set
		End Property

		Public Function IsQuarter1TimeoutNull() As Boolean
			Return Me.IsNull(Me.m_dtlTimeClockLog.Quarter1TimeoutColumn)
		End Function

		Public Property Quarter2Total() As Integer
			Get
				Try
					Return CType(Me(Me.m_dtlTimeClockLog.Quarter2TotalColumn), Integer)
				Catch e As InvalidCastException
					Throw New StrongTypingException("The value for column 'Quarter2Total' in table 'lTimeClockLog' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Integer)
				Me(Me.m_dtlTimeClockLog.Quarter2TotalColumn) = value
			End Set
		End Property

		Public Function IsQuarter2TotalNull() As Boolean
			Return Me.IsNull(Me.m_dtlTimeClockLog.Quarter2TotalColumn)
		End Function

		Public Property Quarter2Timeout() As Integer
			Get
				Try
					Return CType(Me(Me.m_dtlTimeClockLog.Quarter2TimeoutColumn), Integer)
				Catch e As InvalidCastException
					Throw New StrongTypingException("The value for column 'Quarter2Timeout' in table 'lTimeClockLog' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Integer)
				Me(Me.m_dtlTimeClockLog.Quarter2TimeoutColumn) = value
			End Set
		End Property

		Public Function IsQuarter2TimeoutNull() As Boolean
			Return Me.IsNull(Me.m_dtlTimeClockLog.Quarter2TimeoutColumn)
		End Function

		''' <summary>
		''' Quarter3 and Quarter4 repeat the same shape; a copy edited for one quarter must change
		''' the column property, the message text and the IsNull method together, or a read will
		''' check one column and fetch another.
		''' </summary>
		Public Property Quarter3Total() As Integer
			Get
				Try
					Return CType(Me(Me.m_dtlTimeClockLog.Quarter3TotalColumn), Integer)
				Catch e As InvalidCastException
					Throw New StrongTypingException("The value for column 'Quarter3Total' in table 'lTimeClockLog' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Integer)
				Me(Me.m_dtlTimeClockLog.Quarter3TotalColumn) = value
			End Set
		End Property

		Public Function IsQuarter3TotalNull() As Boolean
			Return Me.IsNull(Me.m_dtlTimeClockLog.Quarter3TotalColumn)
		End Function

		Public Property Quarter3Timeout() As Integer
			Get
				Try
					Return CType(Me(Me.m_dtlTimeClockLog.Quarter3TimeoutColumn), Integer)
				Catch e As InvalidCastException
					Throw New StrongTypingException("The value for column 'Quarter3Timeout' in table 'lTimeClockLog' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Integer)
				Me(Me.m_dtlTimeClockLog.Quarter3TimeoutColumn) = value
			End Set
		End Property

		Public Function IsQuarter3TimeoutNull() As Boolean
			Return Me.IsNull(Me.m_dtlTimeClockLog.Quarter3TimeoutColumn)
		End Function

		Public Property Quarter4Total() As Integer
			Get
				Try
					' An Integer holds 0 as a real value, so 0 and DBNull differ: a quarter stored
					' as 0 reads back 0 while IsQuarter4TotalNull returns False.
					Return CType(Me(Me.m_dtlTimeClockLog.Quarter4TotalColumn), Integer)
				Catch e As InvalidCastException
					Throw New StrongTypingException("The value for column 'Quarter4Total' in table 'lTimeClockLog' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Integer)
				Me(Me.m_dtlTimeClockLog.Quarter4TotalColumn) = value
			End Set
		End Property

		Public Function IsQuarter4TotalNull() As Boolean
			Return Me.IsNull(Me.m_dtlTimeClockLog.Quarter4TotalColumn)
		End Function

		Public Property Quarter4Timeout() As Integer
			Get
				Try
					Return CType(Me(Me.m_dtlTimeClockLog.Quarter4TimeoutColumn), Integer)
				Catch e As InvalidCastException
					Throw New StrongTypingException("The value for column 'Quarter4Timeout' in table 'lTimeClockLog' is DBNull.", e)
				End Try
			End Get
			Set(ByVal value As Integer)
				Me(Me.m_dtlTimeClockLog.Quarter4TimeoutColumn) = value
			End Set
		End Property

		''' <summary>
		''' Each quarter column is tested on its own; one holding a value says nothing about whether
		''' the others are still DBNull.
		''' </summary>
		Public Function IsQuarter4TimeoutNull() As Boolean
			Return Me.IsNull(Me.m_dtlTimeClockLog.Quarter4TimeoutColumn)
		End Function

	End Class

End Class
