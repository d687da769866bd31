Namespace OPUS.Kassa
Partial Friend Class frmMain
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.mnuArkiv = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuAterimport = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSep = New System.Windows.Forms.ToolStripSeparator
		Me.mnuAvsluta = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuRegistrera = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuMakulering = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuFörsäljning = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuAvstämning = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuRapporter = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuAterutskrift = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuKvittojournal = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuSammandrag = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuAvstamning = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuRegistervård = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuOm = New System.Windows.Forms.ToolStripMenuItem
		Me.cmdExit = New OPUS.UI.General.OpusButton
		Me.cmdUtskrift = New OPUS.UI.General.OpusButton
		Me.Label5 = New System.Windows.Forms.Label
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
		Me.ChkBtnSell = New OPUS.UI.General.OpusCheckBox
		Me.FlowLayoutPanelButtons = New System.Windows.Forms.FlowLayoutPanel
		Me.ChkBtnBuy = New OPUS.UI.General.OpusCheckBox
		Me.ChkBtnTuning = New OPUS.UI.General.OpusCheckBox
		Me.ChkBtnDeposit = New OPUS.UI.General.OpusCheckBox
		Me.ChkBtnAccount = New OPUS.UI.General.OpusCheckBox
		Me.ChkBtnReceipt = New OPUS.UI.General.OpusCheckBox
		Me.ChkBtnTransID = New OPUS.UI.General.OpusCheckBox
		Me.ChkBtnOtherIncome = New OPUS.UI.General.OpusCheckBox
		Me.ChkBtnOtherExpenses = New OPUS.UI.General.OpusCheckBox
		Me.ChkBtnDepositWithdraw = New OPUS.UI.General.OpusCheckBox
		Me.ChkBtnStartingAmount = New OPUS.UI.General.OpusCheckBox
		Me.grpBoxDate = New System.Windows.Forms.GroupBox
		Me.SSDateComboTom = New OPUS.UI.General.OpusDateTimePickerNullable
		Me.SSDateComboFrom = New OPUS.UI.General.OpusDateTimePickerNullable
		Me.lblFromUntil = New System.Windows.Forms.Label
		Me.cmdUppdatera = New OPUS.UI.General.OpusButton
		Me.grpBoxName = New System.Windows.Forms.GroupBox
		Me.txtNamn = New System.Windows.Forms.TextBox
		Me.txtAnsvar = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.lblKstlAnsv = New System.Windows.Forms.Label
		Me.dgvJournal = New OPUS.UI.General.OpusDataGridView
		Me.txtPlus2 = New System.Windows.Forms.TextBox
		Me.txtMinus2 = New System.Windows.Forms.TextBox
		Me.lblSumma = New System.Windows.Forms.Label
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MainMenu1.SuspendLayout()
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FlowLayoutPanelButtons.SuspendLayout()
		Me.grpBoxDate.SuspendLayout()
		Me.grpBoxName.SuspendLayout()
		CType(Me.dgvJournal, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuArkiv, Me.mnuRegistrera, Me.mnuMakulering, Me.mnuAvstämning, Me.mnuRapporter, Me.mnuExport, Me.mnuRegistervård, Me.mnuOm})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(1004, 24)
		Me.MainMenu1.TabIndex = 19
		'
		'mnuArkiv
		'
		Me.mnuArkiv.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImport, Me.mnuAterimport, Me.mnuSep, Me.mnuAvsluta})
		Me.mnuArkiv.Name = "mnuArkiv"
		Me.mnuArkiv.Size = New System.Drawing.Size(46, 20)
		Me.mnuArkiv.Text = "&Arkiv"
		'
		'mnuImport
		'
		Me.mnuImport.Name = "mnuImport"
		Me.mnuImport.Size = New System.Drawing.Size(220, 22)
		Me.mnuImport.Text = "&Import"
		'
		'mnuAterimport
		'
		Me.mnuAterimport.Name = "mnuAterimport"
		Me.mnuAterimport.Size = New System.Drawing.Size(220, 22)
		Me.mnuAterimport.Text = "&Återskapa import från Opus"
		'
		'mnuSep
		'
		Me.mnuSep.Name = "mnuSep"
		Me.mnuSep.Size = New System.Drawing.Size(217, 6)
		'
		'mnuAvsluta
		'
		Me.mnuAvsluta.Name = "mnuAvsluta"
		Me.mnuAvsluta.Size = New System.Drawing.Size(220, 22)
		Me.mnuAvsluta.Text = "&Avsluta"
		'
		'mnuRegistrera
		'
		Me.mnuRegistrera.Name = "mnuRegistrera"
		Me.mnuRegistrera.Size = New System.Drawing.Size(71, 20)
		Me.mnuRegistrera.Text = "&Registrera"
		'
		'mnuMakulering
		'
		Me.mnuMakulering.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFörsäljning})
		Me.mnuMakulering.Name = "mnuMakulering"
		Me.mnuMakulering.Size = New System.Drawing.Size(68, 20)
		Me.mnuMakulering.Text = "&Makulera"
		'
		'mnuFörsäljning
		'
		Me.mnuFörsäljning.Name = "mnuFörsäljning"
		Me.mnuFörsäljning.Size = New System.Drawing.Size(132, 22)
		Me.mnuFörsäljning.Text = "&Försäljning"
		'
		'mnuAvstämning
		'
		Me.mnuAvstämning.Name = "mnuAvstämning"
		Me.mnuAvstämning.Size = New System.Drawing.Size(83, 20)
		Me.mnuAvstämning.Text = "Avst&ämning"
		'
		'mnuRapporter
		'
		Me.mnuRapporter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAterutskrift, Me.mnuKvittojournal, Me.mnuSammandrag, Me.mnuAvstamning})
		Me.mnuRapporter.Name = "mnuRapporter"
		Me.mnuRapporter.Size = New System.Drawing.Size(71, 20)
		Me.mnuRapporter.Text = "Ra&pporter"
		'
		'mnuAterutskrift
		'
		Me.mnuAterutskrift.Name = "mnuAterutskrift"
		Me.mnuAterutskrift.Size = New System.Drawing.Size(228, 22)
		Me.mnuAterutskrift.Text = "&Återutskift Bokföringsrapport"
		'
		'mnuKvittojournal
		'
		Me.mnuKvittojournal.Name = "mnuKvittojournal"
		Me.mnuKvittojournal.Size = New System.Drawing.Size(228, 22)
		Me.mnuKvittojournal.Text = "&Kvittojournal"
		'
		'mnuSammandrag
		'
		Me.mnuSammandrag.Name = "mnuSammandrag"
		Me.mnuSammandrag.Size = New System.Drawing.Size(228, 22)
		Me.mnuSammandrag.Text = "&Sammandrag, transaktioner"
		'
		'mnuAvstamning
		'
		Me.mnuAvstamning.Name = "mnuAvstamning"
		Me.mnuAvstamning.Size = New System.Drawing.Size(228, 22)
		Me.mnuAvstamning.Text = "&Avstämning"
		'
		'mnuExport
		'
		Me.mnuExport.Name = "mnuExport"
		Me.mnuExport.Size = New System.Drawing.Size(52, 20)
		Me.mnuExport.Text = "E&xport"
		'
		'mnuRegistervård
		'
		Me.mnuRegistervård.Name = "mnuRegistervård"
		Me.mnuRegistervård.Size = New System.Drawing.Size(84, 20)
		Me.mnuRegistervård.Text = "Register&vård"
		'
		'mnuOm
		'
		Me.mnuOm.Name = "mnuOm"
		Me.mnuOm.Size = New System.Drawing.Size(48, 20)
		Me.mnuOm.Text = "&Om..."
		'
		'cmdExit
		'
		Me.cmdExit.BackColor = System.Drawing.Color.Transparent
		Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdExit.DockingControl = Nothing
		Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.Location = New System.Drawing.Point(920, 532)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExit.Size = New System.Drawing.Size(73, 25)
		Me.cmdExit.TabIndex = 13
		Me.cmdExit.Text = "Av&sluta"
		Me.cmdExit.UseVisualStyleBackColor = False
		'
		'cmdUtskrift
		'
		Me.cmdUtskrift.BackColor = System.Drawing.Color.Transparent
		Me.cmdUtskrift.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUtskrift.DockingControl = Nothing
		Me.cmdUtskrift.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUtskrift.Location = New System.Drawing.Point(841, 532)
		Me.cmdUtskrift.Name = "cmdUtskrift"
		Me.cmdUtskrift.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUtskrift.Size = New System.Drawing.Size(73, 25)
		Me.cmdUtskrift.TabIndex = 12
		Me.cmdUtskrift.Text = "&Utskrift"
		Me.cmdUtskrift.UseVisualStyleBackColor = False
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(12, 463)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(50, 13)
		Me.Label5.TabIndex = 17
		Me.Label5.Text = "Urval:"
		'
		'Timer1
		'
		Me.Timer1.Interval = 1000
		'
		'ErrorProvider1
		'
		Me.ErrorProvider1.ContainerControl = Me
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Location = New System.Drawing.Point(15, 528)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(648, 25)
		Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.ProgressBar1.TabIndex = 22
		'
		'ChkBtnSell
		'
		Me.ChkBtnSell.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnSell.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnSell.DockingControl = Nothing
		Me.ChkBtnSell.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnSell.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnSell.Location = New System.Drawing.Point(3, 3)
		Me.ChkBtnSell.Name = "ChkBtnSell"
		Me.ChkBtnSell.Size = New System.Drawing.Size(103, 33)
		Me.ChkBtnSell.TabIndex = 23
		Me.ChkBtnSell.Text = "Försäljning"
		Me.ChkBtnSell.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnSell.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnSell.UseVisualStyleBackColor = True
		'
		'FlowLayoutPanelButtons
		'
		Me.FlowLayoutPanelButtons.BackColor = System.Drawing.Color.Transparent
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnSell)
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnBuy)
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnTuning)
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnDeposit)
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnAccount)
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnReceipt)
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnTransID)
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnOtherIncome)
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnOtherExpenses)
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnDepositWithdraw)
		Me.FlowLayoutPanelButtons.Controls.Add(Me.ChkBtnStartingAmount)
		Me.FlowLayoutPanelButtons.Location = New System.Drawing.Point(12, 486)
		Me.FlowLayoutPanelButtons.Name = "FlowLayoutPanelButtons"
		Me.FlowLayoutPanelButtons.Size = New System.Drawing.Size(1020, 40)
		Me.FlowLayoutPanelButtons.TabIndex = 24
		'
		'ChkBtnBuy
		'
		Me.ChkBtnBuy.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnBuy.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnBuy.DockingControl = Nothing
		Me.ChkBtnBuy.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnBuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnBuy.Location = New System.Drawing.Point(112, 3)
		Me.ChkBtnBuy.Name = "ChkBtnBuy"
		Me.ChkBtnBuy.Size = New System.Drawing.Size(103, 33)
		Me.ChkBtnBuy.TabIndex = 24
		Me.ChkBtnBuy.Text = "Inköp"
		Me.ChkBtnBuy.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnBuy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnBuy.UseVisualStyleBackColor = True
		'
		'ChkBtnTuning
		'
		Me.ChkBtnTuning.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnTuning.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnTuning.DockingControl = Nothing
		Me.ChkBtnTuning.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnTuning.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnTuning.Location = New System.Drawing.Point(221, 3)
		Me.ChkBtnTuning.Name = "ChkBtnTuning"
		Me.ChkBtnTuning.Size = New System.Drawing.Size(103, 33)
		Me.ChkBtnTuning.TabIndex = 25
		Me.ChkBtnTuning.Text = "Avstämning"
		Me.ChkBtnTuning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnTuning.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnTuning.UseVisualStyleBackColor = True
		'
		'ChkBtnDeposit
		'
		Me.ChkBtnDeposit.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnDeposit.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnDeposit.DockingControl = Nothing
		Me.ChkBtnDeposit.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnDeposit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnDeposit.Location = New System.Drawing.Point(330, 3)
		Me.ChkBtnDeposit.Name = "ChkBtnDeposit"
		Me.ChkBtnDeposit.Size = New System.Drawing.Size(103, 33)
		Me.ChkBtnDeposit.TabIndex = 26
		Me.ChkBtnDeposit.Text = "Insätt"
		Me.ChkBtnDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnDeposit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnDeposit.UseVisualStyleBackColor = True
		'
		'ChkBtnAccount
		'
		Me.ChkBtnAccount.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnAccount.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnAccount.DockingControl = Nothing
		Me.ChkBtnAccount.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnAccount.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnAccount.Location = New System.Drawing.Point(439, 3)
		Me.ChkBtnAccount.Name = "ChkBtnAccount"
		Me.ChkBtnAccount.Size = New System.Drawing.Size(103, 33)
		Me.ChkBtnAccount.TabIndex = 27
		Me.ChkBtnAccount.Text = "Konto"
		Me.ChkBtnAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnAccount.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnAccount.UseVisualStyleBackColor = True
		'
		'ChkBtnReceipt
		'
		Me.ChkBtnReceipt.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnReceipt.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnReceipt.DockingControl = Nothing
		Me.ChkBtnReceipt.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnReceipt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnReceipt.Location = New System.Drawing.Point(548, 3)
		Me.ChkBtnReceipt.Name = "ChkBtnReceipt"
		Me.ChkBtnReceipt.Size = New System.Drawing.Size(104, 33)
		Me.ChkBtnReceipt.TabIndex = 28
		Me.ChkBtnReceipt.Text = "Kvitto"
		Me.ChkBtnReceipt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnReceipt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnReceipt.UseVisualStyleBackColor = True
		'
		'ChkBtnTransID
		'
		Me.ChkBtnTransID.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnTransID.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnTransID.DockingControl = Nothing
		Me.ChkBtnTransID.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnTransID.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnTransID.Location = New System.Drawing.Point(658, 3)
		Me.ChkBtnTransID.Name = "ChkBtnTransID"
		Me.ChkBtnTransID.Size = New System.Drawing.Size(104, 33)
		Me.ChkBtnTransID.TabIndex = 29
		Me.ChkBtnTransID.Text = "ÖverföringsID"
		Me.ChkBtnTransID.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnTransID.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnTransID.UseVisualStyleBackColor = True
		'
		'ChkBtnOtherIncome
		'
		Me.ChkBtnOtherIncome.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnOtherIncome.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnOtherIncome.DockingControl = Nothing
		Me.ChkBtnOtherIncome.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnOtherIncome.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnOtherIncome.Location = New System.Drawing.Point(768, 3)
		Me.ChkBtnOtherIncome.Name = "ChkBtnOtherIncome"
		Me.ChkBtnOtherIncome.Size = New System.Drawing.Size(104, 33)
		Me.ChkBtnOtherIncome.TabIndex = 30
		Me.ChkBtnOtherIncome.Text = "Övr intäkter"
		Me.ChkBtnOtherIncome.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnOtherIncome.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnOtherIncome.UseVisualStyleBackColor = True
		'
		'ChkBtnOtherExpenses
		'
		Me.ChkBtnOtherExpenses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ChkBtnOtherExpenses.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnOtherExpenses.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnOtherExpenses.DockingControl = Nothing
		Me.ChkBtnOtherExpenses.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnOtherExpenses.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnOtherExpenses.Location = New System.Drawing.Point(878, 3)
		Me.ChkBtnOtherExpenses.Name = "ChkBtnOtherExpenses"
		Me.ChkBtnOtherExpenses.Size = New System.Drawing.Size(104, 33)
		Me.ChkBtnOtherExpenses.TabIndex = 31
		Me.ChkBtnOtherExpenses.Text = "Övr kostander"
		Me.ChkBtnOtherExpenses.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnOtherExpenses.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnOtherExpenses.UseVisualStyleBackColor = True
		'
		'ChkBtnDepositWithdraw
		'
		Me.ChkBtnDepositWithdraw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ChkBtnDepositWithdraw.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnDepositWithdraw.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnDepositWithdraw.DockingControl = Nothing
		Me.ChkBtnDepositWithdraw.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnDepositWithdraw.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnDepositWithdraw.Location = New System.Drawing.Point(3, 42)
		Me.ChkBtnDepositWithdraw.Name = "ChkBtnDepositWithdraw"
		Me.ChkBtnDepositWithdraw.Size = New System.Drawing.Size(110, 33)
		Me.ChkBtnDepositWithdraw.TabIndex = 32
		Me.ChkBtnDepositWithdraw.Text = "Insättning/Uttag"
		Me.ChkBtnDepositWithdraw.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnDepositWithdraw.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnDepositWithdraw.UseVisualStyleBackColor = True
		'
		'ChkBtnStartingAmount
		'
		Me.ChkBtnStartingAmount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ChkBtnStartingAmount.Appearance = System.Windows.Forms.Appearance.Button
		Me.ChkBtnStartingAmount.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnStartingAmount.DockingControl = Nothing
		Me.ChkBtnStartingAmount.Image = My.Resources.Resources.ZoomHS_trans_
		Me.ChkBtnStartingAmount.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ChkBtnStartingAmount.Location = New System.Drawing.Point(119, 42)
		Me.ChkBtnStartingAmount.Name = "ChkBtnStartingAmount"
		Me.ChkBtnStartingAmount.Size = New System.Drawing.Size(110, 33)
		Me.ChkBtnStartingAmount.TabIndex = 33
		Me.ChkBtnStartingAmount.Text = "Ingående saldo"
		Me.ChkBtnStartingAmount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ChkBtnStartingAmount.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ChkBtnStartingAmount.UseVisualStyleBackColor = True
		'
		'grpBoxDate
		'
		Me.grpBoxDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grpBoxDate.BackColor = System.Drawing.Color.Transparent
		Me.grpBoxDate.Controls.Add(Me.cmdUppdatera)
		Me.grpBoxDate.Controls.Add(Me.SSDateComboTom)
		Me.grpBoxDate.Controls.Add(Me.SSDateComboFrom)
		Me.grpBoxDate.Controls.Add(Me.lblFromUntil)
		Me.grpBoxDate.Location = New System.Drawing.Point(595, 27)
		Me.grpBoxDate.Name = "grpBoxDate"
		Me.grpBoxDate.Size = New System.Drawing.Size(409, 42)
		Me.grpBoxDate.TabIndex = 25
		Me.grpBoxDate.TabStop = False
		'
		'SSDateComboTom
		'
		Me.SSDateComboTom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.SSDateComboTom.Location = New System.Drawing.Point(192, 15)
		Me.SSDateComboTom.Name = "SSDateComboTom"
		Me.SSDateComboTom.Size = New System.Drawing.Size(97, 20)
		Me.SSDateComboTom.TabIndex = 25
		Me.SSDateComboTom.Value = New Date(2009, 9, 1, 19, 18, 26, 201)
		'
		'SSDateComboFrom
		'
		Me.SSDateComboFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.SSDateComboFrom.Location = New System.Drawing.Point(84, 15)
		Me.SSDateComboFrom.Name = "SSDateComboFrom"
		Me.SSDateComboFrom.Size = New System.Drawing.Size(97, 20)
		Me.SSDateComboFrom.TabIndex = 24
		Me.SSDateComboFrom.Value = New Date(2009, 9, 1, 19, 18, 26, 201)
		'
		'lblFromUntil
		'
		Me.lblFromUntil.AutoSize = True
		Me.lblFromUntil.BackColor = System.Drawing.Color.Transparent
		Me.lblFromUntil.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFromUntil.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFromUntil.Location = New System.Drawing.Point(6, 20)
		Me.lblFromUntil.Name = "lblFromUntil"
		Me.lblFromUntil.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFromUntil.Size = New System.Drawing.Size(72, 13)
		Me.lblFromUntil.TabIndex = 22
		Me.lblFromUntil.Text = "Fr o m - T o m"
		'
		'cmdUppdatera
		'
		Me.cmdUppdatera.BackColor = System.Drawing.Color.Transparent
		Me.cmdUppdatera.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUppdatera.DockingControl = Nothing
		Me.cmdUppdatera.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUppdatera.Location = New System.Drawing.Point(324, 15)
		Me.cmdUppdatera.Name = "cmdUppdatera"
		Me.cmdUppdatera.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUppdatera.Size = New System.Drawing.Size(73, 20)
		Me.cmdUppdatera.TabIndex = 31
		Me.cmdUppdatera.Text = "Välj"
		Me.cmdUppdatera.UseVisualStyleBackColor = False
		'
		'grpBoxName
		'
		Me.grpBoxName.BackColor = System.Drawing.Color.Transparent
		Me.grpBoxName.Controls.Add(Me.txtNamn)
		Me.grpBoxName.Controls.Add(Me.txtAnsvar)
		Me.grpBoxName.Controls.Add(Me.Label3)
		Me.grpBoxName.Controls.Add(Me.lblKstlAnsv)
		Me.grpBoxName.Location = New System.Drawing.Point(15, 27)
		Me.grpBoxName.Name = "grpBoxName"
		Me.grpBoxName.Size = New System.Drawing.Size(574, 42)
		Me.grpBoxName.TabIndex = 26
		Me.grpBoxName.TabStop = False
		'
		'txtNamn
		'
		Me.txtNamn.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtNamn, True)
		Me.txtNamn.BackColor = System.Drawing.SystemColors.Window
		Me.txtNamn.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNamn.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtNamn, OPUS.UI.General.FieldType.String)
		Me.txtNamn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNamn.Location = New System.Drawing.Point(388, 15)
		Me.txtNamn.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtNamn, 0)
		Me.ErrorProvider.SetMinSize(Me.txtNamn, 0)
		Me.txtNamn.Name = "txtNamn"
		Me.txtNamn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNamn.Size = New System.Drawing.Size(180, 20)
		Me.txtNamn.TabIndex = 7
		Me.txtNamn.TabStop = False
		'
		'txtAnsvar
		'
		Me.txtAnsvar.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtAnsvar, True)
		Me.txtAnsvar.BackColor = System.Drawing.SystemColors.Window
		Me.txtAnsvar.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnsvar.Enabled = False
		Me.ErrorProvider.SetFieldType(Me.txtAnsvar, OPUS.UI.General.FieldType.String)
		Me.txtAnsvar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnsvar.Location = New System.Drawing.Point(116, 15)
		Me.txtAnsvar.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtAnsvar, 0)
		Me.ErrorProvider.SetMinSize(Me.txtAnsvar, 0)
		Me.txtAnsvar.Name = "txtAnsvar"
		Me.txtAnsvar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnsvar.Size = New System.Drawing.Size(180, 20)
		Me.txtAnsvar.TabIndex = 5
		Me.txtAnsvar.TabStop = False
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(316, 20)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(35, 13)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "Namn"
		'
		'lblKstlAnsv
		'
		Me.lblKstlAnsv.AutoSize = True
		Me.lblKstlAnsv.BackColor = System.Drawing.Color.Transparent
		Me.lblKstlAnsv.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKstlAnsv.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKstlAnsv.Location = New System.Drawing.Point(16, 20)
		Me.lblKstlAnsv.Name = "lblKstlAnsv"
		Me.lblKstlAnsv.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKstlAnsv.Size = New System.Drawing.Size(40, 13)
		Me.lblKstlAnsv.TabIndex = 4
		Me.lblKstlAnsv.Text = "Ansvar"
		'
		'dgvJournal
		'
		Me.dgvJournal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.dgvJournal.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
		Me.dgvJournal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.dgvJournal.DefaultCellStyle = DataGridViewCellStyle2
		Me.dgvJournal.Location = New System.Drawing.Point(15, 75)
		Me.dgvJournal.Name = "dgvJournal"
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.dgvJournal.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
		Me.dgvJournal.Size = New System.Drawing.Size(977, 379)
		Me.dgvJournal.TabIndex = 27
		'
		'txtPlus2
		'
		Me.txtPlus2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtPlus2, True)
		Me.txtPlus2.BackColor = System.Drawing.SystemColors.Window
		Me.txtPlus2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtPlus2, OPUS.UI.General.FieldType.String)
		Me.txtPlus2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlus2.Location = New System.Drawing.Point(850, 460)
		Me.txtPlus2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtPlus2, 0)
		Me.ErrorProvider.SetMinSize(Me.txtPlus2, 0)
		Me.txtPlus2.Name = "txtPlus2"
		Me.txtPlus2.ReadOnly = True
		Me.txtPlus2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPlus2.Size = New System.Drawing.Size(69, 20)
		Me.txtPlus2.TabIndex = 29
		Me.txtPlus2.TabStop = False
		Me.txtPlus2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtMinus2
		'
		Me.txtMinus2.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtMinus2, True)
		Me.txtMinus2.BackColor = System.Drawing.SystemColors.Window
		Me.txtMinus2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtMinus2, OPUS.UI.General.FieldType.String)
		Me.txtMinus2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMinus2.Location = New System.Drawing.Point(924, 460)
		Me.txtMinus2.MaxLength = 0
		Me.ErrorProvider.SetMaxSize(Me.txtMinus2, 0)
		Me.ErrorProvider.SetMinSize(Me.txtMinus2, 0)
		Me.txtMinus2.Name = "txtMinus2"
		Me.txtMinus2.ReadOnly = True
		Me.txtMinus2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMinus2.Size = New System.Drawing.Size(69, 20)
		Me.txtMinus2.TabIndex = 30
		Me.txtMinus2.TabStop = False
		Me.txtMinus2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblSumma
		'
		Me.lblSumma.BackColor = System.Drawing.Color.Transparent
		Me.lblSumma.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSumma.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSumma.Location = New System.Drawing.Point(802, 464)
		Me.lblSumma.Name = "lblSumma"
		Me.lblSumma.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSumma.Size = New System.Drawing.Size(50, 13)
		Me.lblSumma.TabIndex = 28
		Me.lblSumma.Text = "Summa"
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoSize = True
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdExit
		Me.ClientSize = New System.Drawing.Size(1004, 560)
		Me.Controls.Add(Me.txtPlus2)
		Me.Controls.Add(Me.txtMinus2)
		Me.Controls.Add(Me.lblSumma)
		Me.Controls.Add(Me.dgvJournal)
		Me.Controls.Add(Me.grpBoxName)
		Me.Controls.Add(Me.grpBoxDate)
		Me.Controls.Add(Me.FlowLayoutPanelButtons)
		Me.Controls.Add(Me.ProgressBar1)
		Me.Controls.Add(Me.cmdExit)
		Me.Controls.Add(Me.cmdUtskrift)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(11, 30)
		Me.Name = "frmMain"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "OPUS Ekonomi"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FlowLayoutPanelButtons.ResumeLayout(False)
		Me.grpBoxDate.ResumeLayout(False)
		Me.grpBoxDate.PerformLayout()
		Me.grpBoxName.ResumeLayout(False)
		Me.grpBoxName.PerformLayout()
		CType(Me.dgvJournal, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
End Namespace
