Partial Class frmGameDaySetup
    Inherits GameDay.clsScreenSuperClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.timUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.butHomeTeamAddAll = New GameDay.ucButton()
        Me.dgHomeTeamSquad = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.butHomeTeamAdd = New GameDay.ucButton()
        Me.butHomeTeamRemoveAll = New GameDay.ucButton()
        Me.butHomeTeamRemove = New GameDay.ucButton()
        Me.dgHomeTeamSelected = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.dgOppositionTeamSquad = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.dgOppositionTeamSelected = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.scForm = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbHomeTeam = New System.Windows.Forms.ComboBox()
        Me.lblHomeTeamTitle = New System.Windows.Forms.Label()
        Me.tlpHomeTeam = New System.Windows.Forms.TableLayoutPanel()
        Me.lblHomeTeamSquadCount = New System.Windows.Forms.Label()
        Me.lblHomeTeamSelectedCount = New System.Windows.Forms.Label()
        Me.pbHomeTeamLogo = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.cbOppositionTeam = New System.Windows.Forms.ComboBox()
        Me.lblOppositionTeamTitle = New System.Windows.Forms.Label()
        Me.tlpOppositionTeam = New System.Windows.Forms.TableLayoutPanel()
        Me.lblOppositionTeamSquadCount = New System.Windows.Forms.Label()
        Me.lblOppositionTeamSelectedCount = New System.Windows.Forms.Label()
        Me.butOppositionTeamAddAll = New GameDay.ucButton()
        Me.butOppositionTeamRemoveAll = New GameDay.ucButton()
        Me.butOppositionTeamAdd = New GameDay.ucButton()
        Me.butOppositionTeamRemove = New GameDay.ucButton()
        Me.pbOppositionTeamLogo = New System.Windows.Forms.PictureBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblGameDayLabel = New System.Windows.Forms.Label()
        Me.butNewGameDay = New System.Windows.Forms.Button()
        Me.cmbGameDaySelect = New System.Windows.Forms.ComboBox()
        CType(Me.dgHomeTeamSquad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgHomeTeamSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgOppositionTeamSquad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgOppositionTeamSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.scForm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scForm.Panel1.SuspendLayout()
        Me.scForm.Panel2.SuspendLayout()
        Me.scForm.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tlpHomeTeam.SuspendLayout()
        CType(Me.pbHomeTeamLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.tlpOppositionTeam.SuspendLayout()
        CType(Me.pbOppositionTeamLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'timUpdate
        '
        Me.timUpdate.Enabled = True
        Me.timUpdate.Interval = 25
        '
        'butHomeTeamAddAll
        '
        Me.butHomeTeamAddAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butHomeTeamAddAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butHomeTeamAddAll.ForeColor = System.Drawing.Color.Black
        Me.butHomeTeamAddAll.Location = New System.Drawing.Point(230, 3)
        Me.butHomeTeamAddAll.Name = "butHomeTeamAddAll"
        Me.butHomeTeamAddAll.Size = New System.Drawing.Size(75, 29)
        Me.butHomeTeamAddAll.TabIndex = 1
        Me.butHomeTeamAddAll.Text = "Add All"
        Me.butHomeTeamAddAll.UseVisualStyleBackColor = True
        '
        'dgHomeTeamSquad
        '
        Me.tlpHomeTeam.SetColumnSpan(Me.dgHomeTeamSquad, 3)
        Appearance1.BackColor = System.Drawing.Color.Black
        Appearance1.BackColor2 = System.Drawing.Color.Black
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Appearance1.ForeColor = System.Drawing.Color.AliceBlue
        Me.dgHomeTeamSquad.DisplayLayout.Appearance = Appearance1
        Me.dgHomeTeamSquad.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgHomeTeamSquad.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance17.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance17.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance17.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance17.BorderColor = System.Drawing.SystemColors.Window
        Me.dgHomeTeamSquad.DisplayLayout.GroupByBox.Appearance = Appearance17
        Appearance12.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgHomeTeamSquad.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance12
        Me.dgHomeTeamSquad.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance13.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance13.BackColor2 = System.Drawing.SystemColors.Control
        Appearance13.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance13.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgHomeTeamSquad.DisplayLayout.GroupByBox.PromptAppearance = Appearance13
        Me.dgHomeTeamSquad.DisplayLayout.MaxColScrollRegions = 1
        Me.dgHomeTeamSquad.DisplayLayout.MaxRowScrollRegions = 1
        Appearance3.BackColor = System.Drawing.SystemColors.Window
        Appearance3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgHomeTeamSquad.DisplayLayout.Override.ActiveCellAppearance = Appearance3
        Appearance2.BackColor = System.Drawing.SystemColors.Highlight
        Appearance2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgHomeTeamSquad.DisplayLayout.Override.ActiveRowAppearance = Appearance2
        Me.dgHomeTeamSquad.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgHomeTeamSquad.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgHomeTeamSquad.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.dgHomeTeamSquad.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgHomeTeamSquad.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance4.BackColor = System.Drawing.SystemColors.Window
        Me.dgHomeTeamSquad.DisplayLayout.Override.CardAreaAppearance = Appearance4
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Appearance11.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgHomeTeamSquad.DisplayLayout.Override.CellAppearance = Appearance11
        Me.dgHomeTeamSquad.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.dgHomeTeamSquad.DisplayLayout.Override.CellPadding = 0
        Appearance9.BackColor = System.Drawing.SystemColors.Control
        Appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance9.BorderColor = System.Drawing.SystemColors.Window
        Me.dgHomeTeamSquad.DisplayLayout.Override.GroupByRowAppearance = Appearance9
        Appearance10.BackColor = System.Drawing.Color.Gray
        Appearance10.BackColor2 = System.Drawing.Color.Gray
        Appearance10.TextHAlignAsString = "Left"
        Me.dgHomeTeamSquad.DisplayLayout.Override.HeaderAppearance = Appearance10
        Me.dgHomeTeamSquad.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance7.BackColor = System.Drawing.Color.Black
        Appearance7.BackColor2 = System.Drawing.Color.Black
        Appearance7.BorderColor = System.Drawing.Color.Silver
        Me.dgHomeTeamSquad.DisplayLayout.Override.RowAppearance = Appearance7
        Me.dgHomeTeamSquad.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgHomeTeamSquad.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Appearance8.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgHomeTeamSquad.DisplayLayout.Override.TemplateAddRowAppearance = Appearance8
        Me.dgHomeTeamSquad.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgHomeTeamSquad.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgHomeTeamSquad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgHomeTeamSquad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgHomeTeamSquad.Location = New System.Drawing.Point(3, 38)
        Me.dgHomeTeamSquad.Name = "dgHomeTeamSquad"
        Me.dgHomeTeamSquad.Size = New System.Drawing.Size(338, 464)
        Me.dgHomeTeamSquad.TabIndex = 6
        Me.dgHomeTeamSquad.Text = "UltraGrid1"
        '
        'butHomeTeamAdd
        '
        Me.butHomeTeamAdd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butHomeTeamAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butHomeTeamAdd.ForeColor = System.Drawing.Color.Black
        Me.butHomeTeamAdd.Location = New System.Drawing.Point(311, 3)
        Me.butHomeTeamAdd.Name = "butHomeTeamAdd"
        Me.butHomeTeamAdd.Size = New System.Drawing.Size(30, 29)
        Me.butHomeTeamAdd.TabIndex = 2
        Me.butHomeTeamAdd.Text = ">>"
        Me.butHomeTeamAdd.UseVisualStyleBackColor = True
        '
        'butHomeTeamRemoveAll
        '
        Me.butHomeTeamRemoveAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butHomeTeamRemoveAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butHomeTeamRemoveAll.ForeColor = System.Drawing.Color.Black
        Me.butHomeTeamRemoveAll.Location = New System.Drawing.Point(383, 3)
        Me.butHomeTeamRemoveAll.Name = "butHomeTeamRemoveAll"
        Me.butHomeTeamRemoveAll.Size = New System.Drawing.Size(75, 29)
        Me.butHomeTeamRemoveAll.TabIndex = 4
        Me.butHomeTeamRemoveAll.Text = "Remove All"
        Me.butHomeTeamRemoveAll.UseVisualStyleBackColor = True
        '
        'butHomeTeamRemove
        '
        Me.butHomeTeamRemove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butHomeTeamRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butHomeTeamRemove.ForeColor = System.Drawing.Color.Black
        Me.butHomeTeamRemove.Location = New System.Drawing.Point(347, 3)
        Me.butHomeTeamRemove.Name = "butHomeTeamRemove"
        Me.butHomeTeamRemove.Size = New System.Drawing.Size(30, 29)
        Me.butHomeTeamRemove.TabIndex = 3
        Me.butHomeTeamRemove.Text = "<<"
        Me.butHomeTeamRemove.UseVisualStyleBackColor = True
        '
        'dgHomeTeamSelected
        '
        Me.tlpHomeTeam.SetColumnSpan(Me.dgHomeTeamSelected, 3)
        Appearance6.BackColor = System.Drawing.Color.Black
        Appearance6.BackColor2 = System.Drawing.Color.Black
        Appearance6.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Appearance6.ForeColor = System.Drawing.Color.AliceBlue
        Me.dgHomeTeamSelected.DisplayLayout.Appearance = Appearance6
        Me.dgHomeTeamSelected.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgHomeTeamSelected.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance14.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.dgHomeTeamSelected.DisplayLayout.GroupByBox.Appearance = Appearance14
        Appearance15.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgHomeTeamSelected.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance15
        Me.dgHomeTeamSelected.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance16.BackColor2 = System.Drawing.SystemColors.Control
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance16.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgHomeTeamSelected.DisplayLayout.GroupByBox.PromptAppearance = Appearance16
        Me.dgHomeTeamSelected.DisplayLayout.MaxColScrollRegions = 1
        Me.dgHomeTeamSelected.DisplayLayout.MaxRowScrollRegions = 1
        Appearance18.BackColor = System.Drawing.SystemColors.Window
        Appearance18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgHomeTeamSelected.DisplayLayout.Override.ActiveCellAppearance = Appearance18
        Appearance24.BackColor = System.Drawing.SystemColors.Highlight
        Appearance24.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgHomeTeamSelected.DisplayLayout.Override.ActiveRowAppearance = Appearance24
        Me.dgHomeTeamSelected.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgHomeTeamSelected.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgHomeTeamSelected.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.dgHomeTeamSelected.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgHomeTeamSelected.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance21.BackColor = System.Drawing.SystemColors.Window
        Me.dgHomeTeamSelected.DisplayLayout.Override.CardAreaAppearance = Appearance21
        Appearance22.BorderColor = System.Drawing.Color.Silver
        Appearance22.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgHomeTeamSelected.DisplayLayout.Override.CellAppearance = Appearance22
        Me.dgHomeTeamSelected.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.dgHomeTeamSelected.DisplayLayout.Override.CellPadding = 0
        Appearance19.BackColor = System.Drawing.SystemColors.Control
        Appearance19.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance19.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance19.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance19.BorderColor = System.Drawing.SystemColors.Window
        Me.dgHomeTeamSelected.DisplayLayout.Override.GroupByRowAppearance = Appearance19
        Appearance5.BackColor = System.Drawing.Color.Gray
        Appearance5.BackColor2 = System.Drawing.Color.Gray
        Appearance5.TextHAlignAsString = "Left"
        Me.dgHomeTeamSelected.DisplayLayout.Override.HeaderAppearance = Appearance5
        Me.dgHomeTeamSelected.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgHomeTeamSelected.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance20.BackColor = System.Drawing.Color.Black
        Appearance20.BackColor2 = System.Drawing.Color.Black
        Appearance20.BorderColor = System.Drawing.Color.Silver
        Me.dgHomeTeamSelected.DisplayLayout.Override.RowAppearance = Appearance20
        Me.dgHomeTeamSelected.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance23.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgHomeTeamSelected.DisplayLayout.Override.TemplateAddRowAppearance = Appearance23
        Me.dgHomeTeamSelected.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgHomeTeamSelected.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgHomeTeamSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgHomeTeamSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgHomeTeamSelected.Location = New System.Drawing.Point(347, 38)
        Me.dgHomeTeamSelected.Name = "dgHomeTeamSelected"
        Me.dgHomeTeamSelected.Size = New System.Drawing.Size(338, 464)
        Me.dgHomeTeamSelected.TabIndex = 7
        Me.dgHomeTeamSelected.Text = "UltraGrid1"
        '
        'dgOppositionTeamSquad
        '
        Me.tlpOppositionTeam.SetColumnSpan(Me.dgOppositionTeamSquad, 3)
        Appearance25.BackColor = System.Drawing.Color.Black
        Appearance25.BackColor2 = System.Drawing.Color.Black
        Appearance25.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Appearance25.ForeColor = System.Drawing.Color.AliceBlue
        Me.dgOppositionTeamSquad.DisplayLayout.Appearance = Appearance25
        Me.dgOppositionTeamSquad.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgOppositionTeamSquad.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance26.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance26.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance26.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance26.BorderColor = System.Drawing.SystemColors.Window
        Me.dgOppositionTeamSquad.DisplayLayout.GroupByBox.Appearance = Appearance26
        Appearance27.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgOppositionTeamSquad.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance27
        Me.dgOppositionTeamSquad.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance28.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance28.BackColor2 = System.Drawing.SystemColors.Control
        Appearance28.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance28.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgOppositionTeamSquad.DisplayLayout.GroupByBox.PromptAppearance = Appearance28
        Me.dgOppositionTeamSquad.DisplayLayout.MaxColScrollRegions = 1
        Me.dgOppositionTeamSquad.DisplayLayout.MaxRowScrollRegions = 1
        Appearance45.BackColor = System.Drawing.SystemColors.Window
        Appearance45.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgOppositionTeamSquad.DisplayLayout.Override.ActiveCellAppearance = Appearance45
        Appearance42.BackColor = System.Drawing.SystemColors.Highlight
        Appearance42.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgOppositionTeamSquad.DisplayLayout.Override.ActiveRowAppearance = Appearance42
        Me.dgOppositionTeamSquad.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgOppositionTeamSquad.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgOppositionTeamSquad.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.dgOppositionTeamSquad.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgOppositionTeamSquad.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance43.BackColor = System.Drawing.SystemColors.Window
        Me.dgOppositionTeamSquad.DisplayLayout.Override.CardAreaAppearance = Appearance43
        Appearance38.BorderColor = System.Drawing.Color.Silver
        Appearance38.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgOppositionTeamSquad.DisplayLayout.Override.CellAppearance = Appearance38
        Me.dgOppositionTeamSquad.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.dgOppositionTeamSquad.DisplayLayout.Override.CellPadding = 0
        Appearance39.BackColor = System.Drawing.SystemColors.Control
        Appearance39.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance39.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance39.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance39.BorderColor = System.Drawing.SystemColors.Window
        Me.dgOppositionTeamSquad.DisplayLayout.Override.GroupByRowAppearance = Appearance39
        Appearance41.BackColor = System.Drawing.Color.Gray
        Appearance41.BackColor2 = System.Drawing.Color.Gray
        Appearance41.TextHAlignAsString = "Left"
        Me.dgOppositionTeamSquad.DisplayLayout.Override.HeaderAppearance = Appearance41
        Me.dgOppositionTeamSquad.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgOppositionTeamSquad.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance29.BackColor = System.Drawing.Color.Black
        Appearance29.BackColor2 = System.Drawing.Color.Black
        Appearance29.BorderColor = System.Drawing.Color.Silver
        Me.dgOppositionTeamSquad.DisplayLayout.Override.RowAppearance = Appearance29
        Me.dgOppositionTeamSquad.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance30.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgOppositionTeamSquad.DisplayLayout.Override.TemplateAddRowAppearance = Appearance30
        Me.dgOppositionTeamSquad.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgOppositionTeamSquad.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgOppositionTeamSquad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgOppositionTeamSquad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgOppositionTeamSquad.Location = New System.Drawing.Point(3, 38)
        Me.dgOppositionTeamSquad.Name = "dgOppositionTeamSquad"
        Me.dgOppositionTeamSquad.Size = New System.Drawing.Size(341, 464)
        Me.dgOppositionTeamSquad.TabIndex = 6
        Me.dgOppositionTeamSquad.Text = "UltraGrid1"
        '
        'dgOppositionTeamSelected
        '
        Me.tlpOppositionTeam.SetColumnSpan(Me.dgOppositionTeamSelected, 3)
        Appearance31.BackColor = System.Drawing.Color.Black
        Appearance31.BackColor2 = System.Drawing.Color.Black
        Appearance31.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Appearance31.ForeColor = System.Drawing.Color.AliceBlue
        Me.dgOppositionTeamSelected.DisplayLayout.Appearance = Appearance31
        Me.dgOppositionTeamSelected.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgOppositionTeamSelected.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance32.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance32.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance32.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance32.BorderColor = System.Drawing.SystemColors.Window
        Me.dgOppositionTeamSelected.DisplayLayout.GroupByBox.Appearance = Appearance32
        Appearance33.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgOppositionTeamSelected.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance33
        Me.dgOppositionTeamSelected.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance34.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance34.BackColor2 = System.Drawing.SystemColors.Control
        Appearance34.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance34.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgOppositionTeamSelected.DisplayLayout.GroupByBox.PromptAppearance = Appearance34
        Me.dgOppositionTeamSelected.DisplayLayout.MaxColScrollRegions = 1
        Me.dgOppositionTeamSelected.DisplayLayout.MaxRowScrollRegions = 1
        Appearance35.BackColor = System.Drawing.SystemColors.Window
        Appearance35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgOppositionTeamSelected.DisplayLayout.Override.ActiveCellAppearance = Appearance35
        Appearance36.BackColor = System.Drawing.SystemColors.Highlight
        Appearance36.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgOppositionTeamSelected.DisplayLayout.Override.ActiveRowAppearance = Appearance36
        Me.dgOppositionTeamSelected.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgOppositionTeamSelected.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgOppositionTeamSelected.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        Me.dgOppositionTeamSelected.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgOppositionTeamSelected.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance37.BackColor = System.Drawing.SystemColors.Window
        Me.dgOppositionTeamSelected.DisplayLayout.Override.CardAreaAppearance = Appearance37
        Appearance40.BorderColor = System.Drawing.Color.Silver
        Appearance40.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgOppositionTeamSelected.DisplayLayout.Override.CellAppearance = Appearance40
        Me.dgOppositionTeamSelected.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.dgOppositionTeamSelected.DisplayLayout.Override.CellPadding = 0
        Appearance44.BackColor = System.Drawing.SystemColors.Control
        Appearance44.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance44.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance44.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance44.BorderColor = System.Drawing.SystemColors.Window
        Me.dgOppositionTeamSelected.DisplayLayout.Override.GroupByRowAppearance = Appearance44
        Appearance46.BackColor = System.Drawing.Color.Gray
        Appearance46.BackColor2 = System.Drawing.Color.Gray
        Appearance46.TextHAlignAsString = "Left"
        Me.dgOppositionTeamSelected.DisplayLayout.Override.HeaderAppearance = Appearance46
        Me.dgOppositionTeamSelected.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgOppositionTeamSelected.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance47.BackColor = System.Drawing.Color.Black
        Appearance47.BackColor2 = System.Drawing.Color.Black
        Appearance47.BorderColor = System.Drawing.Color.Silver
        Me.dgOppositionTeamSelected.DisplayLayout.Override.RowAppearance = Appearance47
        Me.dgOppositionTeamSelected.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance48.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgOppositionTeamSelected.DisplayLayout.Override.TemplateAddRowAppearance = Appearance48
        Me.dgOppositionTeamSelected.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgOppositionTeamSelected.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgOppositionTeamSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgOppositionTeamSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgOppositionTeamSelected.Location = New System.Drawing.Point(350, 38)
        Me.dgOppositionTeamSelected.Name = "dgOppositionTeamSelected"
        Me.dgOppositionTeamSelected.Size = New System.Drawing.Size(341, 464)
        Me.dgOppositionTeamSelected.TabIndex = 7
        Me.dgOppositionTeamSelected.Text = "UltraGrid1"
        '
        'scForm
        '
        Me.scForm.BackColor = System.Drawing.Color.White
        Me.scForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scForm.Location = New System.Drawing.Point(0, 0)
        Me.scForm.Name = "scForm"
        '
        'scForm.Panel1
        '
        Me.scForm.Panel1.BackColor = System.Drawing.Color.Black
        Me.scForm.Panel1.Controls.Add(Me.TableLayoutPanel2)
        '
        'scForm.Panel2
        '
        Me.scForm.Panel2.BackColor = System.Drawing.Color.Black
        Me.scForm.Panel2.Controls.Add(Me.TableLayoutPanel3)
        Me.scForm.Size = New System.Drawing.Size(1386, 644)
        Me.scForm.SplitterDistance = 688
        Me.scForm.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.cbHomeTeam, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblHomeTeamTitle, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.tlpHomeTeam, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.pbHomeTeamLogo, 1, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(688, 644)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'cbHomeTeam
        '
        Me.cbHomeTeam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbHomeTeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHomeTeam.FormattingEnabled = True
        Me.cbHomeTeam.Location = New System.Drawing.Point(3, 42)
        Me.cbHomeTeam.Name = "cbHomeTeam"
        Me.cbHomeTeam.Size = New System.Drawing.Size(582, 21)
        Me.cbHomeTeam.TabIndex = 1
        '
        'lblHomeTeamTitle
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.lblHomeTeamTitle, 2)
        Me.lblHomeTeamTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHomeTeamTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHomeTeamTitle.Location = New System.Drawing.Point(3, 0)
        Me.lblHomeTeamTitle.Name = "lblHomeTeamTitle"
        Me.lblHomeTeamTitle.Size = New System.Drawing.Size(682, 39)
        Me.lblHomeTeamTitle.TabIndex = 0
        Me.lblHomeTeamTitle.Text = "Home"
        Me.lblHomeTeamTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tlpHomeTeam
        '
        Me.tlpHomeTeam.ColumnCount = 6
        Me.TableLayoutPanel2.SetColumnSpan(Me.tlpHomeTeam, 2)
        Me.tlpHomeTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpHomeTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.tlpHomeTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpHomeTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpHomeTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.tlpHomeTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpHomeTeam.Controls.Add(Me.lblHomeTeamSquadCount, 0, 0)
        Me.tlpHomeTeam.Controls.Add(Me.lblHomeTeamSelectedCount, 5, 0)
        Me.tlpHomeTeam.Controls.Add(Me.butHomeTeamAddAll, 1, 0)
        Me.tlpHomeTeam.Controls.Add(Me.dgHomeTeamSquad, 0, 1)
        Me.tlpHomeTeam.Controls.Add(Me.butHomeTeamRemoveAll, 4, 0)
        Me.tlpHomeTeam.Controls.Add(Me.dgHomeTeamSelected, 3, 1)
        Me.tlpHomeTeam.Controls.Add(Me.butHomeTeamRemove, 3, 0)
        Me.tlpHomeTeam.Controls.Add(Me.butHomeTeamAdd, 2, 0)
        Me.tlpHomeTeam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpHomeTeam.Location = New System.Drawing.Point(0, 139)
        Me.tlpHomeTeam.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpHomeTeam.Name = "tlpHomeTeam"
        Me.tlpHomeTeam.RowCount = 2
        Me.tlpHomeTeam.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpHomeTeam.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHomeTeam.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpHomeTeam.Size = New System.Drawing.Size(688, 505)
        Me.tlpHomeTeam.TabIndex = 1
        '
        'lblHomeTeamSquadCount
        '
        Me.lblHomeTeamSquadCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHomeTeamSquadCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHomeTeamSquadCount.Location = New System.Drawing.Point(3, 0)
        Me.lblHomeTeamSquadCount.Name = "lblHomeTeamSquadCount"
        Me.lblHomeTeamSquadCount.Size = New System.Drawing.Size(221, 35)
        Me.lblHomeTeamSquadCount.TabIndex = 0
        Me.lblHomeTeamSquadCount.Text = "22"
        Me.lblHomeTeamSquadCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHomeTeamSelectedCount
        '
        Me.lblHomeTeamSelectedCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHomeTeamSelectedCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHomeTeamSelectedCount.Location = New System.Drawing.Point(464, 0)
        Me.lblHomeTeamSelectedCount.Name = "lblHomeTeamSelectedCount"
        Me.lblHomeTeamSelectedCount.Size = New System.Drawing.Size(221, 35)
        Me.lblHomeTeamSelectedCount.TabIndex = 5
        Me.lblHomeTeamSelectedCount.Text = "0"
        Me.lblHomeTeamSelectedCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbHomeTeamLogo
        '
        Me.pbHomeTeamLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbHomeTeamLogo.Location = New System.Drawing.Point(588, 39)
        Me.pbHomeTeamLogo.Margin = New System.Windows.Forms.Padding(0)
        Me.pbHomeTeamLogo.Name = "pbHomeTeamLogo"
        Me.pbHomeTeamLogo.Size = New System.Drawing.Size(100, 100)
        Me.pbHomeTeamLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbHomeTeamLogo.TabIndex = 1
        Me.pbHomeTeamLogo.TabStop = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.cbOppositionTeam, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblOppositionTeamTitle, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tlpOppositionTeam, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.pbOppositionTeamLogo, 1, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(694, 644)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'cbOppositionTeam
        '
        Me.cbOppositionTeam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbOppositionTeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOppositionTeam.FormattingEnabled = True
        Me.cbOppositionTeam.Location = New System.Drawing.Point(3, 42)
        Me.cbOppositionTeam.Name = "cbOppositionTeam"
        Me.cbOppositionTeam.Size = New System.Drawing.Size(588, 21)
        Me.cbOppositionTeam.TabIndex = 1
        '
        'lblOppositionTeamTitle
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.lblOppositionTeamTitle, 2)
        Me.lblOppositionTeamTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOppositionTeamTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOppositionTeamTitle.Location = New System.Drawing.Point(3, 0)
        Me.lblOppositionTeamTitle.Name = "lblOppositionTeamTitle"
        Me.lblOppositionTeamTitle.Size = New System.Drawing.Size(688, 39)
        Me.lblOppositionTeamTitle.TabIndex = 0
        Me.lblOppositionTeamTitle.Text = "Opposition"
        Me.lblOppositionTeamTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tlpOppositionTeam
        '
        Me.tlpOppositionTeam.ColumnCount = 6
        Me.TableLayoutPanel3.SetColumnSpan(Me.tlpOppositionTeam, 2)
        Me.tlpOppositionTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOppositionTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.tlpOppositionTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpOppositionTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.tlpOppositionTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 81.0!))
        Me.tlpOppositionTeam.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpOppositionTeam.Controls.Add(Me.lblOppositionTeamSquadCount, 0, 0)
        Me.tlpOppositionTeam.Controls.Add(Me.lblOppositionTeamSelectedCount, 5, 0)
        Me.tlpOppositionTeam.Controls.Add(Me.butOppositionTeamAddAll, 1, 0)
        Me.tlpOppositionTeam.Controls.Add(Me.dgOppositionTeamSquad, 0, 1)
        Me.tlpOppositionTeam.Controls.Add(Me.butOppositionTeamRemoveAll, 4, 0)
        Me.tlpOppositionTeam.Controls.Add(Me.dgOppositionTeamSelected, 3, 1)
        Me.tlpOppositionTeam.Controls.Add(Me.butOppositionTeamAdd, 2, 0)
        Me.tlpOppositionTeam.Controls.Add(Me.butOppositionTeamRemove, 3, 0)
        Me.tlpOppositionTeam.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOppositionTeam.Location = New System.Drawing.Point(0, 139)
        Me.tlpOppositionTeam.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpOppositionTeam.Name = "tlpOppositionTeam"
        Me.tlpOppositionTeam.RowCount = 2
        Me.tlpOppositionTeam.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpOppositionTeam.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOppositionTeam.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpOppositionTeam.Size = New System.Drawing.Size(694, 505)
        Me.tlpOppositionTeam.TabIndex = 2
        '
        'lblOppositionTeamSquadCount
        '
        Me.lblOppositionTeamSquadCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOppositionTeamSquadCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOppositionTeamSquadCount.Location = New System.Drawing.Point(3, 0)
        Me.lblOppositionTeamSquadCount.Name = "lblOppositionTeamSquadCount"
        Me.lblOppositionTeamSquadCount.Size = New System.Drawing.Size(224, 35)
        Me.lblOppositionTeamSquadCount.TabIndex = 0
        Me.lblOppositionTeamSquadCount.Text = "22"
        Me.lblOppositionTeamSquadCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOppositionTeamSelectedCount
        '
        Me.lblOppositionTeamSelectedCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOppositionTeamSelectedCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOppositionTeamSelectedCount.Location = New System.Drawing.Point(467, 0)
        Me.lblOppositionTeamSelectedCount.Name = "lblOppositionTeamSelectedCount"
        Me.lblOppositionTeamSelectedCount.Size = New System.Drawing.Size(224, 35)
        Me.lblOppositionTeamSelectedCount.TabIndex = 5
        Me.lblOppositionTeamSelectedCount.Text = "0"
        Me.lblOppositionTeamSelectedCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'butOppositionTeamAddAll
        '
        Me.butOppositionTeamAddAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butOppositionTeamAddAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOppositionTeamAddAll.ForeColor = System.Drawing.Color.Black
        Me.butOppositionTeamAddAll.Location = New System.Drawing.Point(233, 3)
        Me.butOppositionTeamAddAll.Name = "butOppositionTeamAddAll"
        Me.butOppositionTeamAddAll.Size = New System.Drawing.Size(75, 29)
        Me.butOppositionTeamAddAll.TabIndex = 1
        Me.butOppositionTeamAddAll.Text = "Add All"
        Me.butOppositionTeamAddAll.UseVisualStyleBackColor = True
        '
        'butOppositionTeamRemoveAll
        '
        Me.butOppositionTeamRemoveAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butOppositionTeamRemoveAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOppositionTeamRemoveAll.ForeColor = System.Drawing.Color.Black
        Me.butOppositionTeamRemoveAll.Location = New System.Drawing.Point(386, 3)
        Me.butOppositionTeamRemoveAll.Name = "butOppositionTeamRemoveAll"
        Me.butOppositionTeamRemoveAll.Size = New System.Drawing.Size(75, 29)
        Me.butOppositionTeamRemoveAll.TabIndex = 4
        Me.butOppositionTeamRemoveAll.Text = "Remove All"
        Me.butOppositionTeamRemoveAll.UseVisualStyleBackColor = True
        '
        'butOppositionTeamAdd
        '
        Me.butOppositionTeamAdd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butOppositionTeamAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOppositionTeamAdd.ForeColor = System.Drawing.Color.Black
        Me.butOppositionTeamAdd.Location = New System.Drawing.Point(314, 3)
        Me.butOppositionTeamAdd.Name = "butOppositionTeamAdd"
        Me.butOppositionTeamAdd.Size = New System.Drawing.Size(30, 29)
        Me.butOppositionTeamAdd.TabIndex = 2
        Me.butOppositionTeamAdd.Text = ">>"
        Me.butOppositionTeamAdd.UseVisualStyleBackColor = True
        '
        'butOppositionTeamRemove
        '
        Me.butOppositionTeamRemove.Dock = System.Windows.Forms.DockStyle.Fill
        Me.butOppositionTeamRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOppositionTeamRemove.ForeColor = System.Drawing.Color.Black
        Me.butOppositionTeamRemove.Location = New System.Drawing.Point(350, 3)
        Me.butOppositionTeamRemove.Name = "butOppositionTeamRemove"
        Me.butOppositionTeamRemove.Size = New System.Drawing.Size(30, 29)
        Me.butOppositionTeamRemove.TabIndex = 3
        Me.butOppositionTeamRemove.Text = "<<"
        Me.butOppositionTeamRemove.UseVisualStyleBackColor = True
        '
        'pbOppositionTeamLogo
        '
        Me.pbOppositionTeamLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbOppositionTeamLogo.Location = New System.Drawing.Point(594, 39)
        Me.pbOppositionTeamLogo.Margin = New System.Windows.Forms.Padding(0)
        Me.pbOppositionTeamLogo.Name = "pbOppositionTeamLogo"
        Me.pbOppositionTeamLogo.Size = New System.Drawing.Size(100, 100)
        Me.pbOppositionTeamLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbOppositionTeamLogo.TabIndex = 4
        Me.pbOppositionTeamLogo.TabStop = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Black
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Black
        Me.SplitContainer1.Panel2.Controls.Add(Me.scForm)
        Me.SplitContainer1.Size = New System.Drawing.Size(1386, 762)
        Me.SplitContainer1.SplitterDistance = 114
        Me.SplitContainer1.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblGameDayLabel, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.butNewGameDay, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbGameDaySelect, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1386, 114)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblGameDayLabel
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblGameDayLabel, 2)
        Me.lblGameDayLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGameDayLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGameDayLabel.Location = New System.Drawing.Point(471, 0)
        Me.lblGameDayLabel.Name = "lblGameDayLabel"
        Me.lblGameDayLabel.Size = New System.Drawing.Size(444, 35)
        Me.lblGameDayLabel.TabIndex = 0
        Me.lblGameDayLabel.Text = "Game Day"
        Me.lblGameDayLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'butNewGameDay
        '
        Me.butNewGameDay.ForeColor = System.Drawing.Color.Black
        Me.butNewGameDay.Location = New System.Drawing.Point(871, 38)
        Me.butNewGameDay.Name = "butNewGameDay"
        Me.butNewGameDay.Size = New System.Drawing.Size(44, 23)
        Me.butNewGameDay.TabIndex = 2
        Me.butNewGameDay.Text = "New"
        Me.butNewGameDay.UseVisualStyleBackColor = True
        '
        'cmbGameDaySelect
        '
        Me.cmbGameDaySelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbGameDaySelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGameDaySelect.FormattingEnabled = True
        Me.cmbGameDaySelect.Location = New System.Drawing.Point(471, 38)
        Me.cmbGameDaySelect.Name = "cmbGameDaySelect"
        Me.cmbGameDaySelect.Size = New System.Drawing.Size(394, 21)
        Me.cmbGameDaySelect.TabIndex = 3
        '
        'frmGameDaySetup
        '
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1386, 762)
        Me.ControlBox = False
        Me.Controls.Add(Me.SplitContainer1)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGameDaySetup"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Game Day Setup"
        CType(Me.dgHomeTeamSquad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgHomeTeamSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgOppositionTeamSquad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgOppositionTeamSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scForm.Panel1.ResumeLayout(False)
        Me.scForm.Panel2.ResumeLayout(False)
        CType(Me.scForm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scForm.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.tlpHomeTeam.ResumeLayout(False)
        CType(Me.pbHomeTeamLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.tlpOppositionTeam.ResumeLayout(False)
        CType(Me.pbOppositionTeamLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

End Sub
End Class
