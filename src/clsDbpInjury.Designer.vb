Partial Friend NotInheritable Class clsDbpInjury
    Partial Friend Class clsDtpInjury
        Inherits Global.System.Data.TypedTableBase(Of clsDrpInjury)

        Private m_dcInjuryID As Global.System.Data.DataColumn

        Private m_dcPlayerID As Global.System.Data.DataColumn

        Private m_dcInjuryDateStart As Global.System.Data.DataColumn

        Private m_dcInjuryDateExpectedRecovery As Global.System.Data.DataColumn

        Private m_dcInjuryDateActualRecovery As Global.System.Data.DataColumn

        Private m_dcInjuryNote As Global.System.Data.DataColumn

        Private m_dcInjuryIsActive As Global.System.Data.DataColumn

        Public Event pInjuryRowDeleted As pInjuryRowChangeEventHandler

        Public Overloads Sub AddpInjuryRow(ByVal row As clsDrpInjury)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddpInjuryRow(ByVal InjuryID As System.Guid, ByVal PlayerID As System.Guid, ByVal InjuryDateStart As Date, ByVal InjuryDateExpectedRecovery As Date, ByVal InjuryDateActualRecovery As Date, ByVal InjuryNote As String, ByVal InjuryIsActive As Boolean) As clsDrpInjury
            Dim rowpInjuryRow As clsDrpInjury = CType(Me.NewRow, clsDrpInjury)
            Dim columnValuesArray() As Object = New Object() {InjuryID, PlayerID, InjuryDateStart, InjuryDateExpectedRecovery, InjuryDateActualRecovery, InjuryNote, InjuryIsActive}
            rowpInjuryRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowpInjuryRow)
            Return rowpInjuryRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtpInjury = CType(MyBase.Clone, clsDtpInjury)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtpInjury()
        End Function

        Friend Sub InitVars()
            Me.m_dcInjuryID = MyBase.Columns("InjuryID")
            Me.m_dcPlayerID = MyBase.Columns("PlayerID")
            Me.m_dcInjuryDateStart = MyBase.Columns("InjuryDateStart")
            Me.m_dcInjuryDateExpectedRecovery = MyBase.Columns("InjuryDateExpectedRecovery")
            Me.m_dcInjuryDateActualRecovery = MyBase.Columns("InjuryDateActualRecovery")
            Me.m_dcInjuryNote = MyBase.Columns("InjuryNote")
            Me.m_dcInjuryIsActive = MyBase.Columns("InjuryIsActive")
        End Sub

        Private Sub InitClass()
            Me.m_dcInjuryID = New Global.System.Data.DataColumn("InjuryID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInjuryID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInjuryID)
            Me.m_dcPlayerID = New Global.System.Data.DataColumn("PlayerID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPlayerID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPlayerID)
            Me.m_dcInjuryDateStart = New Global.System.Data.DataColumn("InjuryDateStart", GetType(Global.System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInjuryDateStart.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInjuryDateStart)
            Me.m_dcInjuryDateExpectedRecovery = New Global.System.Data.DataColumn("InjuryDateExpectedRecovery", GetType(Global.System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInjuryDateExpectedRecovery.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInjuryDateExpectedRecovery)
            Me.m_dcInjuryDateActualRecovery = New Global.System.Data.DataColumn("InjuryDateActualRecovery", GetType(Global.System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInjuryDateActualRecovery.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcInjuryDateActualRecovery)
            Me.m_dcInjuryNote = New Global.System.Data.DataColumn("InjuryNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInjuryNote.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInjuryNote)
            Me.m_dcInjuryIsActive = New Global.System.Data.DataColumn("InjuryIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInjuryIsActive.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInjuryIsActive)
        End Sub

        Public Function NewpInjuryRow() As clsDrpInjury
            Return CType(Me.NewRow, clsDrpInjury)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrpInjury(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrpInjury)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent pInjuryRowChanged(Me, New clsDtpInjuryRowChangeEventArgs(CType(e.Row, clsDrpInjury), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent pInjuryRowChanging(Me, New clsDtpInjuryRowChangeEventArgs(CType(e.Row, clsDrpInjury), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent pInjuryRowDeleted(Me, New clsDtpInjuryRowChangeEventArgs(CType(e.Row, clsDrpInjury), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent pInjuryRowDeleting(Me, New clsDtpInjuryRowChangeEventArgs(CType(e.Row, clsDrpInjury), e.Action))
        End Sub

        Public Sub RemovepInjuryRow(ByVal row As clsDrpInjury)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub pInjuryRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtpInjuryRowChangeEventArgs)
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrpInjury
        Inherits Global.System.Data.DataRow

        Private m_dtpInjury As clsDtpInjury

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtpInjury = CType(Me.Table, clsDtpInjury)
        End Sub

        Public Property InjuryID() As System.Guid
            Get
                Dim r As System.Guid = CType(Me(Me.m_dtpInjury.InjuryIDColumn), System.Guid)
                Return r
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtpInjury.InjuryIDColumn) = value
            End Set
        End Property

        Public Property PlayerID() As System.Guid
            Get
                Dim r As System.Guid = CType(Me(Me.m_dtpInjury.PlayerIDColumn), System.Guid)
                Return r
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtpInjury.PlayerIDColumn) = value
            End Set
        End Property

        Public Property InjuryDateStart() As Date
            Get
                Return CType(Me(Me.m_dtpInjury.InjuryDateStartColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtpInjury.InjuryDateStartColumn) = value
            End Set
        End Property

        Public Property InjuryDateExpectedRecovery() As Date
            Get
                Return CType(Me(Me.m_dtpInjury.InjuryDateExpectedRecoveryColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtpInjury.InjuryDateExpectedRecoveryColumn) = value
            End Set
        End Property

        Public Property InjuryDateActualRecovery() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtpInjury.InjuryDateActualRecoveryColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InjuryDateActualRecovery' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtpInjury.InjuryDateActualRecoveryColumn) = value
            End Set
        End Property

        Public Function IsInjuryDateActualRecoveryNull() As Boolean
            Return Me.IsNull(Me.m_dtpInjury.InjuryDateActualRecoveryColumn)
        End Function

        Public Sub SetInjuryDateActualRecoveryNull()
            Me(Me.m_dtpInjury.InjuryDateActualRecoveryColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property InjuryNote() As String
            Get
                Return CType(Me(Me.m_dtpInjury.InjuryNoteColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtpInjury.InjuryNoteColumn) = value
            End Set
        End Property

        Public Property InjuryIsActive() As Boolean
            Get
                Return CType(Me(Me.m_dtpInjury.InjuryIsActiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtpInjury.InjuryIsActiveColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtpInjuryRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDrpInjury

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDrpInjury, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrpInjury
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
