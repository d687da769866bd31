Namespace OPUS.Kassa
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmKontoVal
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As OPUS.UI.General.OpusButton
	Public WithEvents cmdOK As OPUS.UI.General.OpusButton
	Public WithEvents lblKonto As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdCancel = New OPUS.UI.General.OpusButton
		Me.cmdOK = New OPUS.UI.General.OpusButton
		Me.lblKonto = New System.Windows.Forms.Label
		Me.ultraComboKonto = New Infragistics.Win.UltraWinGrid.UltraCombo
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.ultraComboKonto, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DockingControl = Nothing
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(171, 40)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "&Avbryt"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.Color.Transparent
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.DockingControl = Nothing
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(87, 40)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "&OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'lblKonto
		'
		Me.lblKonto.BackColor = System.Drawing.Color.Transparent
		Me.lblKonto.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKonto.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKonto.Location = New System.Drawing.Point(40, 17)
		Me.lblKonto.Name = "lblKonto"
		Me.lblKonto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKonto.Size = New System.Drawing.Size(41, 17)
		Me.lblKonto.TabIndex = 0
		Me.lblKonto.Text = "Konto"
		'
		'ultraComboKonto
		'
		Me.ultraComboKonto.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Appearance7.BackColor = System.Drawing.SystemColors.Window
		Appearance7.BorderColor = System.Drawing.SystemColors.InactiveCaption
		Me.ultraComboKonto.DisplayLayout.Appearance = Appearance7
		Me.ultraComboKonto.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Me.ultraComboKonto.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
		Appearance1.BackColor = System.Drawing.SystemColors.ActiveBorder
		Appearance1.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
		Appearance1.BorderColor = System.Drawing.SystemColors.Window
		Me.ultraComboKonto.DisplayLayout.GroupByBox.Appearance = Appearance1
		Appearance8.ForeColor = System.Drawing.SystemColors.GrayText
		Me.ultraComboKonto.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance8
		Me.ultraComboKonto.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Appearance3.BackColor = System.Drawing.SystemColors.ControlLightLight
		Appearance3.BackColor2 = System.Drawing.SystemColors.Control
		Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
		Me.ultraComboKonto.DisplayLayout.GroupByBox.PromptAppearance = Appearance3
		Me.ultraComboKonto.DisplayLayout.MaxColScrollRegions = 1
		Me.ultraComboKonto.DisplayLayout.MaxRowScrollRegions = 1
		Appearance11.BackColor = System.Drawing.SystemColors.Window
		Appearance11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ultraComboKonto.DisplayLayout.Override.ActiveCellAppearance = Appearance11
		Appearance6.BackColor = System.Drawing.SystemColors.Highlight
		Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.ultraComboKonto.DisplayLayout.Override.ActiveRowAppearance = Appearance6
		Me.ultraComboKonto.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
		Me.ultraComboKonto.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
		Me.ultraComboKonto.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
		Me.ultraComboKonto.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
		Me.ultraComboKonto.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
		Appearance4.BackColor = System.Drawing.SystemColors.Window
		Me.ultraComboKonto.DisplayLayout.Override.CardAreaAppearance = Appearance4
		Appearance2.BorderColor = System.Drawing.Color.Silver
		Appearance2.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
		Me.ultraComboKonto.DisplayLayout.Override.CellAppearance = Appearance2
		Me.ultraComboKonto.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
		Me.ultraComboKonto.DisplayLayout.Override.CellPadding = 0
		Me.ultraComboKonto.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
		Appearance9.BackColor = System.Drawing.SystemColors.Control
		Appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
		Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance9.BorderColor = System.Drawing.SystemColors.Window
		Me.ultraComboKonto.DisplayLayout.Override.GroupByRowAppearance = Appearance9
		Appearance10.TextHAlignAsString = "Left"
		Me.ultraComboKonto.DisplayLayout.Override.HeaderAppearance = Appearance10
		Me.ultraComboKonto.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
		Me.ultraComboKonto.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
		Appearance13.BackColor = System.Drawing.SystemColors.Window
		Appearance13.BorderColor = System.Drawing.Color.Silver
		Me.ultraComboKonto.DisplayLayout.Override.RowAppearance = Appearance13
		Me.ultraComboKonto.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
		Me.ultraComboKonto.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.ultraComboKonto.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.ultraComboKonto.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
		Appearance5.BackColor = System.Drawing.SystemColors.ControlLight
		Me.ultraComboKonto.DisplayLayout.Override.TemplateAddRowAppearance = Appearance5
		Me.ultraComboKonto.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
		Me.ultraComboKonto.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
		Me.ultraComboKonto.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
		Me.ultraComboKonto.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
		Me.ultraComboKonto.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
		Me.ultraComboKonto.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Default
		Me.ultraComboKonto.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
		Me.ultraComboKonto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ultraComboKonto.Location = New System.Drawing.Point(87, 12)
		Me.ultraComboKonto.Name = "ultraComboKonto"
		Me.ultraComboKonto.Size = New System.Drawing.Size(165, 22)
		Me.ultraComboKonto.TabIndex = 5
		'
		'frmKontoVal
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(290, 78)
		Me.ControlBox = False
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.lblKonto)
		Me.Controls.Add(Me.ultraComboKonto)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = False
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmKontoVal"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Välj konto"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.ultraComboKonto, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ultraComboKonto As Infragistics.Win.UltraWinGrid.UltraCombo
#End Region 
End Class
End Namespace
