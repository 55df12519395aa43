' Designer half of a game-day setup screen built on clsScreenSuperClass, declaring the controls
' and the state used to pick a game day and move players into each team. Each side, home and
' opposition, has a squad grid and a selected grid, add, add-all, remove and remove-all buttons,
' count labels, a logo and a team combo box. The game day is chosen in a combo box or created with
' a button. The constructor builds the controls through InitializeComponent, and Dispose frees the
' designer's component container before handing off to the base class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGameDaySetup
    Inherits clsScreenSuperClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents butHomeTeamAddAll As ucButton
    ''' <summary>
    ''' Each team's squad grid pairs with its selected grid, and the four add and remove buttons
    ''' below move rows between them.
    ''' </summary>
    Friend WithEvents dgHomeTeamSquad As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents butHomeTeamAdd As ucButton
    Friend WithEvents butHomeTeamRemoveAll As ucButton
    Friend WithEvents butHomeTeamRemove As ucButton
    Friend WithEvents dgHomeTeamSelected As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents pbHomeTeamLogo As System.Windows.Forms.PictureBox
    Friend WithEvents dgOppositionTeamSquad As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents dgOppositionTeamSelected As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents pbOppositionTeamLogo As System.Windows.Forms.PictureBox
    Friend WithEvents scForm As System.Windows.Forms.SplitContainer
    Friend WithEvents lblHomeTeamTitle As System.Windows.Forms.Label
    Friend WithEvents lblOppositionTeamTitle As System.Windows.Forms.Label
    Friend WithEvents tlpHomeTeam As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpOppositionTeam As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents butOppositionTeamAddAll As ucButton
    Friend WithEvents butOppositionTeamRemoveAll As ucButton
    Friend WithEvents butOppositionTeamAdd As ucButton
    Friend WithEvents butOppositionTeamRemove As ucButton
    Friend WithEvents lblHomeTeamSquadCount As System.Windows.Forms.Label
    Friend WithEvents lblHomeTeamSelectedCount As System.Windows.Forms.Label
    Friend WithEvents lblOppositionTeamSquadCount As System.Windows.Forms.Label
    Friend WithEvents lblOppositionTeamSelectedCount As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblGameDayLabel As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cbHomeTeam As System.Windows.Forms.ComboBox
    Friend WithEvents cbOppositionTeam As System.Windows.Forms.ComboBox
    Friend WithEvents butNewGameDay As System.Windows.Forms.Button
    Friend WithEvents cmbGameDaySelect As System.Windows.Forms.ComboBox

#Region "Class Constants"

    'misc
    Private m_guidGameDayID As Guid

    Private m_dGameDay As Date
    Private m_guidHomeTeamID As Guid
    Private m_guidOppositionTeamID As Guid

    ''' <summary>
    ''' Whether the chosen game day is already stored, as opposed to one being newly set up.
    ''' </summary>
    Private m_blnGameDayExists As Boolean

    'grid data tables

    'home squad is the list of players that are available in the home team - this is inverted by the OUT team (i.e. opposition players are here)
    Private m_dtHomePlayersSquad As DataTable
    ''' <summary>
    ''' Players already picked for the home side, shown in dgHomeTeamSelected.
    ''' </summary>
    Private m_dtHomePlayersSelected As DataTable

    ''' <summary>
    ''' The opposition squad and selected tables mirror the home pair for the other side.
    ''' </summary>
    Private m_dtOppositionPlayersSquad As DataTable
    Private m_dtOppositionPlayersSelected As DataTable

#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on an explicit Dispose call, not from finalization, and
        ' only when a container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class is always disposed, even when there is no container.
        MyBase.Dispose(disposing)
    End Sub

End Class
