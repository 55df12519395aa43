' A fixed-size user control that shows one player's on-field time figures, traffic-light health
' state and flashing highlight, and passes clicks back to its host. Each Data property setter
' stores its value and rewrites the matching label at once, so the display changes only through
' those setters. PlayerState and PlayerFlashingState both feed UpdateLightStatus. That method also
' reruns on every FlashPhaseUpdated event from the shared dispatcher, so a flashing tile blinks in
' step with the dispatcher's phase. Clicks are not acted on here; they are raised as events
' carrying the current and requested state, and the host decides what to do.
Imports System.ComponentModel

''' <summary>
''' DefaultEvent makes PlayerTileClicked the handler the forms designer creates when the control is
''' double-clicked.
''' </summary>
<Designer(GetType(FixedHeightWidthDesigner)), DefaultEvent("PlayerTileClicked")> _
Public Class ucTimeOnGroundPlayer

    Private DecPropGamePercentageOnGround As Single = 0
    Private TsPropGameTimeOnGround As TimeSpan = TimeSpan.Zero
    Private DecPropQuarterPercentageOnGround As Single = 0
    Private TsPropQuarterTimeOnGround As TimeSpan = TimeSpan.Zero
    Private TsPropCurrentTime As TimeSpan = TimeSpan.Zero
    Private TsPropLastBenchTime As TimeSpan = TimeSpan.Zero
    ''' <summary>
    ''' Holds a PlayerHealthState value compared as an integer; UpdateLightStatus recognises only
    ''' Green, Yellow and Red.
    ''' </summary>
    Private IntPropPlayerState As Int32 = 0
    ''' <summary>
    ''' UpdateLightStatus reads 0 as steady colour, 1 as green flashing and 2 as red flashing; any
    ''' other value hits the failsafe branch.
    ''' </summary>
    Private IntPropPlayerFlashingState As Int32 = 0

    <Description("The percentage of time a player has been on-field this game."), _
    Category("Data"), _
    DefaultValue(0.0F), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property GamePercentageOnGround() As Single
        Get
            Return DecPropGamePercentageOnGround
        End Get
        Set(ByVal Value As Single)
            DecPropGamePercentageOnGround = Value
            ' Value is a fraction, not a percentage: 0.456 becomes 45.6, and "F0" rounds it to
            ' "46%"; 1 shows "100%".
            Me.lblPercentageTimeOnGroundForGame.Text = (Value * 100).ToString("F0") & "%"
        End Set
    End Property


    <Description("The amount of time a player has been on-field this game."), _
    Category("Data"), _
    DefaultValue(GetType(TimeSpan), "00:00:00"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property GameTimeOnGround() As TimeSpan
        Get
            Return TsPropGameTimeOnGround
        End Get
        Set(ByVal value As TimeSpan)
            TsPropGameTimeOnGround = value
            ' Minutes come from truncated TotalMinutes, so an hour is never split off: 1 h 5 min 7
            ' s gives TotalMinutes 65.11, Int 65, shown as "65:07". D2 pads to two digits, so 3
            ' min 4 s shows "03:04".
            Me.lblTotalTimeOnGroundForGame.Text = CInt(Int(value.TotalMinutes)).ToString("D2") & ":" & value.Seconds.ToString("D2")
        End Set
    End Property


    <Description("The percentage of time a player has been on-field this quarter."), _
    Category("Data"), _
    DefaultValue(0.0F), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property QuarterPercentageOnGround() As Single
        Get
            Return DecPropQuarterPercentageOnGround
        End Get
        Set(ByVal Value As Single)
            DecPropQuarterPercentageOnGround = Value
            Me.lblPercentageTimeOnGroundForQuarter.Text = (Value * 100).ToString("F0") & "%"
        End Set
    End Property

    <Description("The amount of time a player has been on-field this quarter."), _
    Category("Data"), _
    DefaultValue(GetType(TimeSpan), "00:00:00"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property QuarterTimeOnGround() As TimeSpan
        Get
            Return TsPropQuarterTimeOnGround
        End Get
        Set(ByVal value As TimeSpan)
            TsPropQuarterTimeOnGround = value
            ' Same minutes:seconds format as GameTimeOnGround, so quarter and game times line up
            ' in the display.
            Me.lblTotalTimeOnGroundForQuarter.Text = CInt(Int(value.TotalMinutes)).ToString("D2") & ":" & value.Seconds.ToString("D2")
        End Set
    End Property

    <Description("The amount of time a player has been in their current status."), _
    Category("Data"), _
    DefaultValue(GetType(TimeSpan), "00:00:00"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property CurrentTime() As TimeSpan
        Get
            Return TsPropCurrentTime
        End Get
        Set(ByVal value As TimeSpan)
            TsPropCurrentTime = value
            ' Shown with the same truncated minutes:seconds format; more than 99 minutes simply
            ' widens to three digits.
            Me.lblCurrentTime.Text = CInt(Int(value.TotalMinutes)).ToString("D2") & ":" & value.Seconds.ToString("D2")
        End Set
    End Property

    <Description("The amount of time a player last spent on the bench."), _
    Category("Data"), _
    DefaultValue(GetType(TimeSpan), "00:00:00"), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property LastBenchTime() As TimeSpan
        Get
            Return TsPropLastBenchTime
        End Get
        Set(ByVal value As TimeSpan)
            TsPropLastBenchTime = value
            ' Written to the rest-time label, using the same format as the other time properties.
            Me.lblLastRestTime.Text = CInt(Int(value.TotalMinutes)).ToString("D2") & ":" & value.Seconds.ToString("D2")
        End Set
    End Property

    <Description("The traffic-light state of the player."), _
    Category("Data"), _
    DefaultValue(0), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property PlayerState() As Int32
        Get
            Return IntPropPlayerState
        End Get
        Set(ByVal value As Int32)
            ' The field must be assigned before UpdateLightStatus runs, because that method reads
            ' the fields rather than the incoming value.
            IntPropPlayerState = value
            UpdateLightStatus()
        End Set
    End Property

    <Description("Determines if the player is currently flashing or not."), _
   Category("Data"), _
   DefaultValue(0), _
   DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
   Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property PlayerFlashingState() As Int32
        Get
            Return IntPropPlayerFlashingState
        End Get
        Set(ByVal value As Int32)
            IntPropPlayerFlashingState = value
            UpdateLightStatus()
        End Set
    End Property

    <Description("Name of the player to display."), _
    Category("Data"), _
    DefaultValue(""), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property PlayerName() As String
        Get
            ' The name has no backing field here; the tile holds it, so reading returns whatever
            ' the tile currently stores.
            Return ptPlayerTile.PlayerName
        End Get
        Set(ByVal value As String)
            ptPlayerTile.PlayerName = value
        End Set
    End Property

    <Description("Number of the player to display."), _
    Category("Data"), _
    DefaultValue(""), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible), _
    Browsable(True), EditorBrowsable(EditorBrowsableState.Always)> _
    Public Property PlayerNumber() As String
        Get
            Return ptPlayerTile.JerseyNumber
        End Get
        Set(ByVal value As String)
            ' Kept as a string on the tile, so no numeric check is made.
            ptPlayerTile.JerseyNumber = value
        End Set
    End Property

    ''' <summary>
    ''' These events only report clicks; none of the click handlers below changes PlayerState or
    ''' PlayerFlashingState.
    ''' </summary>
    Public Event PlayerTileClicked(sender As Object, e As System.EventArgs)
    Public Event PlayerStoplightClicked(sender As Object, e As PlayerStoplightEventArgs)
    Public Event PlayerFlashingClicked(sender As Object, e As PlayerFlashingEventArgs)

    ''' <summary>
    ''' Initialised from the global g_fpdFlashPhase when the control is constructed, so that global
    ''' must already be assigned by then. Otherwise no phase events attach and reading FlashPhase in
    ''' UpdateLightStatus throws.
    ''' </summary>
    Private WithEvents m_fpdFlash As clsFlashPhaseDispatcher = g_fpdFlashPhase

    Private Sub m_fpdFlash_FlashPhaseUpdated() Handles m_fpdFlash.FlashPhaseUpdated
        ' Repainting on every phase change is what makes a flashing tile alternate between its
        ' colour and the background.
        UpdateLightStatus()
    End Sub

    Private Sub UpdateLightStatus()
        ' Exactly one light is lit for a recognised state; an unrecognised value leaves all three
        ' off.
        tlTrafficLights.ValueRed = (IntPropPlayerState = PlayerHealthState.Red)
        tlTrafficLights.ValueYellow = (IntPropPlayerState = PlayerHealthState.Yellow)
        tlTrafficLights.ValueGreen = (IntPropPlayerState = PlayerHealthState.Green)
        ' A flash indicator is lit only when it matches the state, so Green with flashing 2 lights
        ' neither indicator.
        lFlashGreen.Value = (IntPropPlayerState = PlayerHealthState.Green And IntPropPlayerFlashingState = 1)
        lFlashRed.Value = (IntPropPlayerState = PlayerHealthState.Red And IntPropPlayerFlashingState = 2)

        ' Left at its default Color.Empty when the state matches no case; a flashing-state 0 tile
        ' then gets that value.
        Dim DefaultStateColour As Drawing.Color
        Select Case IntPropPlayerState
            Case PlayerHealthState.Green
                DefaultStateColour = Drawing.Color.Lime
            Case PlayerHealthState.Yellow
                DefaultStateColour = Drawing.Color.Yellow
            Case PlayerHealthState.Red
                DefaultStateColour = Drawing.Color.Red
            Case Else
                ' Failsafe, should not happen
                Diagnostics.Debugger.Break()
        End Select

        ' The tile colour in the flashing branches depends only on the flashing state. For
        ' example, a Yellow player with flashing 1 still blinks lime.
        If IntPropPlayerFlashingState = 0 Then
            Me.ptPlayerTile.BackColor = DefaultStateColour
        ElseIf IntPropPlayerFlashingState = 1 Then
            If m_fpdFlash.FlashPhase = True Then
                Me.ptPlayerTile.BackColor = Drawing.Color.Lime
            Else
                ' On the off phase the tile takes the control's own background, so it seems to
                ' vanish rather than dim.
                Me.ptPlayerTile.BackColor = Me.BackColor
            End If
        ElseIf IntPropPlayerFlashingState = 2 Then
            If m_fpdFlash.FlashPhase = True Then
                Me.ptPlayerTile.BackColor = Drawing.Color.Red
            Else
                Me.ptPlayerTile.BackColor = Me.BackColor
            End If
        Else
            ' Failsafe, should not happen
            Diagnostics.Debugger.Break()
        End If
    End Sub

    ''' <summary>
    ''' Mono workaround: Mono's Label draws its text with StringFormatFlags.LineLimit, so a label
    ''' shorter than one line of its font (these fixed-size labels all are) shows nothing, where
    ''' Windows draws the line clipped. The flag is cleared on Mono's private string_format field;
    ''' on .NET the field does not exist and nothing changes.
    ''' </summary>
    Private Sub ucTimeOnGroundPlayer_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim fiStringFormat As Reflection.FieldInfo = GetType(Label).GetField("string_format", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If fiStringFormat Is Nothing Then Exit Sub
        ' Only labels placed directly on this control are changed; labels inside nested containers
        ' are not in Me.Controls and keep the flag.
        For Each lblCurrent As Label In Me.Controls.OfType(Of Label)()
            ' StringFormat is a reference type, so clearing the flag on the returned object
            ' changes the label's own instance with no need to write the field back.
            Dim sfCurrent As StringFormat = fiStringFormat.GetValue(lblCurrent)
            sfCurrent.FormatFlags = sfCurrent.FormatFlags And Not StringFormatFlags.LineLimit
        Next
    End Sub

    Private Sub ptPlayerTile_Click(sender As Object, e As System.EventArgs) Handles ptPlayerTile.Click
        RaiseEvent PlayerTileClicked(Me, EventArgs.Empty)
    End Sub

    Private Sub tlTrafficLights_ClickGreen(sender As System.Object, e As System.EventArgs) Handles tlTrafficLights.ClickGreen
        ' OldState is the state before the click: a Yellow player whose green light is clicked
        ' gives (Yellow, Green). The host must set PlayerState itself for the lights to change.
        RaiseEvent PlayerStoplightClicked(Me, New PlayerStoplightEventArgs(IntPropPlayerState, PlayerHealthState.Green))
    End Sub

    Private Sub tlTrafficLights_ClickRed(sender As System.Object, e As System.EventArgs) Handles tlTrafficLights.ClickRed
        RaiseEvent PlayerStoplightClicked(Me, New PlayerStoplightEventArgs(IntPropPlayerState, PlayerHealthState.Red))
    End Sub

    Private Sub tlTrafficLights_ClickYellow(sender As System.Object, e As System.EventArgs) Handles tlTrafficLights.ClickYellow
        RaiseEvent PlayerStoplightClicked(Me, New PlayerStoplightEventArgs(IntPropPlayerState, PlayerHealthState.Yellow))
    End Sub

    Private Sub lFlashGreen_Click(sender As System.Object, e As System.EventArgs) Handles lFlashGreen.Click
        ' Uses code 1, the same value PlayerFlashingState uses for green flashing, so the host can
        ' assign State straight to that property.
        RaiseEvent PlayerFlashingClicked(Me, New PlayerFlashingEventArgs(1))
    End Sub

    Private Sub lFlashRed_Click(sender As System.Object, e As System.EventArgs) Handles lFlashRed.Click
        ' Code 2 matches the red-flashing value tested in UpdateLightStatus.
        RaiseEvent PlayerFlashingClicked(Me, New PlayerFlashingEventArgs(2))
    End Sub

    ''' <summary>
    ''' Carries both the previous and the requested health state. The Friend constructor means only
    ''' this assembly can create instances.
    ''' </summary>
    Public Class PlayerStoplightEventArgs
        Inherits System.EventArgs

        Private IntPropOldState As Int32
        Private IntPropNewState As Int32

        Friend Sub New(intOldState As Int32, intNewState As Int32)
            IntPropOldState = intOldState
            IntPropNewState = intNewState
        End Sub

        Public ReadOnly Property OldState As Int32
            Get
                Return IntPropOldState
            End Get
        End Property

        Public ReadOnly Property NewState As Int32
            Get
                Return IntPropNewState
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries one flashing code, 1 for green or 2 for red, from the indicator that was clicked.
    ''' </summary>
    Public Class PlayerFlashingEventArgs
        Inherits System.EventArgs

        Private IntPropState As Int32

        Friend Sub New(intState As Int32)
            IntPropState = intState
        End Sub

        Public ReadOnly Property State As Int32
            Get
                Return IntPropState
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The requested width and height are ignored and replaced with 125 by 129. Position is still
    ''' honoured, so docking, anchoring, designer resizing and code all end up with the same size.
    ''' </summary>
    Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As System.Windows.Forms.BoundsSpecified)
        ' Set fixed dimensions
        MyBase.SetBoundsCore(x, y, 125, 129, specified)
    End Sub
End Class
