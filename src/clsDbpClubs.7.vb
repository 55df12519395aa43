' Holds part of a typed DataSet for a clubs table, made of a table class, a row class and an
' event-args class that work together. Deleting a row from the table first runs the base DataTable
' logic, then raises a strongly typed deleting event carrying the row and its action. Each row
' keeps a reference to its owning table and reads and writes every field through that table's
' column objects. So a row is only usable once it belongs to a clsDtpClubs. Nullable columns pair
' a typed property with IsXNull/SetXNull helpers, so callers can test for DBNull before reading.
Partial Friend NotInheritable Class clsDbpClubs
    Inherits Global.System.Data.DataSet

    Partial Friend Class clsDtpClubs
        Inherits Global.System.Data.TypedTableBase(Of clsDrpClubs)

        ''' <summary>
        ''' Typed counterpart of the DataTable RowDeleting notification; handlers receive
        ''' clsDrpClubs rows instead of plain DataRow.
        ''' </summary>
        Public Event pClubsRowDeleting As pClubsRowChangeEventHandler

        ''' <summary>
        ''' Runs when a row is being deleted, before the deletion is committed. The base call goes
        ''' first so the standard RowDeleting event fires before the typed one.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            ' pClubsRowDeletingEvent is the backing field Visual Basic creates for the event.
            ' Checking it skips building the args object when nobody is subscribed.
            If (Not (Me.pClubsRowDeletingEvent) Is Nothing) Then
                ' The CType throws InvalidCastException if the deleted row is not a clsDrpClubs.
                ' The action is passed through unchanged from the base args.
                RaiseEvent pClubsRowDeleting(Me, New clsDtpClubsRowChangeEventArgs(CType(e.Row, clsDrpClubs), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection at once rather than marking it Deleted.
        ''' The row therefore won't appear among deleted changes for a later save.
        ''' </summary>
        Public Sub RemovepClubsRow(ByVal row As clsDrpClubs)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Signature shared by the typed row-change events, with sender being the raising table.
        ''' </summary>
        Public Delegate Sub pClubsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtpClubsRowChangeEventArgs)
    End Class

    Partial Friend Class clsDrpClubs
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Cached owning table, used by every property to find its column objects without
        ''' re-casting Me.Table.
        ''' </summary>
        Private m_dtpClubs As clsDtpClubs

        ''' <summary>
        ''' Only the DataTable row-creation path supplies a DataRowBuilder, so rows come from the
        ''' table (for example through NewRow) rather than from callers.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Throws InvalidCastException if the builder's table is not a clsDtpClubs. Every
            ' accessor below depends on this field being set.
            Me.m_dtpClubs = CType(Me.Table, clsDtpClubs)
        End Sub

        ''' <summary>
        ''' Has no null guard. If the cell holds DBNull, unboxing to Guid raises the cast's
        ''' InvalidCastException directly rather than a StrongTypingException.
        ''' </summary>
        Public Property ClubID() As System.Guid
            Get
                Return CType(Me(m_dtpClubs.ClubIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(m_dtpClubs.ClubIDColumn) = value
            End Set
        End Property

        Public Property ClubName() As String
            Get
                Return CType(Me(m_dtpClubs.ClubNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(m_dtpClubs.ClubNameColumn) = value
            End Set
        End Property

        Public Property ClubNickName() As String
            Get
                Return CType(Me(m_dtpClubs.ClubNickNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(m_dtpClubs.ClubNickNameColumn) = value
            End Set
        End Property

        Public Property ClubLocation() As String
            Get
                Return CType(Me(m_dtpClubs.ClubLocationColumn), String)
            End Get
            Set(ByVal value As String)
                Me(m_dtpClubs.ClubLocationColumn) = value
            End Set
        End Property

        Public Property ClubColor1() As Integer
            Get
                ' Integer columns here may hold DBNull. Unboxing DBNull to Integer throws
                ' InvalidCastException, which is caught and rethrown below.
                Try
                    Return CType(Me(m_dtpClubs.ClubColor1Column), Integer)
                Catch e As Global.System.InvalidCastException
                    ' Any InvalidCastException from the read is wrapped with this fixed message,
                    ' and the original is kept as the inner exception.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClubColor1' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(m_dtpClubs.ClubColor1Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Call before reading ClubColor1 to avoid the exception. With DBNull it returns True;
        ''' after ClubColor1 = 5 it returns False and the getter yields 5.
        ''' </summary>
        Public Function IsClubColor1Null() As Boolean
            Return Me.IsNull(Me.m_dtpClubs.ClubColor1Column)
        End Function

        ''' <summary>
        ''' Stores DBNull rather than 0, so IsClubColor1Null returns True afterwards and the
        ''' ClubColor1 getter throws until a value is set again.
        ''' </summary>
        Public Sub SetClubColor1Null()
            Me(m_dtpClubs.ClubColor1Column) = Global.System.Convert.DBNull
        End Sub

        Public Property ClubColor2() As Integer
            Get
                Try
                    Return CType(Me(m_dtpClubs.ClubColor2Column), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClubColor2' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(m_dtpClubs.ClubColor2Column) = value
            End Set
        End Property

        Public Function IsClubColor2Null() As Boolean
            Return Me.IsNull(Me.m_dtpClubs.ClubColor2Column)
        End Function

        Public Sub SetClubColor2Null()
            Me(m_dtpClubs.ClubColor2Column) = Global.System.Convert.DBNull
        End Sub

        Public Property ClubColor3() As Integer
            Get
                Try
                    Return CType(Me(m_dtpClubs.ClubColor3Column), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClubColor3' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(m_dtpClubs.ClubColor3Column) = value
            End Set
        End Property

        Public Function IsClubColor3Null() As Boolean
            Return Me.IsNull(Me.m_dtpClubs.ClubColor3Column)
        End Function

        Public Sub SetClubColor3Null()
            Me(m_dtpClubs.ClubColor3Column) = Global.System.Convert.DBNull
        End Sub

        Public Property ClubColor4() As Integer
            Get
                Try
                    Return CType(Me(m_dtpClubs.ClubColor4Column), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClubColor4' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(m_dtpClubs.ClubColor4Column) = value
            End Set
        End Property

        Public Function IsClubColor4Null() As Boolean
            Return Me.IsNull(Me.m_dtpClubs.ClubColor4Column)
        End Function

        Public Sub SetClubColor4Null()
            Me(m_dtpClubs.ClubColor4Column) = Global.System.Convert.DBNull
        End Sub

        Public Property ClubColor5() As Integer
            Get
                Try
                    Return CType(Me(m_dtpClubs.ClubColor5Column), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClubColor5' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(m_dtpClubs.ClubColor5Column) = value
            End Set
        End Property

        Public Function IsClubColor5Null() As Boolean
            Return Me.IsNull(Me.m_dtpClubs.ClubColor5Column)
        End Function

        Public Sub SetClubColor5Null()
            Me(m_dtpClubs.ClubColor5Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Binary column with the same nullable pattern as the color columns. Test
        ''' IsClubGuernseyNull before reading.
        ''' </summary>
        Public Property ClubGuernsey() As Byte()
            Get
                Try
                    Return CType(Me(m_dtpClubs.ClubGuernseyColumn), Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClubGuernsey' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte())
                Me(m_dtpClubs.ClubGuernseyColumn) = value
            End Set
        End Property

        Public Function IsClubGuernseyNull() As Boolean
            Return Me.IsNull(Me.m_dtpClubs.ClubGuernseyColumn)
        End Function

        Public Sub SetClubGuernseyNull()
            Me(m_dtpClubs.ClubGuernseyColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same nullable binary pattern as ClubGuernsey; a DBNull cell makes the getter throw
        ''' StrongTypingException.
        ''' </summary>
        Public Property ClubLogo() As Byte()
            Get
                Try
                    Return CType(Me(m_dtpClubs.ClubLogoColumn), Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ClubLogo' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Byte())
                Me(m_dtpClubs.ClubLogoColumn) = value
            End Set
        End Property

        Public Function IsClubLogoNull() As Boolean
            Return Me.IsNull(Me.m_dtpClubs.ClubLogoColumn)
        End Function

        Public Sub SetClubLogoNull()
            Me(m_dtpClubs.ClubLogoColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Has no null helpers. A DBNull cell makes the getter throw InvalidCastException from the
        ''' Boolean conversion.
        ''' </summary>
        Public Property ClubActive() As Boolean
            Get
                Return CType(Me(m_dtpClubs.ClubActiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(m_dtpClubs.ClubActiveColumn) = value
            End Set
        End Property
    End Class

    Partial Friend Class clsDtpClubsRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Set only by the constructor and exposed read-only, so the args describe one fixed row
        ''' for their lifetime.
        ''' </summary>
        Private eventRow As clsDrpClubs

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Built by OnRowDeleting with the cast row and the action from the base event args.
        ''' </summary>
        Public Sub New(ByVal row As clsDrpClubs, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' Gives handlers the row itself, not a copy, so changes made through it affect the table.
        ''' </summary>
        Public ReadOnly Property Row() As clsDrpClubs
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Reports which DataRowAction triggered the event; for the deleting event this comes
        ''' straight from the base args.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
