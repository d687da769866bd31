Namespace OPUS.Kassa
Partial Class frmRegistrera
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
		Me.cmdAvbryt = New OPUS.UI.General.OpusButton
		Me.cmdSave = New OPUS.UI.General.OpusButton
		Me.cmdStäng = New OPUS.UI.General.OpusButton
		Me.SSTabRegistrera = New OPUS.UI.General.OpusTabControl
		Me._SSTabRegistrera_Purchase = New System.Windows.Forms.TabPage
		Me.OpusDateTimePickerNullable1 = New OPUS.UI.General.OpusDateTimePickerNullable
		Me.ultraComboKonto = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label16 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.lblAnsvarInköp = New System.Windows.Forms.Label
		Me.lblKonto = New System.Windows.Forms.Label
		Me.lblNameInköp = New System.Windows.Forms.Label
		Me.txtMomsInköp = New System.Windows.Forms.TextBox
		Me.txtAprisInköp = New System.Windows.Forms.TextBox
		Me.txtInköp = New System.Windows.Forms.TextBox
		Me.txtAnsvarInköp = New System.Windows.Forms.TextBox
		Me.fraBetalsättInköp = New System.Windows.Forms.GroupBox
		Me.optCashkortInköp = New System.Windows.Forms.RadioButton
		Me.optBetalkortInköp = New System.Windows.Forms.RadioButton
		Me.optKontantInköp = New System.Windows.Forms.RadioButton
		Me.txtNamnInköp = New System.Windows.Forms.TextBox
		Me._SSTabRegistrera_OtherIncome = New System.Windows.Forms.TabPage
		Me.ultraComboKontoKost = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.lblPayment = New OPUS.UI.General.OpusLabel
		Me.cboPayment = New OPUS.UI.General.OpusComboBox
		Me.dtpDatumOvriga = New OPUS.UI.General.OpusDateTimePickerNullable
		Me.lblAnsvarOvriga = New System.Windows.Forms.Label
		Me.lblNamnOvriga = New System.Windows.Forms.Label
		Me.lblDatumOvriga = New System.Windows.Forms.Label
		Me.lblKontoOvriga = New System.Windows.Forms.Label
		Me.lblBeloppOvriga = New System.Windows.Forms.Label
		Me.lblTextOvriga = New System.Windows.Forms.Label
		Me.txtAnsvarOvriga = New System.Windows.Forms.TextBox
		Me.txtNamnOvriga = New System.Windows.Forms.TextBox
		Me.txtBeloppOvriga = New System.Windows.Forms.TextBox
		Me.txtTextOvriga = New System.Windows.Forms.TextBox
		Me._SSTabRegistrera_DepositWithdrawal = New System.Windows.Forms.TabPage
		Me.ultraComboInt = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.txtTextInt = New System.Windows.Forms.TextBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me._optBetalInt_3 = New System.Windows.Forms.RadioButton
		Me._optBetalInt_2 = New System.Windows.Forms.RadioButton
		Me._optBetalInt_1 = New System.Windows.Forms.RadioButton
		Me._optBetalInt_0 = New System.Windows.Forms.RadioButton
		Me.txtBeloppInt = New System.Windows.Forms.TextBox
		Me.txtNamnInt = New System.Windows.Forms.TextBox
		Me.txtAnsvarInt = New System.Windows.Forms.TextBox
		Me.lblTextInt = New System.Windows.Forms.Label
		Me.Label25 = New System.Windows.Forms.Label
		Me.Label24 = New System.Windows.Forms.Label
		Me.Label23 = New System.Windows.Forms.Label
		Me.lblNameInt = New System.Windows.Forms.Label
		Me.lblAnsvarInt = New System.Windows.Forms.Label
		Me.SSDateInt = New OPUS.UI.General.OpusDateTimePickerNullable
		Me._SSTabRegistrera_StartingAmount = New System.Windows.Forms.TabPage
		Me.txtInngSaldoKonto = New System.Windows.Forms.TextBox
		Me.ultraComboKontoStart = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.SSDateKost = New OPUS.UI.General.OpusDateTimePickerNullable
		Me.lblAnsvarKost = New System.Windows.Forms.Label
		Me.lblNameKost = New System.Windows.Forms.Label
		Me.Label27 = New System.Windows.Forms.Label
		Me.Label28 = New System.Windows.Forms.Label
		Me.Label29 = New System.Windows.Forms.Label
		Me.lblTextKost = New System.Windows.Forms.Label
		Me.txtAnsvarKost = New System.Windows.Forms.TextBox
		Me.txtNamnKost = New System.Windows.Forms.TextBox
		Me.txtBeloppKost = New System.Windows.Forms.TextBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me._optBetalKost_0 = New System.Windows.Forms.RadioButton
		Me._optBetalKost_1 = New System.Windows.Forms.RadioButton
		Me._optBetalKost_2 = New System.Windows.Forms.RadioButton
		Me._optBetalKost_3 = New System.Windows.Forms.RadioButton
		Me.txtTextKost = New System.Windows.Forms.TextBox
		Me._SSTabRegistrera_ChangeAmount = New System.Windows.Forms.TabPage
		Me.lblResponsibilityDesk = New System.Windows.Forms.Label
		Me.lblNameDesk = New System.Windows.Forms.Label
		Me.lblAmountDesk = New System.Windows.Forms.Label
		Me.lblTextDesk = New System.Windows.Forms.Label
		Me.txtAnsvarChange = New System.Windows.Forms.TextBox
		Me.txtNamnChange = New System.Windows.Forms.TextBox
		Me.txtBeloppChange = New System.Windows.Forms.TextBox
		Me.txtTextChange = New System.Windows.Forms.TextBox
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
		Me.UltraCombo1 = New Infragistics.Win.UltraWinGrid.UltraCombo
		Me.OpusDateTimePickerNullable2 = New OPUS.UI.General.OpusDateTimePickerNullable
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.TextBox1 = New System.Windows.Forms.TextBox
		Me.TextBox2 = New System.Windows.Forms.TextBox
		Me.TextBox3 = New System.Windows.Forms.TextBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.RadioButton1 = New System.Windows.Forms.RadioButton
		Me.RadioButton2 = New System.Windows.Forms.RadioButton
		Me.RadioButton3 = New System.Windows.Forms.RadioButton
		Me.RadioButton4 = New System.Windows.Forms.RadioButton
		Me.TextBox4 = New System.Windows.Forms.TextBox
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSTabRegistrera.SuspendLayout()
		Me._SSTabRegistrera_Purchase.SuspendLayout()
		CType(Me.ultraComboKonto, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraBetalsättInköp.SuspendLayout()
		Me._SSTabRegistrera_OtherIncome.SuspendLayout()
		CType(Me.ultraComboKontoKost, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTabRegistrera_DepositWithdrawal.SuspendLayout()
		CType(Me.ultraComboInt, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		Me._SSTabRegistrera_StartingAmount.SuspendLayout()
		CType(Me.ultraComboKontoStart, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame2.SuspendLayout()
		Me._SSTabRegistrera_ChangeAmount.SuspendLayout()
		CType(Me.UltraCombo1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdAvbryt
		'
		Me.cmdAvbryt.BackColor = System.Drawing.Color.Transparent
		Me.cmdAvbryt.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAvbryt.DockingControl = Nothing
		Me.cmdAvbryt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAvbryt.Location = New System.Drawing.Point(500, 309)
		Me.cmdAvbryt.Name = "cmdAvbryt"
		Me.cmdAvbryt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAvbryt.Size = New System.Drawing.Size(73, 25)
		Me.cmdAvbryt.TabIndex = 22
		Me.cmdAvbryt.Text = "&Avbryt"
		Me.cmdAvbryt.UseVisualStyleBackColor = False
		'
		'cmdSave
		'
		Me.cmdSave.BackColor = System.Drawing.Color.Transparent
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSave.DockingControl = Nothing
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Location = New System.Drawing.Point(421, 309)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.Size = New System.Drawing.Size(73, 25)
		Me.cmdSave.TabIndex = 21
		Me.cmdSave.Text = "&Spara"
		Me.cmdSave.UseVisualStyleBackColor = False
		'
		'cmdStäng
		'
		Me.cmdStäng.BackColor = System.Drawing.Color.Transparent
		Me.cmdStäng.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStäng.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdStäng.DockingControl = Nothing
		Me.cmdStäng.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStäng.Location = New System.Drawing.Point(579, 309)
		Me.cmdStäng.Name = "cmdStäng"
		Me.cmdStäng.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStäng.Size = New System.Drawing.Size(73, 25)
		Me.cmdStäng.TabIndex = 23
		Me.cmdStäng.Text = "S&täng"
		Me.cmdStäng.UseVisualStyleBackColor = False
		'
		'SSTabRegistrera
		'
		Me.SSTabRegistrera.Controls.Add(Me._SSTabRegistrera_Purchase)
		Me.SSTabRegistrera.Controls.Add(Me._SSTabRegistrera_OtherIncome)
		Me.SSTabRegistrera.Controls.Add(Me._SSTabRegistrera_DepositWithdrawal)
		Me.SSTabRegistrera.Controls.Add(Me._SSTabRegistrera_StartingAmount)
		Me.SSTabRegistrera.Controls.Add(Me._SSTabRegistrera_ChangeAmount)
		Me.SSTabRegistrera.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTabRegistrera.Location = New System.Drawing.Point(8, 12)
		Me.SSTabRegistrera.Name = "SSTabRegistrera"
		Me.SSTabRegistrera.SelectedIndex = 0
		Me.SSTabRegistrera.Size = New System.Drawing.Size(644, 291)
		Me.SSTabRegistrera.TabIndex = 24
		Me.SSTabRegistrera.TabStop = False
		'
		'_SSTabRegistrera_Purchase
		'
		Me._SSTabRegistrera_Purchase.BackColor = System.Drawing.Color.Transparent
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.OpusDateTimePickerNullable1)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.ultraComboKonto)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.Label13)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.Label15)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.Label16)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.Label17)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.lblAnsvarInköp)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.lblKonto)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.lblNameInköp)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.txtMomsInköp)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.txtAprisInköp)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.txtInköp)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.txtAnsvarInköp)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.fraBetalsättInköp)
		Me._SSTabRegistrera_Purchase.Controls.Add(Me.txtNamnInköp)
		Me._SSTabRegistrera_Purchase.Location = New System.Drawing.Point(4, 22)
		Me._SSTabRegistrera_Purchase.Name = "_SSTabRegistrera_Purchase"
		Me._SSTabRegistrera_Purchase.Size = New System.Drawing.Size(636, 265)
		Me._SSTabRegistrera_Purchase.TabIndex = 1
		Me._SSTabRegistrera_Purchase.Text = "Innkjøp"
		Me._SSTabRegistrera_Purchase.UseVisualStyleBackColor = True
		'
		'OpusDateTimePickerNullable1
		'
		Me.OpusDateTimePickerNullable1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.OpusDateTimePickerNullable1.Location = New System.Drawing.Point(532, 11)
		Me.OpusDateTimePickerNullable1.Name = "OpusDateTimePickerNullable1"
		Me.OpusDateTimePickerNullable1.Size = New System.Drawing.Size(97, 20)
		Me.OpusDateTimePickerNullable1.TabIndex = 91
		Me.OpusDateTimePickerNullable1.Value = New Date(2012, 1, 10, 12, 19, 0, 410)
		'
		'ultraComboKonto
		'
		Me.ultraComboKonto.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Appearance1.BackColor = System.Drawing.SystemColors.Window
		Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
		Me.ultraComboKonto.DisplayLayout.Appearance = Appearance1
		Me.ultraComboKonto.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Me.ultraComboKonto.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
		Appearance3.BackColor = System.Drawing.SystemColors.ActiveBorder
		Appearance3.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
		Appearance3.BorderColor = System.Drawing.SystemColors.Window
		Me.ultraComboKonto.DisplayLayout.GroupByBox.Appearance = Appearance3
		Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
		Me.ultraComboKonto.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance4
		Me.ultraComboKonto.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Appearance5.BackColor = System.Drawing.SystemColors.ControlLightLight
		Appearance5.BackColor2 = System.Drawing.SystemColors.Control
		Appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance5.ForeColor = System.Drawing.SystemColors.GrayText
		Me.ultraComboKonto.DisplayLayout.GroupByBox.PromptAppearance = Appearance5
		Me.ultraComboKonto.DisplayLayout.MaxColScrollRegions = 1
		Me.ultraComboKonto.DisplayLayout.MaxRowScrollRegions = 1
		Appearance6.BackColor = System.Drawing.SystemColors.Window
		Appearance6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ultraComboKonto.DisplayLayout.Override.ActiveCellAppearance = Appearance6
		Appearance7.BackColor = System.Drawing.SystemColors.Highlight
		Appearance7.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.ultraComboKonto.DisplayLayout.Override.ActiveRowAppearance = Appearance7
		Me.ultraComboKonto.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
		Me.ultraComboKonto.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboKonto.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboKonto.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
		Me.ultraComboKonto.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
		Appearance8.BackColor = System.Drawing.SystemColors.Window
		Me.ultraComboKonto.DisplayLayout.Override.CardAreaAppearance = Appearance8
		Appearance9.BorderColor = System.Drawing.Color.Silver
		Appearance9.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
		Me.ultraComboKonto.DisplayLayout.Override.CellAppearance = Appearance9
		Me.ultraComboKonto.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
		Me.ultraComboKonto.DisplayLayout.Override.CellPadding = 0
		Me.ultraComboKonto.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
		Appearance10.BackColor = System.Drawing.SystemColors.Control
		Appearance10.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance10.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
		Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance10.BorderColor = System.Drawing.SystemColors.Window
		Me.ultraComboKonto.DisplayLayout.Override.GroupByRowAppearance = Appearance10
		Appearance11.TextHAlignAsString = "Left"
		Me.ultraComboKonto.DisplayLayout.Override.HeaderAppearance = Appearance11
		Me.ultraComboKonto.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
		Me.ultraComboKonto.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
		Appearance12.BackColor = System.Drawing.SystemColors.Window
		Appearance12.BorderColor = System.Drawing.Color.Silver
		Me.ultraComboKonto.DisplayLayout.Override.RowAppearance = Appearance12
		Me.ultraComboKonto.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboKonto.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.ultraComboKonto.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.ultraComboKonto.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
		Appearance13.BackColor = System.Drawing.SystemColors.ControlLight
		Me.ultraComboKonto.DisplayLayout.Override.TemplateAddRowAppearance = Appearance13
		Me.ultraComboKonto.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
		Me.ultraComboKonto.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
		Me.ultraComboKonto.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
		Me.ultraComboKonto.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
		Me.ultraComboKonto.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
		Me.ultraComboKonto.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
		Me.ultraComboKonto.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
		Me.ultraComboKonto.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ultraComboKonto.Location = New System.Drawing.Point(120, 92)
		Me.ultraComboKonto.Name = "ultraComboKonto"
		Me.ultraComboKonto.Size = New System.Drawing.Size(356, 22)
		Me.ultraComboKonto.TabIndex = 52
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.Color.Transparent
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(485, 14)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(41, 17)
		Me.Label13.TabIndex = 46
		Me.Label13.Text = "Datum"
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.Color.Transparent
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label15.Location = New System.Drawing.Point(225, 69)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(65, 17)
		Me.Label15.TabIndex = 50
		Me.Label15.Text = "varav moms"
		'
		'Label16
		'
		Me.Label16.BackColor = System.Drawing.Color.Transparent
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Location = New System.Drawing.Point(12, 69)
		Me.Label16.Name = "Label16"
		Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label16.Size = New System.Drawing.Size(108, 17)
		Me.Label16.TabIndex = 49
		Me.Label16.Text = "Pris"
		'
		'Label17
		'
		Me.Label17.BackColor = System.Drawing.Color.Transparent
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label17.Location = New System.Drawing.Point(12, 43)
		Me.Label17.Name = "Label17"
		Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label17.Size = New System.Drawing.Size(108, 17)
		Me.Label17.TabIndex = 48
		Me.Label17.Text = "Text"
		'
		'lblAnsvarInköp
		'
		Me.lblAnsvarInköp.BackColor = System.Drawing.Color.Transparent
		Me.lblAnsvarInköp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnsvarInköp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnsvarInköp.Location = New System.Drawing.Point(12, 17)
		Me.lblAnsvarInköp.Name = "lblAnsvarInköp"
		Me.lblAnsvarInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnsvarInköp.Size = New System.Drawing.Size(108, 17)
		Me.lblAnsvarInköp.TabIndex = 42
		Me.lblAnsvarInköp.Text = "Ansvar"
		'
		'lblKonto
		'
		Me.lblKonto.BackColor = System.Drawing.Color.Transparent
		Me.lblKonto.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKonto.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKonto.Location = New System.Drawing.Point(12, 92)
		Me.lblKonto.Name = "lblKonto"
		Me.lblKonto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKonto.Size = New System.Drawing.Size(108, 17)
		Me.lblKonto.TabIndex = 51
		Me.lblKonto.Text = "Konto"
		'
		'lblNameInköp
		'
		Me.lblNameInköp.BackColor = System.Drawing.Color.Transparent
		Me.lblNameInköp.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNameInköp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNameInköp.Location = New System.Drawing.Point(225, 17)
		Me.lblNameInköp.Name = "lblNameInköp"
		Me.lblNameInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNameInköp.Size = New System.Drawing.Size(65, 13)
		Me.lblNameInköp.TabIndex = 44
		Me.lblNameInköp.Text = "Namn"
		'
		'txtMomsInköp
		'
		Me.txtMomsInköp.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtMomsInköp, True)
		Me.txtMomsInköp.BackColor = System.Drawing.SystemColors.Window
		Me.txtMomsInköp.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtMomsInköp, OPUS.UI.General.FieldType.String)
		Me.txtMomsInköp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMomsInköp.Location = New System.Drawing.Point(299, 66)
		Me.txtMomsInköp.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtMomsInköp, 0)
		Me.ErrorProvider.SetMinSize(Me.txtMomsInköp, 0)
		Me.txtMomsInköp.Name = "txtMomsInköp"
		Me.txtMomsInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMomsInköp.Size = New System.Drawing.Size(180, 20)
		Me.txtMomsInköp.TabIndex = 16
		'
		'txtAprisInköp
		'
		Me.txtAprisInköp.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtAprisInköp, True)
		Me.txtAprisInköp.BackColor = System.Drawing.SystemColors.Window
		Me.txtAprisInköp.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtAprisInköp, OPUS.UI.General.FieldType.String)
		Me.txtAprisInköp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAprisInköp.Location = New System.Drawing.Point(120, 66)
		Me.txtAprisInköp.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtAprisInköp, 0)
		Me.ErrorProvider.SetMinSize(Me.txtAprisInköp, 0)
		Me.txtAprisInköp.Name = "txtAprisInköp"
		Me.txtAprisInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAprisInköp.Size = New System.Drawing.Size(90, 20)
		Me.txtAprisInköp.TabIndex = 15
		Me.txtAprisInköp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtInköp
		'
		Me.txtInköp.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtInköp, True)
		Me.txtInköp.BackColor = System.Drawing.SystemColors.Window
		Me.txtInköp.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtInköp, OPUS.UI.General.FieldType.String)
		Me.txtInköp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtInköp.Location = New System.Drawing.Point(120, 40)
		Me.txtInköp.MaxLength = 50
		Me.ErrorProvider.SetMaxSize(Me.txtInköp, 0)
		Me.ErrorProvider.SetMinSize(Me.txtInköp, 0)
		Me.txtInköp.Name = "txtInköp"
		Me.txtInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtInköp.Size = New System.Drawing.Size(359, 20)
		Me.txtInköp.TabIndex = 12
		'
		'txtAnsvarInköp
		'
		Me.txtAnsvarInköp.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtAnsvarInköp, True)
		Me.txtAnsvarInköp.BackColor = System.Drawing.SystemColors.Window
		Me.txtAnsvarInköp.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnsvarInköp.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtAnsvarInköp, OPUS.UI.General.FieldType.String)
		Me.txtAnsvarInköp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnsvarInköp.Location = New System.Drawing.Point(120, 14)
		Me.txtAnsvarInköp.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtAnsvarInköp, 0)
		Me.ErrorProvider.SetMinSize(Me.txtAnsvarInköp, 0)
		Me.txtAnsvarInköp.Name = "txtAnsvarInköp"
		Me.txtAnsvarInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnsvarInköp.Size = New System.Drawing.Size(90, 20)
		Me.txtAnsvarInköp.TabIndex = 43
		Me.txtAnsvarInköp.TabStop = False
		'
		'fraBetalsättInköp
		'
		Me.fraBetalsättInköp.BackColor = System.Drawing.Color.Transparent
		Me.fraBetalsättInköp.Controls.Add(Me.optCashkortInköp)
		Me.fraBetalsättInköp.Controls.Add(Me.optBetalkortInköp)
		Me.fraBetalsättInköp.Controls.Add(Me.optKontantInköp)
		Me.fraBetalsättInköp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBetalsättInköp.Location = New System.Drawing.Point(15, 120)
		Me.fraBetalsättInköp.Name = "fraBetalsättInköp"
		Me.fraBetalsättInköp.Padding = New System.Windows.Forms.Padding(0)
		Me.fraBetalsättInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBetalsättInköp.Size = New System.Drawing.Size(195, 113)
		Me.fraBetalsättInköp.TabIndex = 20
		Me.fraBetalsättInköp.TabStop = False
		Me.fraBetalsättInköp.Text = "Betalsätt"
		'
		'optCashkortInköp
		'
		Me.optCashkortInköp.BackColor = System.Drawing.Color.Transparent
		Me.optCashkortInköp.Cursor = System.Windows.Forms.Cursors.Default
		Me.optCashkortInköp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optCashkortInköp.Location = New System.Drawing.Point(16, 80)
		Me.optCashkortInköp.Name = "optCashkortInköp"
		Me.optCashkortInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optCashkortInköp.Size = New System.Drawing.Size(73, 17)
		Me.optCashkortInköp.TabIndex = 19
		Me.optCashkortInköp.TabStop = True
		Me.optCashkortInköp.Text = "Cashkort"
		Me.optCashkortInköp.UseVisualStyleBackColor = False
		'
		'optBetalkortInköp
		'
		Me.optBetalkortInköp.BackColor = System.Drawing.Color.Transparent
		Me.optBetalkortInköp.Cursor = System.Windows.Forms.Cursors.Default
		Me.optBetalkortInköp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBetalkortInköp.Location = New System.Drawing.Point(16, 51)
		Me.optBetalkortInköp.Name = "optBetalkortInköp"
		Me.optBetalkortInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optBetalkortInköp.Size = New System.Drawing.Size(73, 17)
		Me.optBetalkortInköp.TabIndex = 18
		Me.optBetalkortInköp.TabStop = True
		Me.optBetalkortInköp.Text = "Betalkort"
		Me.optBetalkortInköp.UseVisualStyleBackColor = False
		'
		'optKontantInköp
		'
		Me.optKontantInköp.BackColor = System.Drawing.Color.Transparent
		Me.optKontantInköp.Checked = True
		Me.optKontantInköp.Cursor = System.Windows.Forms.Cursors.Default
		Me.optKontantInköp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optKontantInköp.Location = New System.Drawing.Point(16, 23)
		Me.optKontantInköp.Name = "optKontantInköp"
		Me.optKontantInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optKontantInköp.Size = New System.Drawing.Size(73, 17)
		Me.optKontantInköp.TabIndex = 17
		Me.optKontantInköp.TabStop = True
		Me.optKontantInköp.Text = "Kontant"
		Me.optKontantInköp.UseVisualStyleBackColor = False
		'
		'txtNamnInköp
		'
		Me.txtNamnInköp.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtNamnInköp, True)
		Me.txtNamnInköp.BackColor = System.Drawing.SystemColors.Window
		Me.txtNamnInköp.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNamnInköp.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtNamnInköp, OPUS.UI.General.FieldType.String)
		Me.txtNamnInköp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNamnInköp.Location = New System.Drawing.Point(290, 14)
		Me.txtNamnInköp.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtNamnInköp, 0)
		Me.ErrorProvider.SetMinSize(Me.txtNamnInköp, 0)
		Me.txtNamnInköp.Name = "txtNamnInköp"
		Me.txtNamnInköp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNamnInköp.Size = New System.Drawing.Size(189, 20)
		Me.txtNamnInköp.TabIndex = 45
		Me.txtNamnInköp.TabStop = False
		'
		'_SSTabRegistrera_OtherIncome
		'
		Me._SSTabRegistrera_OtherIncome.BackColor = System.Drawing.Color.Transparent
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.ultraComboKontoKost)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.lblPayment)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.cboPayment)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.dtpDatumOvriga)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.lblAnsvarOvriga)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.lblNamnOvriga)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.lblDatumOvriga)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.lblKontoOvriga)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.lblBeloppOvriga)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.lblTextOvriga)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.txtAnsvarOvriga)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.txtNamnOvriga)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.txtBeloppOvriga)
		Me._SSTabRegistrera_OtherIncome.Controls.Add(Me.txtTextOvriga)
		Me._SSTabRegistrera_OtherIncome.Location = New System.Drawing.Point(4, 22)
		Me._SSTabRegistrera_OtherIncome.Name = "_SSTabRegistrera_OtherIncome"
		Me._SSTabRegistrera_OtherIncome.Padding = New System.Windows.Forms.Padding(3)
		Me._SSTabRegistrera_OtherIncome.Size = New System.Drawing.Size(636, 265)
		Me._SSTabRegistrera_OtherIncome.TabIndex = 4
		Me._SSTabRegistrera_OtherIncome.Text = "Övriga intäkter"
		Me._SSTabRegistrera_OtherIncome.UseVisualStyleBackColor = True
		'
		'ultraComboKontoKost
		'
		Me.ultraComboKontoKost.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Appearance14.BackColor = System.Drawing.SystemColors.Window
		Appearance14.BorderColor = System.Drawing.SystemColors.InactiveCaption
		Me.ultraComboKontoKost.DisplayLayout.Appearance = Appearance14
		Me.ultraComboKontoKost.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Me.ultraComboKontoKost.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
		Appearance15.BackColor = System.Drawing.SystemColors.ActiveBorder
		Appearance15.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance15.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
		Appearance15.BorderColor = System.Drawing.SystemColors.Window
		Me.ultraComboKontoKost.DisplayLayout.GroupByBox.Appearance = Appearance15
		Appearance16.ForeColor = System.Drawing.SystemColors.GrayText
		Me.ultraComboKontoKost.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance16
		Me.ultraComboKontoKost.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Appearance17.BackColor = System.Drawing.SystemColors.ControlLightLight
		Appearance17.BackColor2 = System.Drawing.SystemColors.Control
		Appearance17.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance17.ForeColor = System.Drawing.SystemColors.GrayText
		Me.ultraComboKontoKost.DisplayLayout.GroupByBox.PromptAppearance = Appearance17
		Me.ultraComboKontoKost.DisplayLayout.MaxColScrollRegions = 1
		Me.ultraComboKontoKost.DisplayLayout.MaxRowScrollRegions = 1
		Appearance18.BackColor = System.Drawing.SystemColors.Window
		Appearance18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ultraComboKontoKost.DisplayLayout.Override.ActiveCellAppearance = Appearance18
		Appearance19.BackColor = System.Drawing.SystemColors.Highlight
		Appearance19.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.ultraComboKontoKost.DisplayLayout.Override.ActiveRowAppearance = Appearance19
		Me.ultraComboKontoKost.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
		Me.ultraComboKontoKost.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboKontoKost.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboKontoKost.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
		Me.ultraComboKontoKost.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
		Appearance20.BackColor = System.Drawing.SystemColors.Window
		Me.ultraComboKontoKost.DisplayLayout.Override.CardAreaAppearance = Appearance20
		Appearance21.BorderColor = System.Drawing.Color.Silver
		Appearance21.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
		Me.ultraComboKontoKost.DisplayLayout.Override.CellAppearance = Appearance21
		Me.ultraComboKontoKost.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
		Me.ultraComboKontoKost.DisplayLayout.Override.CellPadding = 0
		Me.ultraComboKontoKost.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
		Appearance22.BackColor = System.Drawing.SystemColors.Control
		Appearance22.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance22.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
		Appearance22.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance22.BorderColor = System.Drawing.SystemColors.Window
		Me.ultraComboKontoKost.DisplayLayout.Override.GroupByRowAppearance = Appearance22
		Appearance23.TextHAlignAsString = "Left"
		Me.ultraComboKontoKost.DisplayLayout.Override.HeaderAppearance = Appearance23
		Me.ultraComboKontoKost.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
		Me.ultraComboKontoKost.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
		Appearance24.BackColor = System.Drawing.SystemColors.Window
		Appearance24.BorderColor = System.Drawing.Color.Silver
		Me.ultraComboKontoKost.DisplayLayout.Override.RowAppearance = Appearance24
		Me.ultraComboKontoKost.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboKontoKost.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.ultraComboKontoKost.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.ultraComboKontoKost.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
		Appearance25.BackColor = System.Drawing.SystemColors.ControlLight
		Me.ultraComboKontoKost.DisplayLayout.Override.TemplateAddRowAppearance = Appearance25
		Me.ultraComboKontoKost.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
		Me.ultraComboKontoKost.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
		Me.ultraComboKontoKost.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
		Me.ultraComboKontoKost.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
		Me.ultraComboKontoKost.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
		Me.ultraComboKontoKost.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
		Me.ultraComboKontoKost.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
		Me.ultraComboKontoKost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ultraComboKontoKost.Location = New System.Drawing.Point(120, 92)
		Me.ultraComboKontoKost.Name = "ultraComboKontoKost"
		Me.ultraComboKontoKost.Size = New System.Drawing.Size(359, 22)
		Me.ultraComboKontoKost.TabIndex = 110
		'
		'lblPayment
		'
		Me.lblPayment.AutoSize = True
		Me.lblPayment.BorderColor = System.Drawing.Color.Black
		Me.lblPayment.BorderWidth = 1
		Me.lblPayment.Location = New System.Drawing.Point(12, 123)
		Me.lblPayment.Name = "lblPayment"
		Me.lblPayment.Size = New System.Drawing.Size(48, 13)
		Me.lblPayment.TabIndex = 109
		Me.lblPayment.Text = "Betalsätt"
		'
		'cboPayment
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboPayment, True)
		Me.ErrorProvider.SetFieldType(Me.cboPayment, OPUS.UI.General.FieldType.[String])
		Me.cboPayment.FormattingEnabled = True
		Me.cboPayment.IntegralHeight = False
		Me.cboPayment.Location = New System.Drawing.Point(120, 120)
		Me.ErrorProvider.SetMaxSize(Me.cboPayment, 0)
		Me.ErrorProvider.SetMinSize(Me.cboPayment, 0)
		Me.cboPayment.Name = "cboPayment"
		Me.cboPayment.Size = New System.Drawing.Size(359, 21)
		Me.cboPayment.TabIndex = 108
		'
		'dtpDatumOvriga
		'
		Me.dtpDatumOvriga.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtpDatumOvriga.Location = New System.Drawing.Point(532, 11)
		Me.dtpDatumOvriga.Name = "dtpDatumOvriga"
		Me.dtpDatumOvriga.Size = New System.Drawing.Size(97, 20)
		Me.dtpDatumOvriga.TabIndex = 106
		Me.dtpDatumOvriga.Value = New Date(2012, 1, 10, 12, 19, 1, 206)
		'
		'lblAnsvarOvriga
		'
		Me.lblAnsvarOvriga.BackColor = System.Drawing.Color.Transparent
		Me.lblAnsvarOvriga.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnsvarOvriga.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnsvarOvriga.Location = New System.Drawing.Point(12, 17)
		Me.lblAnsvarOvriga.Name = "lblAnsvarOvriga"
		Me.lblAnsvarOvriga.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnsvarOvriga.Size = New System.Drawing.Size(109, 13)
		Me.lblAnsvarOvriga.TabIndex = 92
		Me.lblAnsvarOvriga.Text = "Ansvar"
		'
		'lblNamnOvriga
		'
		Me.lblNamnOvriga.BackColor = System.Drawing.Color.Transparent
		Me.lblNamnOvriga.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNamnOvriga.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNamnOvriga.Location = New System.Drawing.Point(225, 17)
		Me.lblNamnOvriga.Name = "lblNamnOvriga"
		Me.lblNamnOvriga.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNamnOvriga.Size = New System.Drawing.Size(50, 13)
		Me.lblNamnOvriga.TabIndex = 94
		Me.lblNamnOvriga.Text = "Namn"
		'
		'lblDatumOvriga
		'
		Me.lblDatumOvriga.BackColor = System.Drawing.Color.Transparent
		Me.lblDatumOvriga.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDatumOvriga.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDatumOvriga.Location = New System.Drawing.Point(485, 14)
		Me.lblDatumOvriga.Name = "lblDatumOvriga"
		Me.lblDatumOvriga.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDatumOvriga.Size = New System.Drawing.Size(41, 17)
		Me.lblDatumOvriga.TabIndex = 96
		Me.lblDatumOvriga.Text = "Datum"
		'
		'lblKontoOvriga
		'
		Me.lblKontoOvriga.BackColor = System.Drawing.Color.Transparent
		Me.lblKontoOvriga.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKontoOvriga.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKontoOvriga.Location = New System.Drawing.Point(12, 92)
		Me.lblKontoOvriga.Name = "lblKontoOvriga"
		Me.lblKontoOvriga.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKontoOvriga.Size = New System.Drawing.Size(109, 13)
		Me.lblKontoOvriga.TabIndex = 99
		Me.lblKontoOvriga.Text = "Konto"
		'
		'lblBeloppOvriga
		'
		Me.lblBeloppOvriga.BackColor = System.Drawing.Color.Transparent
		Me.lblBeloppOvriga.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBeloppOvriga.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBeloppOvriga.Location = New System.Drawing.Point(12, 69)
		Me.lblBeloppOvriga.Name = "lblBeloppOvriga"
		Me.lblBeloppOvriga.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBeloppOvriga.Size = New System.Drawing.Size(109, 13)
		Me.lblBeloppOvriga.TabIndex = 102
		Me.lblBeloppOvriga.Text = "Belopp"
		'
		'lblTextOvriga
		'
		Me.lblTextOvriga.BackColor = System.Drawing.Color.Transparent
		Me.lblTextOvriga.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextOvriga.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextOvriga.Location = New System.Drawing.Point(12, 43)
		Me.lblTextOvriga.Name = "lblTextOvriga"
		Me.lblTextOvriga.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextOvriga.Size = New System.Drawing.Size(109, 17)
		Me.lblTextOvriga.TabIndex = 97
		Me.lblTextOvriga.Text = "Text"
		'
		'txtAnsvarOvriga
		'
		Me.txtAnsvarOvriga.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtAnsvarOvriga, True)
		Me.txtAnsvarOvriga.BackColor = System.Drawing.SystemColors.Window
		Me.txtAnsvarOvriga.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnsvarOvriga.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtAnsvarOvriga, OPUS.UI.General.FieldType.String)
		Me.txtAnsvarOvriga.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnsvarOvriga.Location = New System.Drawing.Point(120, 14)
		Me.txtAnsvarOvriga.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtAnsvarOvriga, 0)
		Me.ErrorProvider.SetMinSize(Me.txtAnsvarOvriga, 0)
		Me.txtAnsvarOvriga.Name = "txtAnsvarOvriga"
		Me.txtAnsvarOvriga.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnsvarOvriga.Size = New System.Drawing.Size(90, 20)
		Me.txtAnsvarOvriga.TabIndex = 93
		'
		'txtNamnOvriga
		'
		Me.txtNamnOvriga.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtNamnOvriga, True)
		Me.txtNamnOvriga.BackColor = System.Drawing.SystemColors.Window
		Me.txtNamnOvriga.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNamnOvriga.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtNamnOvriga, OPUS.UI.General.FieldType.String)
		Me.txtNamnOvriga.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNamnOvriga.Location = New System.Drawing.Point(290, 14)
		Me.txtNamnOvriga.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtNamnOvriga, 0)
		Me.ErrorProvider.SetMinSize(Me.txtNamnOvriga, 0)
		Me.txtNamnOvriga.Name = "txtNamnOvriga"
		Me.txtNamnOvriga.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNamnOvriga.Size = New System.Drawing.Size(189, 20)
		Me.txtNamnOvriga.TabIndex = 95
		'
		'txtBeloppOvriga
		'
		Me.txtBeloppOvriga.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtBeloppOvriga, True)
		Me.txtBeloppOvriga.BackColor = System.Drawing.SystemColors.Window
		Me.txtBeloppOvriga.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtBeloppOvriga, OPUS.UI.General.FieldType.String)
		Me.txtBeloppOvriga.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBeloppOvriga.Location = New System.Drawing.Point(120, 66)
		Me.txtBeloppOvriga.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtBeloppOvriga, 0)
		Me.ErrorProvider.SetMinSize(Me.txtBeloppOvriga, 0)
		Me.txtBeloppOvriga.Name = "txtBeloppOvriga"
		Me.txtBeloppOvriga.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBeloppOvriga.Size = New System.Drawing.Size(113, 20)
		Me.txtBeloppOvriga.TabIndex = 103
		Me.txtBeloppOvriga.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTextOvriga
		'
		Me.txtTextOvriga.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtTextOvriga, True)
		Me.txtTextOvriga.BackColor = System.Drawing.SystemColors.Window
		Me.txtTextOvriga.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtTextOvriga, OPUS.UI.General.FieldType.String)
		Me.txtTextOvriga.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTextOvriga.Location = New System.Drawing.Point(120, 40)
		Me.txtTextOvriga.MaxLength = 33
		Me.ErrorProvider.SetMaxSize(Me.txtTextOvriga, 0)
		Me.ErrorProvider.SetMinSize(Me.txtTextOvriga, 0)
		Me.txtTextOvriga.Name = "txtTextOvriga"
		Me.txtTextOvriga.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTextOvriga.Size = New System.Drawing.Size(359, 20)
		Me.txtTextOvriga.TabIndex = 98
		'
		'_SSTabRegistrera_DepositWithdrawal
		'
		Me._SSTabRegistrera_DepositWithdrawal.BackColor = System.Drawing.Color.Transparent
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.ultraComboInt)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.txtTextInt)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.Frame1)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.txtBeloppInt)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.txtNamnInt)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.txtAnsvarInt)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.lblTextInt)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.Label25)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.Label24)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.Label23)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.lblNameInt)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.lblAnsvarInt)
		Me._SSTabRegistrera_DepositWithdrawal.Controls.Add(Me.SSDateInt)
		Me._SSTabRegistrera_DepositWithdrawal.Location = New System.Drawing.Point(4, 22)
		Me._SSTabRegistrera_DepositWithdrawal.Name = "_SSTabRegistrera_DepositWithdrawal"
		Me._SSTabRegistrera_DepositWithdrawal.Size = New System.Drawing.Size(636, 265)
		Me._SSTabRegistrera_DepositWithdrawal.TabIndex = 2
		Me._SSTabRegistrera_DepositWithdrawal.Text = "Innskudd/Uttak"
		Me._SSTabRegistrera_DepositWithdrawal.UseVisualStyleBackColor = True
		'
		'ultraComboInt
		'
		Me.ultraComboInt.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Appearance26.BackColor = System.Drawing.SystemColors.Window
		Appearance26.BorderColor = System.Drawing.SystemColors.InactiveCaption
		Me.ultraComboInt.DisplayLayout.Appearance = Appearance26
		Me.ultraComboInt.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Me.ultraComboInt.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
		Appearance27.BackColor = System.Drawing.SystemColors.ActiveBorder
		Appearance27.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance27.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
		Appearance27.BorderColor = System.Drawing.SystemColors.Window
		Me.ultraComboInt.DisplayLayout.GroupByBox.Appearance = Appearance27
		Appearance28.ForeColor = System.Drawing.SystemColors.GrayText
		Me.ultraComboInt.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance28
		Me.ultraComboInt.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Appearance29.BackColor = System.Drawing.SystemColors.ControlLightLight
		Appearance29.BackColor2 = System.Drawing.SystemColors.Control
		Appearance29.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance29.ForeColor = System.Drawing.SystemColors.GrayText
		Me.ultraComboInt.DisplayLayout.GroupByBox.PromptAppearance = Appearance29
		Me.ultraComboInt.DisplayLayout.MaxColScrollRegions = 1
		Me.ultraComboInt.DisplayLayout.MaxRowScrollRegions = 1
		Appearance30.BackColor = System.Drawing.SystemColors.Window
		Appearance30.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ultraComboInt.DisplayLayout.Override.ActiveCellAppearance = Appearance30
		Appearance31.BackColor = System.Drawing.SystemColors.Highlight
		Appearance31.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.ultraComboInt.DisplayLayout.Override.ActiveRowAppearance = Appearance31
		Me.ultraComboInt.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
		Me.ultraComboInt.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboInt.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboInt.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
		Me.ultraComboInt.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
		Appearance32.BackColor = System.Drawing.SystemColors.Window
		Me.ultraComboInt.DisplayLayout.Override.CardAreaAppearance = Appearance32
		Appearance33.BorderColor = System.Drawing.Color.Silver
		Appearance33.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
		Me.ultraComboInt.DisplayLayout.Override.CellAppearance = Appearance33
		Me.ultraComboInt.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
		Me.ultraComboInt.DisplayLayout.Override.CellPadding = 0
		Me.ultraComboInt.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
		Appearance34.BackColor = System.Drawing.SystemColors.Control
		Appearance34.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance34.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
		Appearance34.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance34.BorderColor = System.Drawing.SystemColors.Window
		Me.ultraComboInt.DisplayLayout.Override.GroupByRowAppearance = Appearance34
		Appearance35.TextHAlignAsString = "Left"
		Me.ultraComboInt.DisplayLayout.Override.HeaderAppearance = Appearance35
		Me.ultraComboInt.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
		Me.ultraComboInt.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
		Appearance36.BackColor = System.Drawing.SystemColors.Window
		Appearance36.BorderColor = System.Drawing.Color.Silver
		Me.ultraComboInt.DisplayLayout.Override.RowAppearance = Appearance36
		Me.ultraComboInt.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboInt.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.ultraComboInt.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.ultraComboInt.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
		Appearance37.BackColor = System.Drawing.SystemColors.ControlLight
		Me.ultraComboInt.DisplayLayout.Override.TemplateAddRowAppearance = Appearance37
		Me.ultraComboInt.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
		Me.ultraComboInt.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
		Me.ultraComboInt.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
		Me.ultraComboInt.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
		Me.ultraComboInt.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
		Me.ultraComboInt.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
		Me.ultraComboInt.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
		Me.ultraComboInt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ultraComboInt.Location = New System.Drawing.Point(120, 92)
		Me.ultraComboInt.Name = "ultraComboInt"
		Me.ultraComboInt.Size = New System.Drawing.Size(359, 22)
		Me.ultraComboInt.TabIndex = 91
		'
		'txtTextInt
		'
		Me.txtTextInt.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtTextInt, True)
		Me.txtTextInt.BackColor = System.Drawing.SystemColors.Window
		Me.txtTextInt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtTextInt, OPUS.UI.General.FieldType.String)
		Me.txtTextInt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTextInt.Location = New System.Drawing.Point(120, 40)
		Me.txtTextInt.MaxLength = 34
		Me.ErrorProvider.SetMaxSize(Me.txtTextInt, 0)
		Me.ErrorProvider.SetMinSize(Me.txtTextInt, 0)
		Me.txtTextInt.Name = "txtTextInt"
		Me.txtTextInt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTextInt.Size = New System.Drawing.Size(359, 20)
		Me.txtTextInt.TabIndex = 59
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.Color.Transparent
		Me.Frame1.Controls.Add(Me._optBetalInt_3)
		Me.Frame1.Controls.Add(Me._optBetalInt_2)
		Me.Frame1.Controls.Add(Me._optBetalInt_1)
		Me.Frame1.Controls.Add(Me._optBetalInt_0)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(15, 120)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(105, 136)
		Me.Frame1.TabIndex = 65
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Betalsätt"
		'
		'_optBetalInt_3
		'
		Me._optBetalInt_3.BackColor = System.Drawing.Color.Transparent
		Me._optBetalInt_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBetalInt_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optBetalInt_3.Location = New System.Drawing.Point(16, 108)
		Me._optBetalInt_3.Name = "_optBetalInt_3"
		Me._optBetalInt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBetalInt_3.Size = New System.Drawing.Size(69, 26)
		Me._optBetalInt_3.TabIndex = 69
		Me._optBetalInt_3.TabStop = True
		Me._optBetalInt_3.Text = "Bankgiro"
		Me._optBetalInt_3.UseVisualStyleBackColor = False
		'
		'_optBetalInt_2
		'
		Me._optBetalInt_2.BackColor = System.Drawing.Color.Transparent
		Me._optBetalInt_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBetalInt_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optBetalInt_2.Location = New System.Drawing.Point(16, 80)
		Me._optBetalInt_2.Name = "_optBetalInt_2"
		Me._optBetalInt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBetalInt_2.Size = New System.Drawing.Size(65, 22)
		Me._optBetalInt_2.TabIndex = 68
		Me._optBetalInt_2.TabStop = True
		Me._optBetalInt_2.Text = "Postgiro"
		Me._optBetalInt_2.UseVisualStyleBackColor = False
		'
		'_optBetalInt_1
		'
		Me._optBetalInt_1.BackColor = System.Drawing.Color.Transparent
		Me._optBetalInt_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBetalInt_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optBetalInt_1.Location = New System.Drawing.Point(16, 51)
		Me._optBetalInt_1.Name = "_optBetalInt_1"
		Me._optBetalInt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBetalInt_1.Size = New System.Drawing.Size(73, 22)
		Me._optBetalInt_1.TabIndex = 67
		Me._optBetalInt_1.TabStop = True
		Me._optBetalInt_1.Text = "Betalkort"
		Me._optBetalInt_1.UseVisualStyleBackColor = False
		'
		'_optBetalInt_0
		'
		Me._optBetalInt_0.BackColor = System.Drawing.Color.Transparent
		Me._optBetalInt_0.Checked = True
		Me._optBetalInt_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBetalInt_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optBetalInt_0.Location = New System.Drawing.Point(16, 23)
		Me._optBetalInt_0.Name = "_optBetalInt_0"
		Me._optBetalInt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBetalInt_0.Size = New System.Drawing.Size(73, 22)
		Me._optBetalInt_0.TabIndex = 66
		Me._optBetalInt_0.TabStop = True
		Me._optBetalInt_0.Text = "Kontant"
		Me._optBetalInt_0.UseVisualStyleBackColor = False
		'
		'txtBeloppInt
		'
		Me.txtBeloppInt.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtBeloppInt, True)
		Me.txtBeloppInt.BackColor = System.Drawing.SystemColors.Window
		Me.txtBeloppInt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtBeloppInt, OPUS.UI.General.FieldType.String)
		Me.txtBeloppInt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBeloppInt.Location = New System.Drawing.Point(120, 66)
		Me.txtBeloppInt.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtBeloppInt, 0)
		Me.ErrorProvider.SetMinSize(Me.txtBeloppInt, 0)
		Me.txtBeloppInt.Name = "txtBeloppInt"
		Me.txtBeloppInt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBeloppInt.Size = New System.Drawing.Size(113, 20)
		Me.txtBeloppInt.TabIndex = 64
		Me.txtBeloppInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNamnInt
		'
		Me.txtNamnInt.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtNamnInt, True)
		Me.txtNamnInt.BackColor = System.Drawing.SystemColors.Window
		Me.txtNamnInt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNamnInt.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtNamnInt, OPUS.UI.General.FieldType.String)
		Me.txtNamnInt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNamnInt.Location = New System.Drawing.Point(290, 14)
		Me.txtNamnInt.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtNamnInt, 0)
		Me.ErrorProvider.SetMinSize(Me.txtNamnInt, 0)
		Me.txtNamnInt.Name = "txtNamnInt"
		Me.txtNamnInt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNamnInt.Size = New System.Drawing.Size(189, 20)
		Me.txtNamnInt.TabIndex = 55
		'
		'txtAnsvarInt
		'
		Me.txtAnsvarInt.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtAnsvarInt, True)
		Me.txtAnsvarInt.BackColor = System.Drawing.SystemColors.Window
		Me.txtAnsvarInt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnsvarInt.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtAnsvarInt, OPUS.UI.General.FieldType.String)
		Me.txtAnsvarInt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnsvarInt.Location = New System.Drawing.Point(120, 14)
		Me.txtAnsvarInt.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtAnsvarInt, 0)
		Me.ErrorProvider.SetMinSize(Me.txtAnsvarInt, 0)
		Me.txtAnsvarInt.Name = "txtAnsvarInt"
		Me.txtAnsvarInt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnsvarInt.Size = New System.Drawing.Size(90, 20)
		Me.txtAnsvarInt.TabIndex = 53
		'
		'lblTextInt
		'
		Me.lblTextInt.BackColor = System.Drawing.Color.Transparent
		Me.lblTextInt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextInt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextInt.Location = New System.Drawing.Point(12, 43)
		Me.lblTextInt.Name = "lblTextInt"
		Me.lblTextInt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextInt.Size = New System.Drawing.Size(108, 17)
		Me.lblTextInt.TabIndex = 58
		Me.lblTextInt.Text = "Text"
		'
		'Label25
		'
		Me.Label25.BackColor = System.Drawing.Color.Transparent
		Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label25.Location = New System.Drawing.Point(12, 69)
		Me.Label25.Name = "Label25"
		Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label25.Size = New System.Drawing.Size(108, 13)
		Me.Label25.TabIndex = 63
		Me.Label25.Text = "Belopp"
		'
		'Label24
		'
		Me.Label24.BackColor = System.Drawing.Color.Transparent
		Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label24.Location = New System.Drawing.Point(12, 92)
		Me.Label24.Name = "Label24"
		Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label24.Size = New System.Drawing.Size(108, 13)
		Me.Label24.TabIndex = 60
		Me.Label24.Text = "Konto"
		'
		'Label23
		'
		Me.Label23.BackColor = System.Drawing.Color.Transparent
		Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label23.Location = New System.Drawing.Point(485, 14)
		Me.Label23.Name = "Label23"
		Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label23.Size = New System.Drawing.Size(38, 17)
		Me.Label23.TabIndex = 56
		Me.Label23.Text = "Datum"
		'
		'lblNameInt
		'
		Me.lblNameInt.BackColor = System.Drawing.Color.Transparent
		Me.lblNameInt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNameInt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNameInt.Location = New System.Drawing.Point(225, 17)
		Me.lblNameInt.Name = "lblNameInt"
		Me.lblNameInt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNameInt.Size = New System.Drawing.Size(50, 13)
		Me.lblNameInt.TabIndex = 54
		Me.lblNameInt.Text = "Namn"
		'
		'lblAnsvarInt
		'
		Me.lblAnsvarInt.BackColor = System.Drawing.Color.Transparent
		Me.lblAnsvarInt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnsvarInt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnsvarInt.Location = New System.Drawing.Point(12, 17)
		Me.lblAnsvarInt.Name = "lblAnsvarInt"
		Me.lblAnsvarInt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnsvarInt.Size = New System.Drawing.Size(108, 13)
		Me.lblAnsvarInt.TabIndex = 52
		Me.lblAnsvarInt.Text = "Ansvar"
		'
		'SSDateInt
		'
		Me.SSDateInt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.SSDateInt.Location = New System.Drawing.Point(532, 11)
		Me.SSDateInt.Name = "SSDateInt"
		Me.SSDateInt.Size = New System.Drawing.Size(97, 20)
		Me.SSDateInt.TabIndex = 90
		Me.SSDateInt.Value = New Date(2012, 1, 10, 12, 19, 1, 299)
		'
		'_SSTabRegistrera_StartingAmount
		'
		Me._SSTabRegistrera_StartingAmount.BackColor = System.Drawing.Color.Transparent
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.txtInngSaldoKonto)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.ultraComboKontoStart)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.SSDateKost)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.lblAnsvarKost)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.lblNameKost)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.Label27)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.Label28)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.Label29)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.lblTextKost)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.txtAnsvarKost)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.txtNamnKost)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.txtBeloppKost)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.Frame2)
		Me._SSTabRegistrera_StartingAmount.Controls.Add(Me.txtTextKost)
		Me._SSTabRegistrera_StartingAmount.Location = New System.Drawing.Point(4, 22)
		Me._SSTabRegistrera_StartingAmount.Name = "_SSTabRegistrera_StartingAmount"
		Me._SSTabRegistrera_StartingAmount.Size = New System.Drawing.Size(636, 265)
		Me._SSTabRegistrera_StartingAmount.TabIndex = 3
		Me._SSTabRegistrera_StartingAmount.Text = "Inngående saldo"
		Me._SSTabRegistrera_StartingAmount.UseVisualStyleBackColor = True
		'
		'txtInngSaldoKonto
		'
		Me.txtInngSaldoKonto.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtInngSaldoKonto, True)
		Me.txtInngSaldoKonto.BackColor = System.Drawing.SystemColors.Window
		Me.txtInngSaldoKonto.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtInngSaldoKonto.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtInngSaldoKonto, OPUS.UI.General.FieldType.String)
		Me.txtInngSaldoKonto.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtInngSaldoKonto.Location = New System.Drawing.Point(120, 92)
		Me.txtInngSaldoKonto.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtInngSaldoKonto, 0)
		Me.ErrorProvider.SetMinSize(Me.txtInngSaldoKonto, 0)
		Me.txtInngSaldoKonto.Name = "txtInngSaldoKonto"
		Me.txtInngSaldoKonto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtInngSaldoKonto.Size = New System.Drawing.Size(113, 20)
		Me.txtInngSaldoKonto.TabIndex = 113
		Me.txtInngSaldoKonto.Visible = False
		'
		'ultraComboKontoStart
		'
		Me.ultraComboKontoStart.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Appearance38.BackColor = System.Drawing.SystemColors.Window
		Appearance38.BorderColor = System.Drawing.SystemColors.InactiveCaption
		Me.ultraComboKontoStart.DisplayLayout.Appearance = Appearance38
		Me.ultraComboKontoStart.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Me.ultraComboKontoStart.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
		Appearance39.BackColor = System.Drawing.SystemColors.ActiveBorder
		Appearance39.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance39.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
		Appearance39.BorderColor = System.Drawing.SystemColors.Window
		Me.ultraComboKontoStart.DisplayLayout.GroupByBox.Appearance = Appearance39
		Appearance40.ForeColor = System.Drawing.SystemColors.GrayText
		Me.ultraComboKontoStart.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance40
		Me.ultraComboKontoStart.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Appearance41.BackColor = System.Drawing.SystemColors.ControlLightLight
		Appearance41.BackColor2 = System.Drawing.SystemColors.Control
		Appearance41.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance41.ForeColor = System.Drawing.SystemColors.GrayText
		Me.ultraComboKontoStart.DisplayLayout.GroupByBox.PromptAppearance = Appearance41
		Me.ultraComboKontoStart.DisplayLayout.MaxColScrollRegions = 1
		Me.ultraComboKontoStart.DisplayLayout.MaxRowScrollRegions = 1
		Appearance42.BackColor = System.Drawing.SystemColors.Window
		Appearance42.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ultraComboKontoStart.DisplayLayout.Override.ActiveCellAppearance = Appearance42
		Appearance43.BackColor = System.Drawing.SystemColors.Highlight
		Appearance43.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.ultraComboKontoStart.DisplayLayout.Override.ActiveRowAppearance = Appearance43
		Me.ultraComboKontoStart.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
		Me.ultraComboKontoStart.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboKontoStart.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboKontoStart.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
		Me.ultraComboKontoStart.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
		Appearance44.BackColor = System.Drawing.SystemColors.Window
		Me.ultraComboKontoStart.DisplayLayout.Override.CardAreaAppearance = Appearance44
		Appearance45.BorderColor = System.Drawing.Color.Silver
		Appearance45.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
		Me.ultraComboKontoStart.DisplayLayout.Override.CellAppearance = Appearance45
		Me.ultraComboKontoStart.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
		Me.ultraComboKontoStart.DisplayLayout.Override.CellPadding = 0
		Me.ultraComboKontoStart.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
		Appearance46.BackColor = System.Drawing.SystemColors.Control
		Appearance46.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance46.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
		Appearance46.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance46.BorderColor = System.Drawing.SystemColors.Window
		Me.ultraComboKontoStart.DisplayLayout.Override.GroupByRowAppearance = Appearance46
		Appearance47.TextHAlignAsString = "Left"
		Me.ultraComboKontoStart.DisplayLayout.Override.HeaderAppearance = Appearance47
		Me.ultraComboKontoStart.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
		Me.ultraComboKontoStart.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
		Appearance48.BackColor = System.Drawing.SystemColors.Window
		Appearance48.BorderColor = System.Drawing.Color.Silver
		Me.ultraComboKontoStart.DisplayLayout.Override.RowAppearance = Appearance48
		Me.ultraComboKontoStart.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
		Me.ultraComboKontoStart.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.ultraComboKontoStart.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.ultraComboKontoStart.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
		Appearance49.BackColor = System.Drawing.SystemColors.ControlLight
		Me.ultraComboKontoStart.DisplayLayout.Override.TemplateAddRowAppearance = Appearance49
		Me.ultraComboKontoStart.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
		Me.ultraComboKontoStart.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
		Me.ultraComboKontoStart.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
		Me.ultraComboKontoStart.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
		Me.ultraComboKontoStart.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
		Me.ultraComboKontoStart.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
		Me.ultraComboKontoStart.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
		Me.ultraComboKontoStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ultraComboKontoStart.Location = New System.Drawing.Point(120, 92)
		Me.ultraComboKontoStart.Name = "ultraComboKontoStart"
		Me.ultraComboKontoStart.Size = New System.Drawing.Size(359, 22)
		Me.ultraComboKontoStart.TabIndex = 112
		Me.ultraComboKontoStart.Visible = False
		'
		'SSDateKost
		'
		Me.SSDateKost.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.SSDateKost.Location = New System.Drawing.Point(532, 11)
		Me.SSDateKost.Name = "SSDateKost"
		Me.SSDateKost.Size = New System.Drawing.Size(97, 20)
		Me.SSDateKost.TabIndex = 91
		Me.SSDateKost.Value = New Date(2012, 1, 10, 12, 19, 1, 315)
		'
		'lblAnsvarKost
		'
		Me.lblAnsvarKost.BackColor = System.Drawing.Color.Transparent
		Me.lblAnsvarKost.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnsvarKost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnsvarKost.Location = New System.Drawing.Point(12, 17)
		Me.lblAnsvarKost.Name = "lblAnsvarKost"
		Me.lblAnsvarKost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnsvarKost.Size = New System.Drawing.Size(108, 13)
		Me.lblAnsvarKost.TabIndex = 70
		Me.lblAnsvarKost.Text = "Ansvar"
		'
		'lblNameKost
		'
		Me.lblNameKost.BackColor = System.Drawing.Color.Transparent
		Me.lblNameKost.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNameKost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNameKost.Location = New System.Drawing.Point(225, 17)
		Me.lblNameKost.Name = "lblNameKost"
		Me.lblNameKost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNameKost.Size = New System.Drawing.Size(67, 13)
		Me.lblNameKost.TabIndex = 72
		Me.lblNameKost.Text = "Namn"
		'
		'Label27
		'
		Me.Label27.BackColor = System.Drawing.Color.Transparent
		Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label27.Location = New System.Drawing.Point(485, 14)
		Me.Label27.Name = "Label27"
		Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label27.Size = New System.Drawing.Size(41, 17)
		Me.Label27.TabIndex = 74
		Me.Label27.Text = "Datum"
		'
		'Label28
		'
		Me.Label28.BackColor = System.Drawing.Color.Transparent
		Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label28.Location = New System.Drawing.Point(12, 92)
		Me.Label28.Name = "Label28"
		Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label28.Size = New System.Drawing.Size(108, 13)
		Me.Label28.TabIndex = 78
		Me.Label28.Text = "Konto"
		Me.Label28.Visible = False
		'
		'Label29
		'
		Me.Label29.BackColor = System.Drawing.Color.Transparent
		Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label29.Location = New System.Drawing.Point(12, 69)
		Me.Label29.Name = "Label29"
		Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label29.Size = New System.Drawing.Size(108, 13)
		Me.Label29.TabIndex = 81
		Me.Label29.Text = "Belopp"
		'
		'lblTextKost
		'
		Me.lblTextKost.BackColor = System.Drawing.Color.Transparent
		Me.lblTextKost.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextKost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextKost.Location = New System.Drawing.Point(12, 43)
		Me.lblTextKost.Name = "lblTextKost"
		Me.lblTextKost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextKost.Size = New System.Drawing.Size(108, 17)
		Me.lblTextKost.TabIndex = 76
		Me.lblTextKost.Text = "Text"
		'
		'txtAnsvarKost
		'
		Me.txtAnsvarKost.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtAnsvarKost, True)
		Me.txtAnsvarKost.BackColor = System.Drawing.SystemColors.Window
		Me.txtAnsvarKost.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnsvarKost.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtAnsvarKost, OPUS.UI.General.FieldType.String)
		Me.txtAnsvarKost.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnsvarKost.Location = New System.Drawing.Point(120, 14)
		Me.txtAnsvarKost.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtAnsvarKost, 0)
		Me.ErrorProvider.SetMinSize(Me.txtAnsvarKost, 0)
		Me.txtAnsvarKost.Name = "txtAnsvarKost"
		Me.txtAnsvarKost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnsvarKost.Size = New System.Drawing.Size(90, 20)
		Me.txtAnsvarKost.TabIndex = 71
		'
		'txtNamnKost
		'
		Me.txtNamnKost.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtNamnKost, True)
		Me.txtNamnKost.BackColor = System.Drawing.SystemColors.Window
		Me.txtNamnKost.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNamnKost.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtNamnKost, OPUS.UI.General.FieldType.String)
		Me.txtNamnKost.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNamnKost.Location = New System.Drawing.Point(290, 14)
		Me.txtNamnKost.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtNamnKost, 0)
		Me.ErrorProvider.SetMinSize(Me.txtNamnKost, 0)
		Me.txtNamnKost.Name = "txtNamnKost"
		Me.txtNamnKost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNamnKost.Size = New System.Drawing.Size(189, 20)
		Me.txtNamnKost.TabIndex = 73
		'
		'txtBeloppKost
		'
		Me.txtBeloppKost.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtBeloppKost, True)
		Me.txtBeloppKost.BackColor = System.Drawing.SystemColors.Window
		Me.txtBeloppKost.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtBeloppKost, OPUS.UI.General.FieldType.String)
		Me.txtBeloppKost.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBeloppKost.Location = New System.Drawing.Point(120, 66)
		Me.txtBeloppKost.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtBeloppKost, 0)
		Me.ErrorProvider.SetMinSize(Me.txtBeloppKost, 0)
		Me.txtBeloppKost.Name = "txtBeloppKost"
		Me.txtBeloppKost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBeloppKost.Size = New System.Drawing.Size(113, 20)
		Me.txtBeloppKost.TabIndex = 82
		Me.txtBeloppKost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.Color.Transparent
		Me.Frame2.Controls.Add(Me._optBetalKost_0)
		Me.Frame2.Controls.Add(Me._optBetalKost_1)
		Me.Frame2.Controls.Add(Me._optBetalKost_2)
		Me.Frame2.Controls.Add(Me._optBetalKost_3)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(15, 120)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(105, 137)
		Me.Frame2.TabIndex = 83
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Betalsätt"
		Me.Frame2.Visible = False
		'
		'_optBetalKost_0
		'
		Me._optBetalKost_0.BackColor = System.Drawing.Color.Transparent
		Me._optBetalKost_0.Checked = True
		Me._optBetalKost_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBetalKost_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optBetalKost_0.Location = New System.Drawing.Point(16, 24)
		Me._optBetalKost_0.Name = "_optBetalKost_0"
		Me._optBetalKost_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBetalKost_0.Size = New System.Drawing.Size(73, 22)
		Me._optBetalKost_0.TabIndex = 84
		Me._optBetalKost_0.TabStop = True
		Me._optBetalKost_0.Text = "Kontant"
		Me._optBetalKost_0.UseVisualStyleBackColor = False
		'
		'_optBetalKost_1
		'
		Me._optBetalKost_1.BackColor = System.Drawing.Color.Transparent
		Me._optBetalKost_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBetalKost_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optBetalKost_1.Location = New System.Drawing.Point(16, 52)
		Me._optBetalKost_1.Name = "_optBetalKost_1"
		Me._optBetalKost_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBetalKost_1.Size = New System.Drawing.Size(73, 22)
		Me._optBetalKost_1.TabIndex = 85
		Me._optBetalKost_1.TabStop = True
		Me._optBetalKost_1.Text = "Betalkort"
		Me._optBetalKost_1.UseVisualStyleBackColor = False
		'
		'_optBetalKost_2
		'
		Me._optBetalKost_2.BackColor = System.Drawing.Color.Transparent
		Me._optBetalKost_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBetalKost_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optBetalKost_2.Location = New System.Drawing.Point(16, 80)
		Me._optBetalKost_2.Name = "_optBetalKost_2"
		Me._optBetalKost_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBetalKost_2.Size = New System.Drawing.Size(65, 22)
		Me._optBetalKost_2.TabIndex = 86
		Me._optBetalKost_2.TabStop = True
		Me._optBetalKost_2.Text = "Postgiro"
		Me._optBetalKost_2.UseVisualStyleBackColor = False
		'
		'_optBetalKost_3
		'
		Me._optBetalKost_3.BackColor = System.Drawing.Color.Transparent
		Me._optBetalKost_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optBetalKost_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optBetalKost_3.Location = New System.Drawing.Point(16, 108)
		Me._optBetalKost_3.Name = "_optBetalKost_3"
		Me._optBetalKost_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optBetalKost_3.Size = New System.Drawing.Size(69, 26)
		Me._optBetalKost_3.TabIndex = 87
		Me._optBetalKost_3.TabStop = True
		Me._optBetalKost_3.Text = "Bankgiro"
		Me._optBetalKost_3.UseVisualStyleBackColor = False
		'
		'txtTextKost
		'
		Me.txtTextKost.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtTextKost, True)
		Me.txtTextKost.BackColor = System.Drawing.SystemColors.Window
		Me.txtTextKost.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtTextKost, OPUS.UI.General.FieldType.String)
		Me.txtTextKost.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTextKost.Location = New System.Drawing.Point(120, 40)
		Me.txtTextKost.MaxLength = 33
		Me.ErrorProvider.SetMaxSize(Me.txtTextKost, 0)
		Me.ErrorProvider.SetMinSize(Me.txtTextKost, 0)
		Me.txtTextKost.Name = "txtTextKost"
		Me.txtTextKost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTextKost.Size = New System.Drawing.Size(359, 20)
		Me.txtTextKost.TabIndex = 77
		'
		'_SSTabRegistrera_ChangeAmount
		'
		Me._SSTabRegistrera_ChangeAmount.Controls.Add(Me.lblResponsibilityDesk)
		Me._SSTabRegistrera_ChangeAmount.Controls.Add(Me.lblNameDesk)
		Me._SSTabRegistrera_ChangeAmount.Controls.Add(Me.lblAmountDesk)
		Me._SSTabRegistrera_ChangeAmount.Controls.Add(Me.lblTextDesk)
		Me._SSTabRegistrera_ChangeAmount.Controls.Add(Me.txtAnsvarChange)
		Me._SSTabRegistrera_ChangeAmount.Controls.Add(Me.txtNamnChange)
		Me._SSTabRegistrera_ChangeAmount.Controls.Add(Me.txtBeloppChange)
		Me._SSTabRegistrera_ChangeAmount.Controls.Add(Me.txtTextChange)
		Me._SSTabRegistrera_ChangeAmount.Location = New System.Drawing.Point(4, 22)
		Me._SSTabRegistrera_ChangeAmount.Name = "_SSTabRegistrera_ChangeAmount"
		Me._SSTabRegistrera_ChangeAmount.Size = New System.Drawing.Size(636, 265)
		Me._SSTabRegistrera_ChangeAmount.TabIndex = 5
		Me._SSTabRegistrera_ChangeAmount.Text = "Växelkassa"
		Me._SSTabRegistrera_ChangeAmount.UseVisualStyleBackColor = True
		'
		'lblResponsibilityDesk
		'
		Me.lblResponsibilityDesk.BackColor = System.Drawing.Color.Transparent
		Me.lblResponsibilityDesk.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblResponsibilityDesk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblResponsibilityDesk.Location = New System.Drawing.Point(12, 17)
		Me.lblResponsibilityDesk.Name = "lblResponsibilityDesk"
		Me.lblResponsibilityDesk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblResponsibilityDesk.Size = New System.Drawing.Size(105, 13)
		Me.lblResponsibilityDesk.TabIndex = 83
		Me.lblResponsibilityDesk.Text = "Ansvar"
		'
		'lblNameDesk
		'
		Me.lblNameDesk.BackColor = System.Drawing.Color.Transparent
		Me.lblNameDesk.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNameDesk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNameDesk.Location = New System.Drawing.Point(225, 17)
		Me.lblNameDesk.Name = "lblNameDesk"
		Me.lblNameDesk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNameDesk.Size = New System.Drawing.Size(69, 13)
		Me.lblNameDesk.TabIndex = 85
		Me.lblNameDesk.Text = "Namn"
		'
		'lblAmountDesk
		'
		Me.lblAmountDesk.BackColor = System.Drawing.Color.Transparent
		Me.lblAmountDesk.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAmountDesk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAmountDesk.Location = New System.Drawing.Point(12, 69)
		Me.lblAmountDesk.Name = "lblAmountDesk"
		Me.lblAmountDesk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAmountDesk.Size = New System.Drawing.Size(105, 13)
		Me.lblAmountDesk.TabIndex = 89
		Me.lblAmountDesk.Text = "Belopp"
		'
		'lblTextDesk
		'
		Me.lblTextDesk.BackColor = System.Drawing.Color.Transparent
		Me.lblTextDesk.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTextDesk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTextDesk.Location = New System.Drawing.Point(12, 43)
		Me.lblTextDesk.Name = "lblTextDesk"
		Me.lblTextDesk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTextDesk.Size = New System.Drawing.Size(105, 17)
		Me.lblTextDesk.TabIndex = 87
		Me.lblTextDesk.Text = "Text"
		'
		'txtAnsvarChange
		'
		Me.txtAnsvarChange.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtAnsvarChange, True)
		Me.txtAnsvarChange.BackColor = System.Drawing.SystemColors.Window
		Me.txtAnsvarChange.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnsvarChange.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtAnsvarChange, OPUS.UI.General.FieldType.String)
		Me.txtAnsvarChange.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnsvarChange.Location = New System.Drawing.Point(120, 14)
		Me.txtAnsvarChange.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtAnsvarChange, 0)
		Me.ErrorProvider.SetMinSize(Me.txtAnsvarChange, 0)
		Me.txtAnsvarChange.Name = "txtAnsvarChange"
		Me.txtAnsvarChange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnsvarChange.Size = New System.Drawing.Size(90, 20)
		Me.txtAnsvarChange.TabIndex = 84
		'
		'txtNamnChange
		'
		Me.txtNamnChange.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtNamnChange, True)
		Me.txtNamnChange.BackColor = System.Drawing.SystemColors.Window
		Me.txtNamnChange.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNamnChange.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtNamnChange, OPUS.UI.General.FieldType.String)
		Me.txtNamnChange.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNamnChange.Location = New System.Drawing.Point(290, 14)
		Me.txtNamnChange.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtNamnChange, 0)
		Me.ErrorProvider.SetMinSize(Me.txtNamnChange, 0)
		Me.txtNamnChange.Name = "txtNamnChange"
		Me.txtNamnChange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNamnChange.Size = New System.Drawing.Size(189, 20)
		Me.txtNamnChange.TabIndex = 86
		'
		'txtBeloppChange
		'
		Me.txtBeloppChange.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtBeloppChange, True)
		Me.txtBeloppChange.BackColor = System.Drawing.SystemColors.Window
		Me.txtBeloppChange.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtBeloppChange, OPUS.UI.General.FieldType.String)
		Me.txtBeloppChange.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBeloppChange.Location = New System.Drawing.Point(120, 66)
		Me.txtBeloppChange.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtBeloppChange, 0)
		Me.ErrorProvider.SetMinSize(Me.txtBeloppChange, 0)
		Me.txtBeloppChange.Name = "txtBeloppChange"
		Me.txtBeloppChange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBeloppChange.Size = New System.Drawing.Size(113, 20)
		Me.txtBeloppChange.TabIndex = 90
		Me.txtBeloppChange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtTextChange
		'
		Me.txtTextChange.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtTextChange, True)
		Me.txtTextChange.BackColor = System.Drawing.SystemColors.Window
		Me.txtTextChange.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtTextChange, OPUS.UI.General.FieldType.String)
		Me.txtTextChange.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTextChange.Location = New System.Drawing.Point(120, 40)
		Me.txtTextChange.MaxLength = 33
		Me.ErrorProvider.SetMaxSize(Me.txtTextChange, 0)
		Me.ErrorProvider.SetMinSize(Me.txtTextChange, 0)
		Me.txtTextChange.Name = "txtTextChange"
		Me.txtTextChange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTextChange.Size = New System.Drawing.Size(359, 20)
		Me.txtTextChange.TabIndex = 88
		'
		'ProgressBar1
		'
		Me.ProgressBar1.BackColor = System.Drawing.SystemColors.Control
		Me.ProgressBar1.Location = New System.Drawing.Point(8, 309)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(177, 23)
		Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.ProgressBar1.TabIndex = 89
		'
		'UltraCombo1
		'
		Me.UltraCombo1.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
		Appearance50.BackColor = System.Drawing.SystemColors.Window
		Appearance50.BorderColor = System.Drawing.SystemColors.InactiveCaption
		Me.UltraCombo1.DisplayLayout.Appearance = Appearance50
		Me.UltraCombo1.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Me.UltraCombo1.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
		Appearance51.BackColor = System.Drawing.SystemColors.ActiveBorder
		Appearance51.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance51.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
		Appearance51.BorderColor = System.Drawing.SystemColors.Window
		Me.UltraCombo1.DisplayLayout.GroupByBox.Appearance = Appearance51
		Appearance52.ForeColor = System.Drawing.SystemColors.GrayText
		Me.UltraCombo1.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance52
		Me.UltraCombo1.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
		Appearance53.BackColor = System.Drawing.SystemColors.ControlLightLight
		Appearance53.BackColor2 = System.Drawing.SystemColors.Control
		Appearance53.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance53.ForeColor = System.Drawing.SystemColors.GrayText
		Me.UltraCombo1.DisplayLayout.GroupByBox.PromptAppearance = Appearance53
		Me.UltraCombo1.DisplayLayout.MaxColScrollRegions = 1
		Me.UltraCombo1.DisplayLayout.MaxRowScrollRegions = 1
		Appearance54.BackColor = System.Drawing.SystemColors.Window
		Appearance54.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UltraCombo1.DisplayLayout.Override.ActiveCellAppearance = Appearance54
		Appearance55.BackColor = System.Drawing.SystemColors.Highlight
		Appearance55.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.UltraCombo1.DisplayLayout.Override.ActiveRowAppearance = Appearance55
		Me.UltraCombo1.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
		Me.UltraCombo1.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
		Me.UltraCombo1.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
		Me.UltraCombo1.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
		Me.UltraCombo1.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
		Appearance56.BackColor = System.Drawing.SystemColors.Window
		Me.UltraCombo1.DisplayLayout.Override.CardAreaAppearance = Appearance56
		Appearance57.BorderColor = System.Drawing.Color.Silver
		Appearance57.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
		Me.UltraCombo1.DisplayLayout.Override.CellAppearance = Appearance57
		Me.UltraCombo1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
		Me.UltraCombo1.DisplayLayout.Override.CellPadding = 0
		Me.UltraCombo1.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
		Appearance58.BackColor = System.Drawing.SystemColors.Control
		Appearance58.BackColor2 = System.Drawing.SystemColors.ControlDark
		Appearance58.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
		Appearance58.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
		Appearance58.BorderColor = System.Drawing.SystemColors.Window
		Me.UltraCombo1.DisplayLayout.Override.GroupByRowAppearance = Appearance58
		Appearance59.TextHAlignAsString = "Left"
		Me.UltraCombo1.DisplayLayout.Override.HeaderAppearance = Appearance59
		Me.UltraCombo1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
		Me.UltraCombo1.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
		Appearance60.BackColor = System.Drawing.SystemColors.Window
		Appearance60.BorderColor = System.Drawing.Color.Silver
		Me.UltraCombo1.DisplayLayout.Override.RowAppearance = Appearance60
		Me.UltraCombo1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
		Me.UltraCombo1.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.UltraCombo1.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
		Me.UltraCombo1.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
		Appearance61.BackColor = System.Drawing.SystemColors.ControlLight
		Me.UltraCombo1.DisplayLayout.Override.TemplateAddRowAppearance = Appearance61
		Me.UltraCombo1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
		Me.UltraCombo1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
		Me.UltraCombo1.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
		Me.UltraCombo1.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
		Me.UltraCombo1.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
		Me.UltraCombo1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.[Default]
		Me.UltraCombo1.DropDownStyle = Infragistics.Win.UltraWinGrid.UltraComboStyle.DropDownList
		Me.UltraCombo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.UltraCombo1.Location = New System.Drawing.Point(94, 182)
		Me.UltraCombo1.Name = "UltraCombo1"
		Me.UltraCombo1.Size = New System.Drawing.Size(289, 22)
		Me.UltraCombo1.TabIndex = 112
		Me.UltraCombo1.Visible = False
		'
		'OpusDateTimePickerNullable2
		'
		Me.OpusDateTimePickerNullable2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.OpusDateTimePickerNullable2.Location = New System.Drawing.Point(525, 62)
		Me.OpusDateTimePickerNullable2.Name = "OpusDateTimePickerNullable2"
		Me.OpusDateTimePickerNullable2.Size = New System.Drawing.Size(97, 20)
		Me.OpusDateTimePickerNullable2.TabIndex = 91
		Me.OpusDateTimePickerNullable2.Value = New Date(2009, 9, 1, 19, 18, 26, 201)
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(24, 62)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(65, 13)
		Me.Label2.TabIndex = 70
		Me.Label2.Text = "Ansvar"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(225, 62)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(50, 13)
		Me.Label3.TabIndex = 72
		Me.Label3.Text = "Namn"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(482, 62)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(41, 17)
		Me.Label4.TabIndex = 74
		Me.Label4.Text = "Datum"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(24, 182)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(65, 13)
		Me.Label5.TabIndex = 78
		Me.Label5.Text = "Konto"
		Me.Label5.Visible = False
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(24, 142)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(41, 13)
		Me.Label6.TabIndex = 81
		Me.Label6.Text = "Belopp"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.Color.Transparent
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(24, 102)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(33, 17)
		Me.Label7.TabIndex = 76
		Me.Label7.Text = "Text"
		'
		'TextBox1
		'
		Me.TextBox1.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.TextBox1, True)
		Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox1.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.TextBox1, OPUS.UI.General.FieldType.String)
		Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox1.Location = New System.Drawing.Point(93, 60)
		Me.TextBox1.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.TextBox1, 0)
		Me.ErrorProvider.SetMinSize(Me.TextBox1, 0)
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox1.Size = New System.Drawing.Size(90, 20)
		Me.TextBox1.TabIndex = 71
		'
		'TextBox2
		'
		Me.TextBox2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.TextBox2, True)
		Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox2.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.TextBox2, OPUS.UI.General.FieldType.String)
		Me.TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox2.Location = New System.Drawing.Point(287, 60)
		Me.TextBox2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.TextBox2, 0)
		Me.ErrorProvider.SetMinSize(Me.TextBox2, 0)
		Me.TextBox2.Name = "TextBox2"
		Me.TextBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox2.Size = New System.Drawing.Size(189, 20)
		Me.TextBox2.TabIndex = 73
		'
		'TextBox3
		'
		Me.TextBox3.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.TextBox3, True)
		Me.TextBox3.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.TextBox3, OPUS.UI.General.FieldType.String)
		Me.TextBox3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox3.Location = New System.Drawing.Point(93, 140)
		Me.TextBox3.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.TextBox3, 0)
		Me.ErrorProvider.SetMinSize(Me.TextBox3, 0)
		Me.TextBox3.Name = "TextBox3"
		Me.TextBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox3.Size = New System.Drawing.Size(113, 20)
		Me.TextBox3.TabIndex = 82
		Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'GroupBox1
		'
		Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox1.Controls.Add(Me.RadioButton1)
		Me.GroupBox1.Controls.Add(Me.RadioButton2)
		Me.GroupBox1.Controls.Add(Me.RadioButton3)
		Me.GroupBox1.Controls.Add(Me.RadioButton4)
		Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox1.Location = New System.Drawing.Point(15, 214)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox1.Size = New System.Drawing.Size(105, 137)
		Me.GroupBox1.TabIndex = 83
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Betalsätt"
		Me.GroupBox1.Visible = False
		'
		'RadioButton1
		'
		Me.RadioButton1.BackColor = System.Drawing.Color.Transparent
		Me.RadioButton1.Checked = True
		Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Default
		Me.RadioButton1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RadioButton1.Location = New System.Drawing.Point(16, 24)
		Me.RadioButton1.Name = "RadioButton1"
		Me.RadioButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RadioButton1.Size = New System.Drawing.Size(73, 22)
		Me.RadioButton1.TabIndex = 84
		Me.RadioButton1.TabStop = True
		Me.RadioButton1.Text = "Kontant"
		Me.RadioButton1.UseVisualStyleBackColor = False
		'
		'RadioButton2
		'
		Me.RadioButton2.BackColor = System.Drawing.Color.Transparent
		Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Default
		Me.RadioButton2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RadioButton2.Location = New System.Drawing.Point(16, 52)
		Me.RadioButton2.Name = "RadioButton2"
		Me.RadioButton2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RadioButton2.Size = New System.Drawing.Size(73, 22)
		Me.RadioButton2.TabIndex = 85
		Me.RadioButton2.TabStop = True
		Me.RadioButton2.Text = "Betalkort"
		Me.RadioButton2.UseVisualStyleBackColor = False
		'
		'RadioButton3
		'
		Me.RadioButton3.BackColor = System.Drawing.Color.Transparent
		Me.RadioButton3.Cursor = System.Windows.Forms.Cursors.Default
		Me.RadioButton3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RadioButton3.Location = New System.Drawing.Point(16, 80)
		Me.RadioButton3.Name = "RadioButton3"
		Me.RadioButton3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RadioButton3.Size = New System.Drawing.Size(65, 22)
		Me.RadioButton3.TabIndex = 86
		Me.RadioButton3.TabStop = True
		Me.RadioButton3.Text = "Postgiro"
		Me.RadioButton3.UseVisualStyleBackColor = False
		'
		'RadioButton4
		'
		Me.RadioButton4.BackColor = System.Drawing.Color.Transparent
		Me.RadioButton4.Cursor = System.Windows.Forms.Cursors.Default
		Me.RadioButton4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RadioButton4.Location = New System.Drawing.Point(16, 108)
		Me.RadioButton4.Name = "RadioButton4"
		Me.RadioButton4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RadioButton4.Size = New System.Drawing.Size(69, 26)
		Me.RadioButton4.TabIndex = 87
		Me.RadioButton4.TabStop = True
		Me.RadioButton4.Text = "Bankgiro"
		Me.RadioButton4.UseVisualStyleBackColor = False
		'
		'TextBox4
		'
		Me.TextBox4.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.TextBox4, True)
		Me.TextBox4.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.TextBox4, OPUS.UI.General.FieldType.String)
		Me.TextBox4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox4.Location = New System.Drawing.Point(93, 100)
		Me.TextBox4.MaxLength = 33
		Me.ErrorProvider.SetMaxSize(Me.TextBox4, 0)
		Me.ErrorProvider.SetMinSize(Me.TextBox4, 0)
		Me.TextBox4.Name = "TextBox4"
		Me.TextBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox4.Size = New System.Drawing.Size(289, 20)
		Me.TextBox4.TabIndex = 77
		'
		'frmRegistrera
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdStäng
		Me.ClientSize = New System.Drawing.Size(664, 341)
		Me.ControlBox = False
		Me.Controls.Add(Me.ProgressBar1)
		Me.Controls.Add(Me.cmdAvbryt)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.cmdStäng)
		Me.Controls.Add(Me.SSTabRegistrera)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(-20, 11)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRegistrera"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Registrera"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSTabRegistrera.ResumeLayout(False)
		Me._SSTabRegistrera_Purchase.ResumeLayout(False)
		Me._SSTabRegistrera_Purchase.PerformLayout()
		CType(Me.ultraComboKonto, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraBetalsättInköp.ResumeLayout(False)
		Me._SSTabRegistrera_OtherIncome.ResumeLayout(False)
		Me._SSTabRegistrera_OtherIncome.PerformLayout()
		CType(Me.ultraComboKontoKost, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTabRegistrera_DepositWithdrawal.ResumeLayout(False)
		Me._SSTabRegistrera_DepositWithdrawal.PerformLayout()
		CType(Me.ultraComboInt, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		Me._SSTabRegistrera_StartingAmount.ResumeLayout(False)
		Me._SSTabRegistrera_StartingAmount.PerformLayout()
		CType(Me.ultraComboKontoStart, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame2.ResumeLayout(False)
		Me._SSTabRegistrera_ChangeAmount.ResumeLayout(False)
		Me._SSTabRegistrera_ChangeAmount.PerformLayout()
		CType(Me.UltraCombo1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
End Namespace
