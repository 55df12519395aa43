' A base form that child screens inherit so they can publish status text and connection state as
' events. Setting Status always raises StatusChanged with the new text. Setting ConnectionStatus
' enables or disables the form. It then raises ConnectionStatusChanged only on the first set or
' when the value actually changes.
Imports System.ComponentModel
Public Class clsScreenSuperClass
    Inherits System.Windows.Forms.Form
    'Used by Child Screens and is intended to provide a focal point for Status and Connection Status events
    Private m_strPropStatus As String
    Private m_blnConnectionStatus As Boolean
    ''' <summary>
    ''' Stays False until the first ConnectionStatus set, so that set still raises the event when
    ''' the value equals the default False.
    ''' </summary>
    Private m_blnConnectionStatusReported As Boolean

    'Event Definition Code with custom eventargs for Status
#Region "Status"
    Public Event StatusChanged(ByVal sender As Object, ByVal e As StatusChangedEventArgs)

    Public Class StatusChangedEventArgs
        Inherits System.EventArgs

        Private m_strStatus As String
        Public ReadOnly Property Status() As String
            Get
                Return Me.m_strStatus
            End Get
        End Property

        Friend Sub New(ByVal status As String)
            Me.m_strStatus = status
        End Sub
    End Class

    Public Property Status() As String
        Get
            Return Me.m_strPropStatus
        End Get
        Set(ByVal value As String)
            Me.m_strPropStatus = value
            ' Raised on every set, even when the text is unchanged, and handlers receive the
            ' stored value.
            RaiseEvent StatusChanged(Me, New StatusChangedEventArgs(Me.m_strPropStatus))
        End Set
    End Property
#End Region

    'Event Definition Code with custom eventargs for Connection Status
#Region "ConnectionStatus"
    Public Event ConnectionStatusChanged(ByVal sender As Object, ByVal e As ConnectionStatusChangedEventArgs)

    Public Class ConnectionStatusChangedEventArgs
        Inherits System.EventArgs

        Private m_blnConnected As Boolean
        Public ReadOnly Property Connected() As Boolean
            Get
                Return Me.m_blnConnected
            End Get
        End Property

        Friend Sub New(ByVal connected As Boolean)
            Me.m_blnConnected = connected
        End Sub
    End Class

    Public Property ConnectionStatus() As Boolean
        Get
            Return Me.m_blnConnectionStatus
        End Get
        Set(ByVal value As Boolean)
            ' Runs before the change check, so setting the same value again still reapplies
            ' Enabled.
            Me.Enabled = value

            ' Example: from a new form, setting False twice raises the event once, and a later set
            ' to True raises it again.
            If Me.m_blnConnectionStatus <> value Or Not Me.m_blnConnectionStatusReported Then
                Me.m_blnConnectionStatus = value
                RaiseEvent ConnectionStatusChanged(Me, New ConnectionStatusChangedEventArgs(Me.m_blnConnectionStatus))
                Me.m_blnConnectionStatusReported = True
            End If
        End Set
    End Property
#End Region

End Class
