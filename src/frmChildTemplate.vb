''' <summary>
''' An empty child screen that inherits the shared status and connection events.
''' </summary>
Public Class frmChildTemplate
    Inherits clsScreenSuperClass

End Class
