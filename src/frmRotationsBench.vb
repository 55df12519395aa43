' Partial form class, derived from clsScreenSuperClass, that declares its designer controls and
' its own state fields. The controls are a timer, two note labels, and panels that each precede
' one ucRotationsBenchPlayer. The state is a RotationColumn array, a row label array, two Guid
' identifiers and a quarter integer. Dispose releases the component container and then the base
' class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRotationsBench
    Inherits clsScreenSuperClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents timInitialize As System.Windows.Forms.Timer
    Friend WithEvents Panel36 As System.Windows.Forms.Panel
    Friend WithEvents rpNext6 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel35 As System.Windows.Forms.Panel
    Friend WithEvents rpNext5 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel34 As System.Windows.Forms.Panel
    Friend WithEvents rpBench6 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel33 As System.Windows.Forms.Panel
    Friend WithEvents rpBench5 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents lblNote6 As System.Windows.Forms.Label
    Friend WithEvents lblNote5 As System.Windows.Forms.Label
    Friend WithEvents Panel48 As System.Windows.Forms.Panel
    ''' <summary>
    ''' These twelve player controls follow one naming pattern: 5 or 6 before the underscore and 01
    ''' to 06 after it, giving a 2 by 6 grid.
    ''' </summary>
    Friend WithEvents rpPos6_06 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel47 As System.Windows.Forms.Panel
    Friend WithEvents rpPos5_06 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel46 As System.Windows.Forms.Panel
    Friend WithEvents rpPos6_05 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel45 As System.Windows.Forms.Panel
    Friend WithEvents rpPos5_05 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel44 As System.Windows.Forms.Panel
    Friend WithEvents rpPos6_04 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel43 As System.Windows.Forms.Panel
    Friend WithEvents rpPos5_04 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel42 As System.Windows.Forms.Panel
    Friend WithEvents rpPos6_03 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel41 As System.Windows.Forms.Panel
    Friend WithEvents rpPos5_03 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel40 As System.Windows.Forms.Panel
    Friend WithEvents rpPos6_02 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel39 As System.Windows.Forms.Panel
    Friend WithEvents rpPos5_02 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents rpPos6_01 As GameDay.ucRotationsBenchPlayer
    Friend WithEvents Panel37 As System.Windows.Forms.Panel
    Friend WithEvents rpPos5_01 As GameDay.ucRotationsBenchPlayer

    ''' <summary>
    ''' This array is declared without bounds, so it stays Nothing until it is assigned or ReDim'd,
    ''' and indexing it before that throws.
    ''' </summary>
    Private m_arcColumns() As RotationColumn
    Private m_alblRowLabels() As Label

    Private m_guidGameDayID As Guid
    Private m_guidHomeClubID As Guid
    ''' <summary>
    ''' This field holds 0 until code sets it.
    ''' </summary>
    Private m_intPropQuarter As Integer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so Dispose is never called on a Nothing container. The container
        ' is only released when disposing is True.
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        ' The base class is disposed whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub

End Class
