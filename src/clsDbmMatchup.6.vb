' Strongly typed DataSet code: the nested row type reads and writes its MatchupTag column as a
' String and reports whether it holds DBNull. The event-args type pairs one such row with the
' DataRowAction that happened to it, and both are fixed at construction.
Partial Friend NotInheritable Class clsDbmMatchup
    Inherits DataSet

    Partial Friend Class clsDrmMatchup
        Inherits DataRow

        Public Property MatchupTag() As String
            Get
                ' A DBNull cell makes CStr throw InvalidCastException, which is rethrown as
                ' StrongTypingException, so callers should check IsMatchupTagNull before reading.
                Try
                    Return CStr(Me(Me.m_dtmMatchup.MatchupTagColumn))
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'MatchupTag' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtmMatchup.MatchupTagColumn) = value
            End Set
        End Property

        Public Function IsMatchupTagNull() As Boolean
            Return Me.IsNull(Me.m_dtmMatchup.MatchupTagColumn)
        End Function

        Public Sub SetMatchupTagNull()
            ' Storing DBNull makes IsMatchupTagNull return True and later reads of MatchupTag
            ' throw.
            Me(Me.m_dtmMatchup.MatchupTagColumn) = Convert.DBNull
        End Sub
    End Class

    Friend Class clsDtmMatchupRowChangeEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Set only by the constructor and exposed through read-only properties.
        ''' </summary>
        Private eventRow As clsDrmMatchup
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrmMatchup, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row As clsDrmMatchup
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
