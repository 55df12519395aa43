' Reads one home club's game days, from a given date onward, into a plain DataTable, and defines a
' strongly typed table, row and event-args set over the same six columns. GetGameDaysByHomeClub
' opens its own connection, binds the date limit and club id as parameters, and fills a table
' named pGameDay in ascending date order. The typed table builds its columns in InitClass when
' used alone, or re-reads them by name in InitVars after cloning or deserialization. Each typed
' row keeps a reference to its owning table so it can reach those column fields. Row change and
' delete notifications are raised again as typed events carrying the typed row and its action.
Imports System.Threading
Imports System.Data.SqlClient

Imports CrystalDecisions.Windows.Forms

Partial Friend NotInheritable Class clsDbpGameDay

#Region " Read Database Table "

    ''' <summary>
    ''' This method reads the [pGameDay] database table into a DataTable object.
    ''' </summary>
    Friend Shared Function GetGameDaysByHomeClub(ByVal dGameDayDateLimit As DateTime, ByVal guidGameDayHomeClub As Guid) As DataTable
        'Purpose
        '   To read the [pGameDay] database table into a DataTable object.
        Dim strSqlCommand As String
        ' Assigned only inside the Using block; every Catch rethrows, so the Return below is
        ' reached only after a successful fill.
        Dim dtGames As DataTable

        Try

            ' The filter is inclusive, so a game exactly at the limit is returned, and the
            ' earliest game comes first.
            strSqlCommand = "SELECT [GameDayID], [GameDayHomeClub], [GameDayOppositionClub], [GameDayDate]" & _
                         ", [GameDayCurrentQuarter], [GameDayActive] FROM [pGameDay]" & _
                         " WHERE [GameDayDate] >= @GameDayDateLimit" & _
                         " AND [GameDayHomeClub] = @GameDayHomeClub" & _
                         " ORDER BY [GameDayDate] ASC"

            ' Define the database objects.
            Using con As New SqlConnection(modGlobals.g_strConnectionString)
                con.Open()
                Using cmd As New SqlCommand(strSqlCommand, con)
                    ' A query running longer than one second raises a SqlException, which reaches
                    ' the caller wrapped by the general Catch below.
                    cmd.CommandTimeout = 1  ' In seconds.
                    ' AddWithValue infers the SQL type from the .NET value, so the DateTime and
                    ' Guid arguments are sent as date-time and unique-identifier parameters.
                    cmd.Parameters.AddWithValue("@GameDayDateLimit", dGameDayDateLimit)
                    cmd.Parameters.AddWithValue("@GameDayHomeClub", guidGameDayHomeClub)

                    ' Get the data.
                    Using da As New SqlDataAdapter(cmd)
                        dtGames = New DataTable("pGameDay")
                        ' Columns come from the query's result schema, not from clsDtpGameDay;
                        ' when no rows match, the method returns an empty table rather than
                        ' Nothing.
                        da.Fill(dtGames)
                    End Using
                End Using

                ' Clean up.
                con.Close()
            End Using

        Catch exThread As ThreadAbortException
            ' Bypass any "normal" thread termination exception.
            Throw

        Catch ex As Exception
            ' Every other failure, including open, timeout and fill errors, is rethrown with the
            ' table named in the message and the original kept as InnerException.
            Throw New ApplicationException("clsDbpGameDay.GetGameDays: Error retrieving data from table ""pGameDay"": " & ex.Message, ex)

        End Try

        Return dtGames

    End Function

#End Region

#Region " clsDtpGameDay DataTable "

    ''' <summary>
    ''' Typed table whose rows are clsDrpGameDay; the six column fields below must be set, by
    ''' InitClass or InitVars, before any row property is read.
    ''' </summary>
    Friend Class clsDtpGameDay
        Inherits TypedTableBase(Of clsDrpGameDay)

        Private m_dcGameDayID As DataColumn

        Private m_dcGameDayHomeClub As DataColumn

        Private m_dcGameDayOppositionClub As DataColumn

        Private m_dcGameDayDate As DataColumn

        Private m_dcGameDayCurrentQuarter As DataColumn

        Private m_dcGameDayActive As DataColumn

        ''' <summary>
        ''' Standalone construction: the columns are created between BeginInit and EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "pGameDay"
            Me.BeginInit()
            InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table metadata, not columns or rows; table.DataSet must not be Nothing,
        ''' because each comparison reads it. The column fields stay Nothing until InitVars runs.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the serialized columns, and InitVars then points the
        ''' fields at them by name.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property GameDayIDColumn() As DataColumn
            Get
                Return Me.m_dcGameDayID
            End Get
        End Property

        Public ReadOnly Property GameDayHomeClubColumn() As DataColumn
            Get
                Return Me.m_dcGameDayHomeClub
            End Get
        End Property

        Public ReadOnly Property GameDayOppositionClubColumn() As DataColumn
            Get
                Return Me.m_dcGameDayOppositionClub
            End Get
        End Property

        Public ReadOnly Property GameDayDateColumn() As DataColumn
            Get
                Return Me.m_dcGameDayDate
            End Get
        End Property

        Public ReadOnly Property GameDayCurrentQuarterColumn() As DataColumn
            Get
                Return Me.m_dcGameDayCurrentQuarter
            End Get
        End Property

        Public ReadOnly Property GameDayActiveColumn() As DataColumn
            Get
                Return Me.m_dcGameDayActive
            End Get
        End Property

        ''' <summary>
        ''' Rows.Count includes rows marked Deleted that have not yet been accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder makes every row of this table a clsDrpGameDay;
        ''' an index outside the range throws from Rows.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrpGameDay
            Get
                Return CType(Me.Rows(index), clsDrpGameDay)
            End Get
        End Property

        Public Event pGameDayRowChanging As pGameDayRowChangeEventHandler

        Public Event pGameDayRowChanged As pGameDayRowChangeEventHandler

        Public Event pGameDayRowDeleting As pGameDayRowChangeEventHandler

        Public Event pGameDayRowDeleted As pGameDayRowChangeEventHandler

        ''' <summary>
        ''' The row must have been created by this table's NewRow, or Rows.Add throws.
        ''' </summary>
        Public Overloads Sub AddpGameDayRow(ByVal row As clsDrpGameDay)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddpGameDayRow(ByVal GameDayID As Guid _
                    , ByVal GameDayHomeClub As Guid _
                    , ByVal GameDayOppositionClub As Guid _
                    , ByVal GameDayDate As Date _
                    , ByVal GameDayCurrentQuarter As Integer _
                    , ByVal GameDayActive As Boolean) As clsDrpGameDay

            ' This method adds a new row to the table.

            Dim rowpGameDayRow As clsDrpGameDay = CType(Me.NewRow, clsDrpGameDay)
            ' Values are assigned by position, so this order must match the column order in
            ' InitClass: for example, the fourth element, GameDayDate, lands in the fourth column.
            rowpGameDayRow.ItemArray = New Object() {GameDayID, GameDayHomeClub, GameDayOppositionClub, GameDayDate, GameDayCurrentQuarter, GameDayActive}
            Me.Rows.Add(rowpGameDayRow)
            Return rowpGameDayRow

        End Function

        ''' <summary>
        ''' InitVars re-reads the fields from the clone's own Columns collection, so the clone's row
        ''' properties index columns that belong to the clone.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtpGameDay = CType(MyBase.Clone, clsDtpGameDay)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base class create this subtype, rather than a plain DataTable, when it copies
        ''' the table.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtpGameDay
        End Function

        ''' <summary>
        ''' Lookup is by column name; a missing name leaves the matching field Nothing, and any row
        ''' property that uses it then fails.
        ''' </summary>
        Friend Sub InitVars() ' This method is used by the Dataset to initialise the table when it is part of a DataSet.
            Me.m_dcGameDayID = MyBase.Columns("GameDayID")
            Me.m_dcGameDayHomeClub = MyBase.Columns("GameDayHomeClub")
            Me.m_dcGameDayOppositionClub = MyBase.Columns("GameDayOppositionClub")
            Me.m_dcGameDayDate = MyBase.Columns("GameDayDate")
            Me.m_dcGameDayCurrentQuarter = MyBase.Columns("GameDayCurrentQuarter")
            Me.m_dcGameDayActive = MyBase.Columns("GameDayActive")
        End Sub

        ''' <summary>
        ''' Every column rejects DBNull, so a row can be added only once all six values are set.
        ''' </summary>
        Private Sub InitClass()  ' This method is used to initialise the table when it is used standalone (Not part of a DataSet).
            Me.m_dcGameDayID = New DataColumn("GameDayID", GetType(Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcGameDayID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGameDayID)

            Me.m_dcGameDayHomeClub = New DataColumn("GameDayHomeClub", GetType(Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcGameDayHomeClub.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGameDayHomeClub)

            Me.m_dcGameDayOppositionClub = New DataColumn("GameDayOppositionClub", GetType(Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcGameDayOppositionClub.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGameDayOppositionClub)

            Me.m_dcGameDayDate = New DataColumn("GameDayDate", GetType(Date), Nothing, System.Data.MappingType.Element)
            Me.m_dcGameDayDate.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGameDayDate)

            Me.m_dcGameDayCurrentQuarter = New DataColumn("GameDayCurrentQuarter", GetType(Integer), Nothing, System.Data.MappingType.Element)
            Me.m_dcGameDayCurrentQuarter.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGameDayCurrentQuarter)

            Me.m_dcGameDayActive = New DataColumn("GameDayActive", GetType(Boolean), Nothing, System.Data.MappingType.Element)
            Me.m_dcGameDayActive.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGameDayActive)

        End Sub

        Public Function NewpGameDayRow() As clsDrpGameDay
            ' Returns a detached row whose columns hold DBNull; reading a typed property before
            ' setting it fails the cast, and adding it before all six are set throws.
            Return CType(Me.NewRow, clsDrpGameDay)
        End Function

        ''' <summary>
        ''' This override is what makes NewRow produce clsDrpGameDay, which the casts in Item and
        ''' NewpGameDayRow rely on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrpGameDay(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrpGameDay)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' The base handler runs first, so untyped RowChanged subscribers are notified before
            ' the typed event is raised.
            MyBase.OnRowChanged(e)
            If (Not (Me.pGameDayRowChangedEvent) Is Nothing) Then
                RaiseEvent pGameDayRowChanged(Me, New clsDtpGameDayRowChangeEventArgs(CType(e.Row, clsDrpGameDay), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.pGameDayRowChangingEvent) Is Nothing) Then
                RaiseEvent pGameDayRowChanging(Me, New clsDtpGameDayRowChangeEventArgs(CType(e.Row, clsDrpGameDay), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.pGameDayRowDeletedEvent) Is Nothing) Then
                RaiseEvent pGameDayRowDeleted(Me, New clsDtpGameDayRowChangeEventArgs(CType(e.Row, clsDrpGameDay), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            ' Raised before the deletion completes, while the row's values can still be read.
            MyBase.OnRowDeleting(e)
            If (Not (Me.pGameDayRowDeletingEvent) Is Nothing) Then
                RaiseEvent pGameDayRowDeleting(Me, New clsDtpGameDayRowChangeEventArgs(CType(e.Row, clsDrpGameDay), e.Action))
            End If
        End Sub

        Public Sub RemovepGameDayRow(ByVal row As clsDrpGameDay)
            ' Takes the row out of the collection at once instead of marking it Deleted, so no
            ' delete remains to be sent back to the database.
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Handler signature shared by all four typed row events.
        ''' </summary>
        Public Delegate Sub pGameDayRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtpGameDayRowChangeEventArgs)

    End Class

