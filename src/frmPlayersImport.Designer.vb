<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlayersImport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("Band 0", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ImportClub", -1, Nothing, 0, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending, False)
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("MappedClub")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.lblFileLabel = New System.Windows.Forms.Label
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.butOpen = New System.Windows.Forms.Button
        Me.ofdOpen = New System.Windows.Forms.OpenFileDialog
        Me.pbProgress = New System.Windows.Forms.ProgressBar
        Me.gbContainer = New System.Windows.Forms.GroupBox
        Me.butBegin = New System.Windows.Forms.Button
        Me.butClose = New System.Windows.Forms.Button
        Me.gbClubMapping = New System.Windows.Forms.GroupBox
        Me.ugMapping = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.gbContainer.SuspendLayout()
        Me.gbClubMapping.SuspendLayout()
        CType(Me.ugMapping, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblFileLabel
        '
        Me.lblFileLabel.AutoSize = True
        Me.lblFileLabel.Location = New System.Drawing.Point(6, 24)
        Me.lblFileLabel.Name = "lblFileLabel"
        Me.lblFileLabel.Size = New System.Drawing.Size(26, 13)
        Me.lblFileLabel.TabIndex = 0
        Me.lblFileLabel.Text = "File:"
        '
        'txtFile
        '
        Me.txtFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFile.Location = New System.Drawing.Point(38, 21)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(379, 20)
        Me.txtFile.TabIndex = 1
        '
        'butOpen
        '
        Me.butOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOpen.Location = New System.Drawing.Point(423, 19)
        Me.butOpen.Name = "butOpen"
        Me.butOpen.Size = New System.Drawing.Size(75, 23)
        Me.butOpen.TabIndex = 2
        Me.butOpen.Text = "Open..."
        Me.butOpen.UseVisualStyleBackColor = True
        '
        'ofdOpen
        '
        Me.ofdOpen.DefaultExt = "xls"
        Me.ofdOpen.Filter = "Excel Files (*.xls; *.xlsx)|*.xls;*.xlsx|All Files|*.*"
        '
        'pbProgress
        '
        Me.pbProgress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbProgress.Location = New System.Drawing.Point(12, 435)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(504, 23)
        Me.pbProgress.Step = 1
        Me.pbProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbProgress.TabIndex = 2
        '
        'gbContainer
        '
        Me.gbContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbContainer.Controls.Add(Me.txtFile)
        Me.gbContainer.Controls.Add(Me.lblFileLabel)
        Me.gbContainer.Controls.Add(Me.butOpen)
        Me.gbContainer.Location = New System.Drawing.Point(12, 12)
        Me.gbContainer.Name = "gbContainer"
        Me.gbContainer.Size = New System.Drawing.Size(504, 48)
        Me.gbContainer.TabIndex = 0
        Me.gbContainer.TabStop = False
        Me.gbContainer.Text = "Import Players"
        '
        'butBegin
        '
        Me.butBegin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butBegin.Enabled = False
        Me.butBegin.Location = New System.Drawing.Point(360, 464)
        Me.butBegin.Name = "butBegin"
        Me.butBegin.Size = New System.Drawing.Size(75, 23)
        Me.butBegin.TabIndex = 3
        Me.butBegin.Text = "&Begin"
        Me.butBegin.UseVisualStyleBackColor = True
        '
        'butClose
        '
        Me.butClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.butClose.Location = New System.Drawing.Point(441, 464)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(75, 23)
        Me.butClose.TabIndex = 4
        Me.butClose.Text = "&Close"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'gbClubMapping
        '
        Me.gbClubMapping.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbClubMapping.Controls.Add(Me.ugMapping)
        Me.gbClubMapping.Location = New System.Drawing.Point(12, 66)
        Me.gbClubMapping.Name = "gbClubMapping"
        Me.gbClubMapping.Size = New System.Drawing.Size(504, 363)
        Me.gbClubMapping.TabIndex = 1
        Me.gbClubMapping.TabStop = False
        Me.gbClubMapping.Text = "Club Mapping"
        '
        'ugMapping
        '
        Me.ugMapping.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance16.BackColor = System.Drawing.SystemColors.Window
        Appearance16.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ugMapping.DisplayLayout.Appearance = Appearance16
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Width = 200
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        UltraGridColumn2.Width = 200
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2})
        Me.ugMapping.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.ugMapping.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugMapping.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance5.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance5.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance5.BorderColor = System.Drawing.SystemColors.Window
        Me.ugMapping.DisplayLayout.GroupByBox.Appearance = Appearance5
        Appearance12.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugMapping.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance12
        Me.ugMapping.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugMapping.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.ugMapping.DisplayLayout.MaxColScrollRegions = 1
        Me.ugMapping.DisplayLayout.MaxRowScrollRegions = 1
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Appearance2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugMapping.DisplayLayout.Override.ActiveCellAppearance = Appearance2
        Appearance9.BackColor = System.Drawing.SystemColors.Highlight
        Appearance9.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.ugMapping.DisplayLayout.Override.ActiveRowAppearance = Appearance9
        Me.ugMapping.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ugMapping.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance10.BackColor = System.Drawing.SystemColors.Window
        Me.ugMapping.DisplayLayout.Override.CardAreaAppearance = Appearance10
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.ugMapping.DisplayLayout.Override.CellAppearance = Appearance8
        Me.ugMapping.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.ugMapping.DisplayLayout.Override.CellPadding = 0
        Appearance7.BackColor = System.Drawing.SystemColors.Control
        Appearance7.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance7.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance7.BorderColor = System.Drawing.SystemColors.Window
        Me.ugMapping.DisplayLayout.Override.GroupByRowAppearance = Appearance7
        Appearance1.TextHAlignAsString = "Left"
        Me.ugMapping.DisplayLayout.Override.HeaderAppearance = Appearance1
        Me.ugMapping.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.ugMapping.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance3.BackColor = System.Drawing.SystemColors.Window
        Appearance3.BorderColor = System.Drawing.Color.Silver
        Me.ugMapping.DisplayLayout.Override.RowAppearance = Appearance3
        Me.ugMapping.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugMapping.DisplayLayout.Override.TemplateAddRowAppearance = Appearance6
        Me.ugMapping.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugMapping.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugMapping.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.ugMapping.Location = New System.Drawing.Point(6, 19)
        Me.ugMapping.Name = "ugMapping"
        Me.ugMapping.Size = New System.Drawing.Size(492, 338)
        Me.ugMapping.TabIndex = 0
        Me.ugMapping.Text = "UltraGrid1"
        '
        'frmPlayersImport
        '
        Me.AcceptButton = Me.butBegin
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butClose
        Me.ClientSize = New System.Drawing.Size(528, 499)
        Me.Controls.Add(Me.gbClubMapping)
        Me.Controls.Add(Me.butClose)
        Me.Controls.Add(Me.pbProgress)
        Me.Controls.Add(Me.butBegin)
        Me.Controls.Add(Me.gbContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlayersImport"
        Me.Text = "Import Players"
        Me.gbContainer.ResumeLayout(False)
        Me.gbContainer.PerformLayout()
        Me.gbClubMapping.ResumeLayout(False)
        CType(Me.ugMapping, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblFileLabel As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents butOpen As System.Windows.Forms.Button
    Friend WithEvents ofdOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents pbProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents gbContainer As System.Windows.Forms.GroupBox
    Friend WithEvents butBegin As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents gbClubMapping As System.Windows.Forms.GroupBox
    Friend WithEvents ugMapping As Infragistics.Win.UltraWinGrid.UltraGrid
End Class
