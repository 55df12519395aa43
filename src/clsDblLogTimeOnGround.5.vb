' Gives typed access to one row of a per-player time log, where each property reads or writes a
' single column of the row. Column objects come from m_dtlLogTimeOnGround, and stored values are
' converted with CInt or CBool on read. A separate event-argument class pairs such a row with the
' DataRowAction applied to it, so handlers of row-change notifications get the typed row instead
' of a plain DataRow.
Option Strict Off
Option Explicit On

Imports System.Math

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports GameDay.clsGlobalFunctions
Imports GameDay.clsPlayerInstance
Imports GameDay.clsTeamInstance
Partial Friend NotInheritable Class clsDblLogTimeOnGround

    Partial Friend Class clsDrlLogTimeOnGround
        Inherits System.Data.DataRow

        ''' <summary>
        ''' Each getter converts with CInt, so a column holding DBNull makes the getter throw
        ''' InvalidCastException rather than return zero. Setters store the value unchanged.
        ''' </summary>
        Public Property LogMatchTimeOnBench() As Integer
            Get
                Return CInt(Me(Me.m_dtlLogTimeOnGround.LogMatchTimeOnBenchColumn))
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtlLogTimeOnGround.LogMatchTimeOnBenchColumn) = Value
            End Set
        End Property
        Public Property LogQuarterTimeOnField() As Integer
            Get
                Return CInt(Me(Me.m_dtlLogTimeOnGround.LogQuarterTimeOnFieldColumn))
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtlLogTimeOnGround.LogQuarterTimeOnFieldColumn) = Value
            End Set
        End Property
        Public Property LogQuarterTimeOnBench() As Integer
            Get
                Return CInt(Me(Me.m_dtlLogTimeOnGround.LogQuarterTimeOnBenchColumn))
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtlLogTimeOnGround.LogQuarterTimeOnBenchColumn) = Value
            End Set
        End Property
        ''' <summary>
        ''' CBool also accepts numeric storage. For example, a stored 0 reads as False and a stored
        ''' 1 or -1 reads as True. A DBNull value throws, as with the integer properties.
        ''' </summary>
        Public Property LogIsOnBench() As Boolean
            Get
                Return CBool(Me(Me.m_dtlLogTimeOnGround.LogIsOnBenchColumn))
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.m_dtlLogTimeOnGround.LogIsOnBenchColumn) = Value
            End Set
        End Property
        Public Property LogBenchCount() As Integer
            Get
                Return CInt(Me(Me.m_dtlLogTimeOnGround.LogBenchCountColumn))
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtlLogTimeOnGround.LogBenchCountColumn) = Value
            End Set
        End Property
        Public Property LogPlayerState() As Integer
            Get
                Return CInt(Me(Me.m_dtlLogTimeOnGround.LogPlayerStateColumn))
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtlLogTimeOnGround.LogPlayerStateColumn) = Value
            End Set
        End Property
        Public Property LogPlayerFlashing() As Integer
            Get
                Return CInt(Me(Me.m_dtlLogTimeOnGround.LogPlayerFlashingColumn))
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtlLogTimeOnGround.LogPlayerFlashingColumn) = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries one typed row and the action applied to it as the payload of a row-change
    ''' notification.
    ''' </summary>
    Friend Class clsDtlLogTimeOnGroundRowChangeEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Both fields are assigned only in the constructor and exposed through read-only
        ''' properties. The row and action therefore stay fixed for the life of the arguments
        ''' object.
        ''' </summary>
        Private eventRow As clsDrlLogTimeOnGround
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDrlLogTimeOnGround, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrlLogTimeOnGround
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

End Class
