' Shows a caption and a minutes:seconds readout in two labels, lblCaption and lblTimeDisplay. Each
' of the three properties stores its backing field and then calls UpdateDisplay. UpdateDisplay
' rebuilds both labels from all three fields, so the properties can be set in any order and the
' labels end up the same.
Imports System.ComponentModel

Public Class ucClockDisplay

#Region " Properties "

    ' Time value
    Private m_tsPropValue As TimeSpan
    ''' <summary>
    ''' The default "00:00:00" equals an unassigned TimeSpan, so the designer does not serialize a
    ''' zero value.
    ''' </summary>
    <Category("Data"), _
        DefaultValue(GetType(TimeSpan), "00:00:00"), _
        Description("Time to display on time clock."), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
        EditorBrowsable(EditorBrowsableState.Always), _
        Browsable(True)> _
    Public Property Value() As TimeSpan
        Get
            Return Me.m_tsPropValue
        End Get
        Set(ByVal value As TimeSpan)
            Me.m_tsPropValue = value
            Me.UpdateDisplay()
        End Set
    End Property

    ' Clock display mode enum
    Public Enum ClockDisplayMode
        Blank
        Time
        AllEights
    End Enum

    ' Display mode
    Private m_cdmPropDisplayMode As ClockDisplayMode
    <Category("Data"), _
        DefaultValue(GetType(ClockDisplayMode), "Blank"), _
        Description("What to display on the time clock."), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
        EditorBrowsable(EditorBrowsableState.Always), _
        Browsable(True)> _
    Public Property DisplayMode() As ClockDisplayMode
        Get
            Return Me.m_cdmPropDisplayMode
        End Get
        Set(ByVal value As ClockDisplayMode)
            Me.m_cdmPropDisplayMode = value
            Me.UpdateDisplay()
        End Set
    End Property

    ' Caption text
    Private m_strPropText As String = ""
    <Category("Data"), _
        DefaultValue(""), _
        Description("Caption to display on time clock."), _
        DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
        EditorBrowsable(EditorBrowsableState.Always), _
        Browsable(True)> _
    Public Overrides Property Text() As String
        Get
            Return Me.m_strPropText
        End Get
        Set(ByVal value As String)
            Me.m_strPropText = value
            Me.UpdateDisplay()
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Rewrites both labels from the stored fields. It does not depend on which property changed,
    ''' so every setter can call it.
    ''' </summary>
    Private Sub UpdateDisplay()

        ' Update caption
        Me.lblCaption.Text = Me.m_strPropText

        ' Display time depending on mode
        Select Case Me.m_cdmPropDisplayMode
            Case ClockDisplayMode.Blank
                ' Blank keeps the colon in place while hiding the digits.
                Me.lblTimeDisplay.Text = "  :  "
            Case ClockDisplayMode.Time
                ' Whole minutes come from TotalMinutes, so hours fold into the minutes. For
                ' example, 1h 5m 7s gives TotalMinutes 65.11, Int gives 65, and "####00" keeps at
                ' least two digits, so the label shows "65:07". Seconds are always padded to two
                ' digits.
                Me.lblTimeDisplay.Text = Int(Me.m_tsPropValue.TotalMinutes).ToString("####00") & _
                    ":" & Me.m_tsPropValue.Seconds.ToString("00")
            Case ClockDisplayMode.AllEights
                Me.lblTimeDisplay.Text = "88:88"
        End Select

    End Sub

#End Region

End Class
