' Wraps one play-call table row in typed accessors. On construction, the row casts its owning
' Table to clsDtpPlayCall and keeps it. Each property then reads or writes its cell through that
' table's column objects and converts the stored Object with CType. A separate event-argument
' class pairs such a row with the DataRowAction applied to it.
Partial Friend NotInheritable Class clsDbpPlayCall
    Partial Friend Class clsDrpPlayCall
        Inherits DataRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Every property below depends on this cast, so a row whose Table is not a
            ' clsDtpPlayCall fails here with an invalid cast.
            m_dtpPlayCall = CType(Table, clsDtpPlayCall)
        End Sub
        Public Property PlayCallID() As Guid
            Get
                Return CType(Me(m_dtpPlayCall.PlayCallIDColumn), System.Guid)
            End Get
            Set(ByVal Value As Guid)
                Me(m_dtpPlayCall.PlayCallIDColumn) = Value
            End Set
        End Property
        Public Property PlayCallDescription() As String
            Get
                Return CType(Me(m_dtpPlayCall.PlayCallDescriptionColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(m_dtpPlayCall.PlayCallDescriptionColumn) = Value
            End Set
        End Property
        Public Property PlayCallIsActive() As Boolean
            Get
                Return CType(Me(m_dtpPlayCall.PlayCallIsActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(m_dtpPlayCall.PlayCallIsActiveColumn) = Value
            End Set
        End Property
        Public Property PlayCallIsCurrent() As Boolean
            Get
                Return CType(Me(m_dtpPlayCall.PlayCallIsCurrentColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(m_dtpPlayCall.PlayCallIsCurrentColumn) = Value
            End Set
        End Property
    End Class

    Friend Class clsDtpPlayCallRowChangeEventArgs
        Inherits EventArgs
        Dim eventRow As clsDrpPlayCall
        Dim eventAction As DataRowAction
        ''' <summary>
        ''' Both values are set only here and exposed read-only, so handlers see the row and action
        ''' fixed when the event was raised.
        ''' </summary>
        Public Sub New(ByVal row As clsDrpPlayCall, ByVal action As DataRowAction)
            MyBase.New()
            eventRow = row
            eventAction = action
        End Sub
        Public ReadOnly Property Row() As clsDrpPlayCall
            Get
                Return eventRow
            End Get
        End Property
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property
    End Class

End Class
