Partial Class frm_StatusAjour
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_StatusAjour))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtRegDato2 = New System.Windows.Forms.TextBox()
        Me.Picture1 = New System.Windows.Forms.Panel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cboMappe = New System.Windows.Forms.ComboBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Frame7 = New System.Windows.Forms.GroupBox()
        Me.OpusDateTimePicker1 = New OPUS.UI.General.OpusDateTimePicker()
        Me.cboPR = New System.Windows.Forms.ComboBox()
        Me.cboKlinikk = New System.Windows.Forms.ComboBox()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.cboBehGruppe = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.txtPostSted = New System.Windows.Forms.TextBox()
        Me.txtAdr2 = New System.Windows.Forms.TextBox()
        Me.txtPersnr = New System.Windows.Forms.TextBox()
        Me.txtFdato = New System.Windows.Forms.TextBox()
        Me.txtPostnr = New System.Windows.Forms.TextBox()
        Me.txtAdr1 = New System.Windows.Forms.TextBox()
        Me.txtENavn = New System.Windows.Forms.TextBox()
        Me.txtPasNr = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Frame5 = New System.Windows.Forms.GroupBox()
        Me.txtStatusFreeTextt = New OPUS.UI.General.OpusTextBox()
        Me.cboUGruppe3 = New System.Windows.Forms.ComboBox()
        Me.cboUGruppe2 = New System.Windows.Forms.ComboBox()
        Me.cmdBehGrupper = New System.Windows.Forms.Button()
        Me.cboHGruppe = New System.Windows.Forms.ComboBox()
        Me.cboUGruppe = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.cboAnsBehUtvalg = New System.Windows.Forms.ComboBox()
        Me.cboAnsBeh = New OPUS.UI.General.OpusComboBoxWithHorizontalScroll()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.cboBehUtvalg = New System.Windows.Forms.ComboBox()
        Me.cboBeh = New OPUS.UI.General.OpusComboBoxWithHorizontalScroll()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.grpQueueDate = New System.Windows.Forms.GroupBox()
        Me.dtpQueueDate = New System.Windows.Forms.DateTimePicker()
        Me.cmdRegret = New System.Windows.Forms.Button()
        Me.cmdTimeBok = New System.Windows.Forms.Button()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.SS2 = New OPUS.UI.General.OpusDataGridView()
        Me.SS = New OPUS.UI.General.OpusDataGridView()
        Me.lnkKPID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Clinic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RegDato = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WGID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BehBID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AnsBID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HGrp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UGrp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UGrp2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UGrp3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusFreeText = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QueueDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NAvtale = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NRecall = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.KID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PermissionProvider = New OPUS.UI.General.PermissionProvider()
        Me.mnuRightClick = New OPUS.UI.General.OpusContextMenu()
        Me.mnuChange = New System.Windows.Forms.MenuItem()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Klinikk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusFreeText2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.QueueDate2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NAvtale2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SS2_PID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SS2_KID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Picture1.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.grpQueueDate.SuspendLayout()
        CType(Me.SS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtRegDato2
        '
        Me.txtRegDato2.AcceptsReturn = True
        Me.txtRegDato2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtRegDato2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRegDato2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRegDato2.Location = New System.Drawing.Point(656, 8)
        Me.txtRegDato2.MaxLength = 0
        Me.txtRegDato2.Name = "txtRegDato2"
        Me.txtRegDato2.ReadOnly = True
        Me.txtRegDato2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRegDato2.Size = New System.Drawing.Size(65, 20)
        Me.txtRegDato2.TabIndex = 56
        Me.txtRegDato2.Visible = False
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Controls.Add(Me.cmdClose)
        Me.Picture1.Controls.Add(Me.cmdPrint)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 565)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(1077, 27)
        Me.Picture1.TabIndex = 52
        Me.Picture1.TabStop = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(971, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 21)
        Me.cmdClose.TabIndex = 54
        Me.cmdClose.Text = "&Lukk"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(883, 3)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(81, 21)
        Me.cmdPrint.TabIndex = 53
        Me.cmdPrint.Text = "&Utskrift"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cboMappe
        '
        Me.cboMappe.BackColor = System.Drawing.SystemColors.Window
        Me.cboMappe.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMappe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMappe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMappe.Location = New System.Drawing.Point(440, 4)
        Me.cboMappe.Name = "cboMappe"
        Me.cboMappe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMappe.Size = New System.Drawing.Size(141, 21)
        Me.cboMappe.TabIndex = 14
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Frame7
        '
        Me.Frame7.BackColor = System.Drawing.SystemColors.Control
        Me.Frame7.Controls.Add(Me.OpusDateTimePicker1)
        Me.Frame7.Controls.Add(Me.cboPR)
        Me.Frame7.Controls.Add(Me.cboKlinikk)
        Me.Frame7.Controls.Add(Me.cboStatus)
        Me.Frame7.Controls.Add(Me.cboBehGruppe)
        Me.Frame7.Controls.Add(Me.Label10)
        Me.Frame7.Controls.Add(Me.Label11)
        Me.Frame7.Controls.Add(Me.Label12)
        Me.Frame7.Controls.Add(Me.Label13)
        Me.Frame7.Controls.Add(Me.Label14)
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Location = New System.Drawing.Point(12, 120)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame7.Size = New System.Drawing.Size(210, 81)
        Me.Frame7.TabIndex = 37
        Me.Frame7.TabStop = False
        '
        'OpusDateTimePicker1
        '
        Me.OpusDateTimePicker1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.OpusDateTimePicker1.Location = New System.Drawing.Point(123, 21)
        Me.OpusDateTimePicker1.Name = "OpusDateTimePicker1"
        Me.OpusDateTimePicker1.Size = New System.Drawing.Size(76, 20)
        Me.OpusDateTimePicker1.TabIndex = 47
        '
        'cboPR
        '
        Me.cboPR.BackColor = System.Drawing.SystemColors.Window
        Me.cboPR.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPR.Location = New System.Drawing.Point(8, 20)
        Me.cboPR.Name = "cboPR"
        Me.cboPR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPR.Size = New System.Drawing.Size(37, 21)
        Me.cboPR.TabIndex = 41
        '
        'cboKlinikk
        '
        Me.cboKlinikk.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlinikk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlinikk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKlinikk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlinikk.Location = New System.Drawing.Point(44, 20)
        Me.cboKlinikk.Name = "cboKlinikk"
        Me.cboKlinikk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlinikk.Size = New System.Drawing.Size(73, 21)
        Me.cboKlinikk.TabIndex = 40
        '
        'cboStatus
        '
        Me.cboStatus.BackColor = System.Drawing.SystemColors.Window
        Me.cboStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboStatus.Location = New System.Drawing.Point(8, 52)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboStatus.Size = New System.Drawing.Size(101, 21)
        Me.cboStatus.TabIndex = 39
        '
        'cboBehGruppe
        '
        Me.cboBehGruppe.BackColor = System.Drawing.SystemColors.Window
        Me.cboBehGruppe.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBehGruppe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBehGruppe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBehGruppe.Location = New System.Drawing.Point(108, 52)
        Me.cboBehGruppe.Name = "cboBehGruppe"
        Me.cboBehGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBehGruppe.Size = New System.Drawing.Size(91, 21)
        Me.cboBehGruppe.TabIndex = 38
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(12, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "Pri"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(52, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(65, 13)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "Klinikk"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(41, 17)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "Status"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(120, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(79, 13)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "Reg.dato"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(112, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(87, 17)
        Me.Label14.TabIndex = 42
        Me.Label14.Text = "Beh. gruppe"
        '
        'txtID
        '
        Me.txtID.AcceptsReturn = True
        Me.txtID.BackColor = System.Drawing.SystemColors.Window
        Me.txtID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtID.Location = New System.Drawing.Point(728, 8)
        Me.txtID.MaxLength = 0
        Me.txtID.Name = "txtID"
        Me.txtID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtID.Size = New System.Drawing.Size(33, 20)
        Me.txtID.TabIndex = 35
        Me.txtID.Text = "0"
        Me.txtID.Visible = False
        '
        'txtPostSted
        '
        Me.txtPostSted.AcceptsReturn = True
        Me.txtPostSted.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPostSted.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPostSted.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPostSted.Location = New System.Drawing.Point(144, 84)
        Me.txtPostSted.MaxLength = 0
        Me.txtPostSted.Name = "txtPostSted"
        Me.txtPostSted.ReadOnly = True
        Me.txtPostSted.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPostSted.Size = New System.Drawing.Size(209, 20)
        Me.txtPostSted.TabIndex = 13
        '
        'txtAdr2
        '
        Me.txtAdr2.AcceptsReturn = True
        Me.txtAdr2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAdr2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdr2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdr2.Location = New System.Drawing.Point(96, 64)
        Me.txtAdr2.MaxLength = 0
        Me.txtAdr2.Name = "txtAdr2"
        Me.txtAdr2.ReadOnly = True
        Me.txtAdr2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdr2.Size = New System.Drawing.Size(257, 20)
        Me.txtAdr2.TabIndex = 10
        '
        'txtPersnr
        '
        Me.txtPersnr.AcceptsReturn = True
        Me.txtPersnr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPersnr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPersnr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPersnr.Location = New System.Drawing.Point(292, 4)
        Me.txtPersnr.MaxLength = 0
        Me.txtPersnr.Name = "txtPersnr"
        Me.txtPersnr.ReadOnly = True
        Me.txtPersnr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPersnr.Size = New System.Drawing.Size(61, 20)
        Me.txtPersnr.TabIndex = 4
        '
        'txtFdato
        '
        Me.txtFdato.AcceptsReturn = True
        Me.txtFdato.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFdato.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFdato.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFdato.Location = New System.Drawing.Point(232, 4)
        Me.txtFdato.MaxLength = 0
        Me.txtFdato.Name = "txtFdato"
        Me.txtFdato.ReadOnly = True
        Me.txtFdato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFdato.Size = New System.Drawing.Size(61, 20)
        Me.txtFdato.TabIndex = 3
        '
        'txtPostnr
        '
        Me.txtPostnr.AcceptsReturn = True
        Me.txtPostnr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPostnr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPostnr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPostnr.Location = New System.Drawing.Point(96, 84)
        Me.txtPostnr.MaxLength = 0
        Me.txtPostnr.Name = "txtPostnr"
        Me.txtPostnr.ReadOnly = True
        Me.txtPostnr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPostnr.Size = New System.Drawing.Size(49, 20)
        Me.txtPostnr.TabIndex = 12
        '
        'txtAdr1
        '
        Me.txtAdr1.AcceptsReturn = True
        Me.txtAdr1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAdr1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAdr1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAdr1.Location = New System.Drawing.Point(96, 44)
        Me.txtAdr1.MaxLength = 0
        Me.txtAdr1.Name = "txtAdr1"
        Me.txtAdr1.ReadOnly = True
        Me.txtAdr1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAdr1.Size = New System.Drawing.Size(257, 20)
        Me.txtAdr1.TabIndex = 8
        '
        'txtENavn
        '
        Me.txtENavn.AcceptsReturn = True
        Me.txtENavn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtENavn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtENavn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtENavn.Location = New System.Drawing.Point(96, 24)
        Me.txtENavn.MaxLength = 0
        Me.txtENavn.Name = "txtENavn"
        Me.txtENavn.ReadOnly = True
        Me.txtENavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtENavn.Size = New System.Drawing.Size(257, 20)
        Me.txtENavn.TabIndex = 6
        '
        'txtPasNr
        '
        Me.txtPasNr.AcceptsReturn = True
        Me.txtPasNr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPasNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPasNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPasNr.Location = New System.Drawing.Point(96, 4)
        Me.txtPasNr.MaxLength = 0
        Me.txtPasNr.Name = "txtPasNr"
        Me.txtPasNr.ReadOnly = True
        Me.txtPasNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPasNr.Size = New System.Drawing.Size(49, 20)
        Me.txtPasNr.TabIndex = 1
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Frame5)
        Me.Frame1.Controls.Add(Me.Frame4)
        Me.Frame1.Controls.Add(Me.Frame2)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 104)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(959, 105)
        Me.Frame1.TabIndex = 31
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Registrering"
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.txtStatusFreeTextt)
        Me.Frame5.Controls.Add(Me.cboUGruppe3)
        Me.Frame5.Controls.Add(Me.cboUGruppe2)
        Me.Frame5.Controls.Add(Me.cmdBehGrupper)
        Me.Frame5.Controls.Add(Me.cboHGruppe)
        Me.Frame5.Controls.Add(Me.cboUGruppe)
        Me.Frame5.Controls.Add(Me.Label20)
        Me.Frame5.Controls.Add(Me.Label19)
        Me.Frame5.Controls.Add(Me.Label16)
        Me.Frame5.Controls.Add(Me.Label15)
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(605, 16)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(345, 81)
        Me.Frame5.TabIndex = 34
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Behandling"
        '
        'txtStatusFreeTextt
        '
        Me.txtStatusFreeTextt.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtStatusFreeTextt.Location = New System.Drawing.Point(260, 52)
        Me.txtStatusFreeTextt.MaxLength = 4000
        Me.txtStatusFreeTextt.Name = "txtStatusFreeTextt"
        Me.txtStatusFreeTextt.Size = New System.Drawing.Size(78, 20)
        Me.txtStatusFreeTextt.TabIndex = 62
        Me.txtStatusFreeTextt.Visible = False
        '
        'cboUGruppe3
        '
        Me.cboUGruppe3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUGruppe3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUGruppe3.BackColor = System.Drawing.SystemColors.Window
        Me.cboUGruppe3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUGruppe3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUGruppe3.Location = New System.Drawing.Point(260, 52)
        Me.cboUGruppe3.Name = "cboUGruppe3"
        Me.cboUGruppe3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUGruppe3.Size = New System.Drawing.Size(78, 21)
        Me.cboUGruppe3.TabIndex = 60
        '
        'cboUGruppe2
        '
        Me.cboUGruppe2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUGruppe2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUGruppe2.BackColor = System.Drawing.SystemColors.Window
        Me.cboUGruppe2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUGruppe2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUGruppe2.Location = New System.Drawing.Point(176, 52)
        Me.cboUGruppe2.Name = "cboUGruppe2"
        Me.cboUGruppe2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUGruppe2.Size = New System.Drawing.Size(78, 21)
        Me.cboUGruppe2.TabIndex = 58
        '
        'cmdBehGrupper
        '
        Me.cmdBehGrupper.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBehGrupper.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBehGrupper.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBehGrupper.Location = New System.Drawing.Point(251, 8)
        Me.cmdBehGrupper.Name = "cmdBehGrupper"
        Me.cmdBehGrupper.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBehGrupper.Size = New System.Drawing.Size(81, 21)
        Me.cmdBehGrupper.TabIndex = 36
        Me.cmdBehGrupper.Text = "Endre &Grupper"
        Me.cmdBehGrupper.UseVisualStyleBackColor = False
        Me.cmdBehGrupper.Visible = False
        '
        'cboHGruppe
        '
        Me.cboHGruppe.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboHGruppe.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHGruppe.BackColor = System.Drawing.SystemColors.Window
        Me.cboHGruppe.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboHGruppe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHGruppe.Location = New System.Drawing.Point(8, 52)
        Me.cboHGruppe.Name = "cboHGruppe"
        Me.cboHGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboHGruppe.Size = New System.Drawing.Size(78, 21)
        Me.cboHGruppe.TabIndex = 26
        '
        'cboUGruppe
        '
        Me.cboUGruppe.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUGruppe.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUGruppe.BackColor = System.Drawing.SystemColors.Window
        Me.cboUGruppe.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUGruppe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUGruppe.Location = New System.Drawing.Point(92, 52)
        Me.cboUGruppe.Name = "cboUGruppe"
        Me.cboUGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUGruppe.Size = New System.Drawing.Size(78, 21)
        Me.cboUGruppe.TabIndex = 28
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(260, 32)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(81, 17)
        Me.Label20.TabIndex = 61
        Me.Label20.Text = "Undergruppe 3"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(176, 32)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(81, 17)
        Me.Label19.TabIndex = 59
        Me.Label19.Text = "Undergruppe 2"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 32)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(78, 17)
        Me.Label16.TabIndex = 25
        Me.Label16.Text = "Hovedgruppe"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(92, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(81, 17)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "Undergruppe"
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.cboAnsBehUtvalg)
        Me.Frame4.Controls.Add(Me.cboAnsBeh)
        Me.Frame4.Controls.Add(Me.Label18)
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(414, 16)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(185, 81)
        Me.Frame4.TabIndex = 33
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Ansvarlig behandler"
        '
        'cboAnsBehUtvalg
        '
        Me.cboAnsBehUtvalg.BackColor = System.Drawing.SystemColors.Window
        Me.cboAnsBehUtvalg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAnsBehUtvalg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnsBehUtvalg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAnsBehUtvalg.Location = New System.Drawing.Point(48, 20)
        Me.cboAnsBehUtvalg.Name = "cboAnsBehUtvalg"
        Me.cboAnsBehUtvalg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAnsBehUtvalg.Size = New System.Drawing.Size(125, 21)
        Me.cboAnsBehUtvalg.TabIndex = 23
        Me.cboAnsBehUtvalg.Visible = False
        '
        'cboAnsBeh
        '
        Me.cboAnsBeh.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAnsBeh.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAnsBeh.BackColor = System.Drawing.SystemColors.Window
        Me.cboAnsBeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAnsBeh.DropDownWidth = 300
        Me.cboAnsBeh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAnsBeh.IntegralHeight = False
        Me.cboAnsBeh.Location = New System.Drawing.Point(8, 52)
        Me.cboAnsBeh.Name = "cboAnsBeh"
        Me.cboAnsBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAnsBeh.Size = New System.Drawing.Size(165, 21)
        Me.cboAnsBeh.TabIndex = 24
        Me.cboAnsBeh.Text = "cboAnsBeh"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.Control
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(49, 17)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "Gruppe"
        Me.Label18.Visible = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.cboBehUtvalg)
        Me.Frame2.Controls.Add(Me.cboBeh)
        Me.Frame2.Controls.Add(Me.Label17)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(220, 16)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(188, 81)
        Me.Frame2.TabIndex = 32
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Behandler"
        '
        'cboBehUtvalg
        '
        Me.cboBehUtvalg.BackColor = System.Drawing.SystemColors.Window
        Me.cboBehUtvalg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBehUtvalg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBehUtvalg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBehUtvalg.Location = New System.Drawing.Point(48, 20)
        Me.cboBehUtvalg.Name = "cboBehUtvalg"
        Me.cboBehUtvalg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBehUtvalg.Size = New System.Drawing.Size(127, 21)
        Me.cboBehUtvalg.TabIndex = 20
        '
        'cboBeh
        '
        Me.cboBeh.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBeh.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBeh.BackColor = System.Drawing.SystemColors.Window
        Me.cboBeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBeh.DropDownWidth = 300
        Me.cboBeh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBeh.IntegralHeight = False
        Me.cboBeh.Location = New System.Drawing.Point(8, 52)
        Me.cboBeh.Name = "cboBeh"
        Me.cboBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBeh.Size = New System.Drawing.Size(167, 21)
        Me.cboBeh.TabIndex = 21
        Me.cboBeh.Text = "cboBeh"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(49, 17)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "Gruppe"
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(16, 371)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(121, 19)
        Me.Label9.TabIndex = 51
        Me.Label9.Text = "Andre klinikker"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(16, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(121, 19)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "Denne klinikk"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(356, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(81, 19)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "Generalmappe:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(16, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(81, 17)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Adresse 2"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(144, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(85, 19)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "F.dato/Pers.nr."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(81, 19)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Postnr/Sted"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 19)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Adresse"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 19)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Navn"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pasient nr:"
        '
        'grpQueueDate
        '
        Me.grpQueueDate.Controls.Add(Me.dtpQueueDate)
        Me.grpQueueDate.Location = New System.Drawing.Point(974, 104)
        Me.grpQueueDate.Name = "grpQueueDate"
        Me.grpQueueDate.Size = New System.Drawing.Size(95, 105)
        Me.grpQueueDate.TabIndex = 59
        Me.grpQueueDate.TabStop = False
        Me.grpQueueDate.Text = "Ködatum"
        Me.grpQueueDate.Visible = False
        '
        'dtpQueueDate
        '
        Me.dtpQueueDate.CustomFormat = "yyyy-MMM"
        Me.dtpQueueDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpQueueDate.Location = New System.Drawing.Point(5, 68)
        Me.dtpQueueDate.Name = "dtpQueueDate"
        Me.dtpQueueDate.Size = New System.Drawing.Size(84, 20)
        Me.dtpQueueDate.TabIndex = 0
        '
        'cmdRegret
        '
        Me.cmdRegret.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRegret.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegret.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegret.Location = New System.Drawing.Point(864, 84)
        Me.cmdRegret.Name = "cmdRegret"
        Me.cmdRegret.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegret.Size = New System.Drawing.Size(81, 21)
        Me.cmdRegret.TabIndex = 18
        Me.cmdRegret.Text = "&Avbryt"
        Me.cmdRegret.UseVisualStyleBackColor = False
        Me.cmdRegret.Visible = False
        '
        'cmdTimeBok
        '
        Me.cmdTimeBok.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTimeBok.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTimeBok.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTimeBok.Location = New System.Drawing.Point(864, 48)
        Me.cmdTimeBok.Name = "cmdTimeBok"
        Me.cmdTimeBok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTimeBok.Size = New System.Drawing.Size(81, 21)
        Me.cmdTimeBok.TabIndex = 29
        Me.cmdTimeBok.Text = "&Timebok"
        Me.cmdTimeBok.UseVisualStyleBackColor = False
        Me.cmdTimeBok.Visible = False
        '
        'cmdSearch
        '
        Me.cmdSearch.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSearch.Location = New System.Drawing.Point(776, 48)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSearch.Size = New System.Drawing.Size(81, 21)
        Me.cmdSearch.TabIndex = 30
        Me.cmdSearch.Text = "Sø&k"
        Me.cmdSearch.UseVisualStyleBackColor = False
        Me.cmdSearch.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(776, 84)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(81, 21)
        Me.cmdDelete.TabIndex = 17
        Me.cmdDelete.Text = "&Slett"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit.Location = New System.Drawing.Point(688, 84)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit.Size = New System.Drawing.Size(81, 21)
        Me.cmdEdit.TabIndex = 16
        Me.cmdEdit.Text = "&Endre"
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdNew
        '
        Me.cmdNew.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNew.Location = New System.Drawing.Point(600, 84)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNew.Size = New System.Drawing.Size(81, 21)
        Me.cmdNew.TabIndex = 15
        Me.cmdNew.Text = "&Ny"
        Me.cmdNew.UseVisualStyleBackColor = False
        '
        'SS2
        '
        Me.SS2.AllowUserToAddRows = False
        Me.SS2.AllowUserToDeleteRows = False
        Me.SS2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SS2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SS2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.Klinikk, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.StatusFreeText2, Me.QueueDate2, Me.NAvtale2, Me.DataGridViewTextBoxColumn13, Me.SS2_PID, Me.SS2_KID})
        Me.SS2.Location = New System.Drawing.Point(18, 393)
        Me.SS2.MultiSelect = False
        Me.SS2.Name = "SS2"
        Me.SS2.ReadOnly = True
        Me.SS2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SS2.Size = New System.Drawing.Size(1051, 146)
        Me.SS2.TabIndex = 58
        '
        'SS
        '
        Me.SS.AllowUserToAddRows = False
        Me.SS.AllowUserToDeleteRows = False
        Me.SS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SS.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.lnkKPID, Me.Pr, Me.Clinic, Me.Status, Me.RegDato, Me.WGID, Me.BehBID, Me.AnsBID, Me.HGrp, Me.UGrp, Me.UGrp2, Me.UGrp3, Me.StatusFreeText, Me.QueueDate, Me.NAvtale, Me.NRecall, Me.PID, Me.KID})
        Me.SS.Location = New System.Drawing.Point(18, 234)
        Me.SS.MultiSelect = False
        Me.SS.Name = "SS"
        Me.SS.ReadOnly = True
        Me.SS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SS.Size = New System.Drawing.Size(1051, 134)
        Me.SS.TabIndex = 57
        '
        'lnkKPID
        '
        Me.lnkKPID.DataPropertyName = "lnkKPID"
        Me.lnkKPID.HeaderText = "lnkKPID"
        Me.lnkKPID.Name = "lnkKPID"
        Me.lnkKPID.ReadOnly = True
        Me.lnkKPID.Visible = False
        '
        'Pr
        '
        Me.Pr.DataPropertyName = "Prioritet"
        Me.Pr.HeaderText = "Pr"
        Me.Pr.Name = "Pr"
        Me.Pr.ReadOnly = True
        Me.Pr.Width = 20
        '
        'Clinic
        '
        Me.Clinic.DataPropertyName = "KID"
        Me.Clinic.HeaderText = "Clinic"
        Me.Clinic.Name = "Clinic"
        Me.Clinic.ReadOnly = True
        Me.Clinic.Visible = False
        '
        'Status
        '
        Me.Status.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Status.DataPropertyName = "Status"
        Me.Status.HeaderText = "Status"
        Me.Status.Name = "Status"
        Me.Status.ReadOnly = True
        '
        'RegDato
        '
        Me.RegDato.DataPropertyName = "RegDato"
        Me.RegDato.HeaderText = "Reg.Date"
        Me.RegDato.Name = "RegDato"
        Me.RegDato.ReadOnly = True
        Me.RegDato.Width = 80
        '
        'WGID
        '
        Me.WGID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.WGID.DataPropertyName = "WGID"
        Me.WGID.HeaderText = "Treat.Group"
        Me.WGID.Name = "WGID"
        Me.WGID.ReadOnly = True
        '
        'BehBID
        '
        Me.BehBID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.BehBID.DataPropertyName = "BehBID"
        Me.BehBID.HeaderText = "Caretaker"
        Me.BehBID.Name = "BehBID"
        Me.BehBID.ReadOnly = True
        '
        'AnsBID
        '
        Me.AnsBID.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.AnsBID.DataPropertyName = "AnsBID"
        Me.AnsBID.HeaderText = "Res.Caretaker"
        Me.AnsBID.Name = "AnsBID"
        Me.AnsBID.ReadOnly = True
        '
        'HGrp
        '
        Me.HGrp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.HGrp.DataPropertyName = "HGrp"
        Me.HGrp.HeaderText = "M.Group"
        Me.HGrp.Name = "HGrp"
        Me.HGrp.ReadOnly = True
        '
        'UGrp
        '
        Me.UGrp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.UGrp.DataPropertyName = "UGrp"
        Me.UGrp.HeaderText = "S.Group"
        Me.UGrp.Name = "UGrp"
        Me.UGrp.ReadOnly = True
        '
        'UGrp2
        '
        Me.UGrp2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.UGrp2.DataPropertyName = "UGrp2"
        Me.UGrp2.HeaderText = "S.Group2"
        Me.UGrp2.Name = "UGrp2"
        Me.UGrp2.ReadOnly = True
        '
        'UGrp3
        '
        Me.UGrp3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.UGrp3.DataPropertyName = "UGrp3"
        Me.UGrp3.HeaderText = "S.Group3"
        Me.UGrp3.Name = "UGrp3"
        Me.UGrp3.ReadOnly = True
        '
        'StatusFreeText
        '
        Me.StatusFreeText.DataPropertyName = "StatusFreeText"
        Me.StatusFreeText.HeaderText = "Fritext"
        Me.StatusFreeText.Name = "StatusFreeText"
        Me.StatusFreeText.ReadOnly = True
        Me.StatusFreeText.Visible = False
        '
        'QueueDate
        '
        Me.QueueDate.DataPropertyName = "QueueDate"
        Me.QueueDate.HeaderText = "QueueDate"
        Me.QueueDate.Name = "QueueDate"
        Me.QueueDate.ReadOnly = True
        Me.QueueDate.Width = 80
        '
        'NAvtale
        '
        Me.NAvtale.DataPropertyName = "NAvtale"
        Me.NAvtale.HeaderText = "N.Booking"
        Me.NAvtale.Name = "NAvtale"
        Me.NAvtale.ReadOnly = True
        Me.NAvtale.Width = 80
        '
        'NRecall
        '
        Me.NRecall.DataPropertyName = "NRecall"
        Me.NRecall.HeaderText = "N.Recall"
        Me.NRecall.Name = "NRecall"
        Me.NRecall.ReadOnly = True
        Me.NRecall.Width = 80
        '
        'PID
        '
        Me.PID.DataPropertyName = "PID"
        Me.PID.HeaderText = "PID"
        Me.PID.Name = "PID"
        Me.PID.ReadOnly = True
        Me.PID.Visible = False
        '
        'KID
        '
        Me.KID.DataPropertyName = "KIDNum"
        Me.KID.HeaderText = "KID"
        Me.KID.Name = "KID"
        Me.KID.ReadOnly = True
        Me.KID.Visible = False
        '
        'PermissionProvider
        '
        Me.PermissionProvider.Entity = OPUS.Main.Entity.STATUS_AJOUR
        '
        'mnuRightClick
        '
        Me.mnuRightClick.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuChange})
        '
        'mnuChange
        '
        Me.mnuChange.Index = 0
        Me.mnuChange.Text = "Change"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "lnkKPID"
        Me.DataGridViewTextBoxColumn1.HeaderText = "lnkKPID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Prioritet"
        Me.DataGridViewTextBoxColumn2.FillWeight = 131.9797!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Pr"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 20
        '
        'Klinikk
        '
        Me.Klinikk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Klinikk.DataPropertyName = "KID"
        Me.Klinikk.FillWeight = 61.36139!
        Me.Klinikk.HeaderText = "Clinic"
        Me.Klinikk.Name = "Klinikk"
        Me.Klinikk.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Status"
        Me.DataGridViewTextBoxColumn3.FillWeight = 61.36139!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Status"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "RegDato"
        Me.DataGridViewTextBoxColumn4.FillWeight = 61.36139!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Reg.Date"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "WGID"
        Me.DataGridViewTextBoxColumn5.FillWeight = 61.36139!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Treat.Group"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "BehBID"
        Me.DataGridViewTextBoxColumn6.FillWeight = 61.36139!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Caretaker"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "AnsBID"
        Me.DataGridViewTextBoxColumn7.FillWeight = 61.36139!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Res.Caretaker"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "HGrp"
        Me.DataGridViewTextBoxColumn8.FillWeight = 61.36139!
        Me.DataGridViewTextBoxColumn8.HeaderText = "M.Group"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "UGrp"
        Me.DataGridViewTextBoxColumn9.FillWeight = 61.36139!
        Me.DataGridViewTextBoxColumn9.HeaderText = "S.Group"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "UGrp2"
        Me.DataGridViewTextBoxColumn10.FillWeight = 61.36139!
        Me.DataGridViewTextBoxColumn10.HeaderText = "S.Group2"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "UGrp3"
        Me.DataGridViewTextBoxColumn11.FillWeight = 61.36139!
        Me.DataGridViewTextBoxColumn11.HeaderText = "S.Group3"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        '
        'StatusFreeText2
        '
        Me.StatusFreeText2.DataPropertyName = "StatusFreeText"
        Me.StatusFreeText2.HeaderText = "Fritext"
        Me.StatusFreeText2.Name = "StatusFreeText2"
        Me.StatusFreeText2.ReadOnly = True
        Me.StatusFreeText2.Visible = False
        '
        'QueueDate2
        '
        Me.QueueDate2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.QueueDate2.DataPropertyName = "QueueDate"
        Me.QueueDate2.FillWeight = 52.01855!
        Me.QueueDate2.HeaderText = "QueueDate"
        Me.QueueDate2.Name = "QueueDate2"
        Me.QueueDate2.ReadOnly = True
        '
        'NAvtale2
        '
        Me.NAvtale2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.NAvtale2.DataPropertyName = "NAvtale"
        Me.NAvtale2.FillWeight = 61.36139!
        Me.NAvtale2.HeaderText = "N.Booking"
        Me.NAvtale2.Name = "NAvtale2"
        Me.NAvtale2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "NRecall"
        Me.DataGridViewTextBoxColumn13.FillWeight = 61.36139!
        Me.DataGridViewTextBoxColumn13.HeaderText = "N.Recall"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'SS2_PID
        '
        Me.SS2_PID.DataPropertyName = "PID"
        Me.SS2_PID.HeaderText = "PID"
        Me.SS2_PID.Name = "SS2_PID"
        Me.SS2_PID.ReadOnly = True
        Me.SS2_PID.Visible = False
        '
        'SS2_KID
        '
        Me.SS2_KID.DataPropertyName = "KIDNum"
        Me.SS2_KID.HeaderText = "KID"
        Me.SS2_KID.Name = "SS2_KID"
        Me.SS2_KID.ReadOnly = True
        Me.SS2_KID.Visible = False
        '
        'frm_StatusAjour
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1077, 592)
        Me.Controls.Add(Me.grpQueueDate)
        Me.Controls.Add(Me.SS2)
        Me.Controls.Add(Me.SS)
        Me.Controls.Add(Me.txtRegDato2)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.cboMappe)
        Me.Controls.Add(Me.Frame7)
        Me.Controls.Add(Me.cmdRegret)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.cmdTimeBok)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.txtPostSted)
        Me.Controls.Add(Me.txtAdr2)
        Me.Controls.Add(Me.txtPersnr)
        Me.Controls.Add(Me.txtFdato)
        Me.Controls.Add(Me.txtPostnr)
        Me.Controls.Add(Me.txtAdr1)
        Me.Controls.Add(Me.txtENavn)
        Me.Controls.Add(Me.txtPasNr)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frm_StatusAjour"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Patient Status"
        Me.Picture1.ResumeLayout(False)
        Me.Frame7.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.grpQueueDate.ResumeLayout(False)
        CType(Me.SS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
