' A designer-generated Windows Forms screen built on clsScreenSuperClass that holds a rotation
' grid. Columns 5 and 6 each have twelve ucRotationsPlayer slots, and each has Next and Bench
' panels. An UltraExplorerBar lists players, and a combo box offers copy targets. Alongside the
' controls sit the game day and home club IDs, two quarter numbers, a player list, mode and flash
' flags, and the fields that track a drag in progress. Dispose releases the designer component
' container before handing off to the base class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRotations
    Inherits clsScreenSuperClass

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only a managed dispose (disposing True) releases the component container, and it is
        ' skipped when no designer component created it; the base Dispose then runs on both paths.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlBench3 As System.Windows.Forms.Panel
    Friend WithEvents pnlBench4 As System.Windows.Forms.Panel
    Friend WithEvents pnlNext1 As System.Windows.Forms.Panel
    Friend WithEvents lblBenchLabel As System.Windows.Forms.Label
    Friend WithEvents pnlNext2 As System.Windows.Forms.Panel
    Friend WithEvents pnlNext3 As System.Windows.Forms.Panel
    Friend WithEvents pnlNext4 As System.Windows.Forms.Panel
    Friend WithEvents lblNextLabel As System.Windows.Forms.Label
    Friend WithEvents pnlNextFill As System.Windows.Forms.Panel
    Friend WithEvents ebPlayers As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents cmbCopyTo As System.Windows.Forms.ComboBox
    Friend WithEvents pnlCol5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The suffixes run 01 to 12 per column even though they are declared out of order.
    ''' </summary>
    Friend WithEvents rpPos5_01 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_06 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_07 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_05 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_08 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_04 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_09 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_03 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_10 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_02 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_11 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos5_12 As GameDay.ucRotationsPlayer
    Friend WithEvents pnlNext5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each numbered Next or Bench panel is paired with one ucRotationsPlayer of the same number.
    ''' </summary>
    Friend WithEvents rpNext5 As GameDay.ucRotationsPlayer
    Friend WithEvents pnlBench5 As System.Windows.Forms.Panel
    Friend WithEvents rpBench5 As GameDay.ucRotationsPlayer
    Friend WithEvents pnlBench6 As System.Windows.Forms.Panel
    Friend WithEvents rpBench6 As GameDay.ucRotationsPlayer
    Friend WithEvents lblNote5 As System.Windows.Forms.Label
    Friend WithEvents lblNote6 As System.Windows.Forms.Label
    Friend WithEvents pnlNext6 As System.Windows.Forms.Panel
    Friend WithEvents rpNext6 As GameDay.ucRotationsPlayer
    Friend WithEvents pnlCol6 As System.Windows.Forms.Panel
    Friend WithEvents rpPos6_01 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_06 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_07 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_05 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_08 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_04 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_09 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_03 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_10 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_02 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_11 As GameDay.ucRotationsPlayer
    Friend WithEvents rpPos6_12 As GameDay.ucRotationsPlayer
    Friend WithEvents scContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCurrQuarter As System.Windows.Forms.Label

    ''' <summary>
    ''' Neither array has an initializer, so both stay Nothing until something fills them.
    ''' </summary>
    Private m_arcColumns() As RotationColumn
    Private m_alblRowLabels() As Label
    Private m_guidGameDayID As Guid
    Private m_guidHomeClubID As Guid

    ''' <summary>
    ''' Both quarters start at 0 and are stored separately, so they can hold different values.
    ''' </summary>
    Private m_intPropQuarter As Integer
    Private m_intCurrQuarter As Integer
    Private m_lstPlayers As List(Of clsPlayerRotations)

    Private m_blnInGameMode As Boolean
    Private m_blnFlashState As Boolean

    ''' <summary>
    ''' The drag source is held as a plain Integer and compared against DragSource values. Its
    ''' default of 0 equals DragSource.None, so no drag is armed when the form starts.
    ''' </summary>
    Private m_intDragDropSource As Integer
    ''' <summary>
    ''' Where a drag began: a slot (Bench) or the squad list (BenchPlayers). Above zero means armed.
    ''' </summary>
    Private Enum DragSource
        ''' <summary>
        ''' The implicit numbering gives None 0, Bench 1 and BenchPlayers 2, which is why any value
        ''' above zero counts as armed.
        ''' </summary>
        None = 0
        Bench
        BenchPlayers
    End Enum
    ''' <summary>
    ''' The player ID defaults to Guid.Empty, and the row and column locate the slot that started
    ''' the drag.
    ''' </summary>
    Private m_guidDragDropPlayerID As Guid
    Private m_intDragDropRow As Integer
    Private m_intDragDropColumn As Integer
    ''' <summary>
    ''' These record the pointer coordinates at the moment the drag began.
    ''' </summary>
    Private m_intDragDropStartX As Integer
    Private m_intDragDropStartY As Integer

End Class
