''' <summary>
''' Edits the note of one rotation slot. OK returns DialogResult.OK; an empty note clears it.
''' </summary>
Public Class frmRotationsNote

#Region "Properties"

    ''' <summary>
    ''' The note text; set it before ShowDialog and read it back after OK.
    ''' </summary>
    Public Property Value() As String
        Get
            Return txtNote.Text
        End Get
        Set(ByVal value As String)
            txtNote.Text = value
        End Set
    End Property

#End Region

End Class