#End Region

#Region " clsDrpGameDay DataRow "

    ''' <summary>
    ''' Typed row; each property reads or writes through the owning table's column field, so the
    ''' table must have its fields initialised.
    ''' </summary>
    Friend Class clsDrpGameDay
        Inherits DataRow

        ''' <summary>
        ''' Cached at construction so each property avoids casting Me.Table again.
        ''' </summary>
        Private m_dtpGameDay As clsDtpGameDay

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The cast holds because rows are built only through clsDtpGameDay.NewRowFromBuilder.
            Me.m_dtpGameDay = CType(Me.Table, clsDtpGameDay)
        End Sub

        Public Property GameDayID() As Guid
            Get
                ' A DBNull value, as in a fresh row from NewpGameDayRow, makes this cast throw
                ' instead of returning an empty Guid.
                Return CType(Me(Me.m_dtpGameDay.GameDayIDColumn), Guid)
            End Get
            Set(ByVal value As Guid)
                Me(Me.m_dtpGameDay.GameDayIDColumn) = value
            End Set
        End Property

        Public Property GameDayHomeClub() As Guid
            Get
                Return CType(Me(Me.m_dtpGameDay.GameDayHomeClubColumn), Guid)
            End Get
            Set(ByVal value As Guid)
                Me(Me.m_dtpGameDay.GameDayHomeClubColumn) = value
            End Set
        End Property

        Public Property GameDayOppositionClub() As Guid
            Get
                Return CType(Me(Me.m_dtpGameDay.GameDayOppositionClubColumn), Guid)
            End Get
            Set(ByVal value As Guid)
                Me(Me.m_dtpGameDay.GameDayOppositionClubColumn) = value
            End Set
        End Property

        Public Property GameDayDate() As Date
            Get
                ' Returns the value as stored; no time-zone or date-only conversion is applied
                ' here.
                Return CType(Me(Me.m_dtpGameDay.GameDayDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtpGameDay.GameDayDateColumn) = value
            End Set
        End Property

        Public Property GameDayCurrentQuarter() As Integer
            Get
                ' The column is typed Integer, so the cast only unboxes; no range is enforced on
                ' the quarter number.
                Return CType(Me(Me.m_dtpGameDay.GameDayCurrentQuarterColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtpGameDay.GameDayCurrentQuarterColumn) = value
            End Set
        End Property

        Public Property GameDayActive() As Boolean
            Get
                Return CType(Me(Me.m_dtpGameDay.GameDayActiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtpGameDay.GameDayActiveColumn) = value
            End Set
        End Property

    End Class

#End Region

#Region " TableRowChangeEventArgs Class "

    ''' <summary>
    ''' Carries the typed row and the DataRowAction into the typed table's change and delete events.
    ''' </summary>
    Friend Class clsDtpGameDayRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrpGameDay
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrpGameDay, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            ' Both values are fixed at construction; the read-only properties below only return
            ' them.
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrpGameDay
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

#End Region

End Class
