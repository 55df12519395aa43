' Gives the screen a periodic thread task whose events the class can handle.
Partial Public Class frmRotations
    Inherits GameDay.clsScreenSuperClass

#Region " Private Instance Variables "
    ''' <summary>
    ''' WithEvents lets any part of this partial class handle its events with Handles clauses.
    ''' </summary>
    Private WithEvents m_pttDatabaseUpdate As clsPeriodicThreadTask
#End Region

End Class
