<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefTrygd
#Region "Windows Form Designer generated code "
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDefTrygd))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cboType = New OPUS.UI.General.OpusComboBox
		Me.TimeHonT = New OPUS.UI.General.OpusTextBox
		Me.HonLavT = New OPUS.UI.General.OpusTextBox
		Me.HonHoyT = New OPUS.UI.General.OpusTextBox
		Me.HonT = New OPUS.UI.General.OpusTextBox
		Me.NyPB = New OPUS.UI.General.OpusButton
		Me.SlettPB = New OPUS.UI.General.OpusButton
		Me.cmdLukk = New OPUS.UI.General.OpusButton
		Me.LagrePB = New OPUS.UI.General.OpusButton
		Me.AvbrytPB = New OPUS.UI.General.OpusButton
		Me.BelT = New OPUS.UI.General.OpusTextBox
		Me.TakstNrT = New OPUS.UI.General.OpusTextBox
		Me.List1 = New OPUS.UI.General.OpusListBox
		Me.BehandlingT = New OPUS.UI.General.OpusTextBox
		Me.Label8 = New OPUS.UI.General.OpusLabel
		Me.Label7 = New OPUS.UI.General.OpusLabel
		Me.Label6 = New OPUS.UI.General.OpusLabel
		Me.Label5 = New OPUS.UI.General.OpusLabel
		Me.Label4 = New OPUS.UI.General.OpusLabel
		Me.Label3 = New OPUS.UI.General.OpusLabel
		Me.Label1 = New OPUS.UI.General.OpusLabel
		Me.Label2 = New OPUS.UI.General.OpusLabel
		Me.List2 = New OPUS.UI.General.OpusListBox
		Me.lblFraDato = New OPUS.UI.General.OpusLabel
		Me.txtFraDato = New OPUS.UI.General.OpusDateTimePicker
		Me.txtTilDato = New OPUS.UI.General.OpusDateTimePicker
		Me.lblTilDato = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorProvider
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboType, True)
        '
        'cboType
        '
        Me.cboType.BackColor = System.Drawing.SystemColors.Window
        Me.cboType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboType.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.cboType, OPUS.UI.General.FieldType.Check)
        Me.cboType.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboType.IntegralHeight = False
        Me.cboType.Location = New System.Drawing.Point(633, 19)
        Me.ErrorProvider.SetMaxSize(Me.cboType, 0)
        Me.ErrorProvider.SetMinSize(Me.cboType, 0)
        Me.cboType.Name = "cboType"
        Me.cboType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboType.Size = New System.Drawing.Size(41, 22)
        Me.cboType.TabIndex = 2
        '
        'TimeHonT
        '
        Me.TimeHonT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.TimeHonT, True)
        Me.TimeHonT.BackColor = System.Drawing.SystemColors.Window
        Me.TimeHonT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.TimeHonT, OPUS.UI.General.FieldType.Check)
        Me.TimeHonT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeHonT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TimeHonT.Location = New System.Drawing.Point(673, 19)
        Me.TimeHonT.MaxLength = 5
        Me.ErrorProvider.SetMaxSize(Me.TimeHonT, 0)
        Me.ErrorProvider.SetMinSize(Me.TimeHonT, 0)
        Me.TimeHonT.Name = "TimeHonT"
        Me.TimeHonT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TimeHonT.Size = New System.Drawing.Size(49, 20)
        Me.TimeHonT.TabIndex = 3
        '
        'HonLavT
        '
        Me.HonLavT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.HonLavT, True)
        Me.HonLavT.BackColor = System.Drawing.SystemColors.Window
        Me.HonLavT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.HonLavT, OPUS.UI.General.FieldType.Check)
        Me.HonLavT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HonLavT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HonLavT.Location = New System.Drawing.Point(721, 19)
        Me.HonLavT.MaxLength = 5
        Me.ErrorProvider.SetMaxSize(Me.HonLavT, 0)
        Me.ErrorProvider.SetMinSize(Me.HonLavT, 0)
        Me.HonLavT.Name = "HonLavT"
        Me.HonLavT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HonLavT.Size = New System.Drawing.Size(49, 20)
        Me.HonLavT.TabIndex = 4
        '
        'HonHoyT
        '
        Me.HonHoyT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.HonHoyT, True)
        Me.HonHoyT.BackColor = System.Drawing.SystemColors.Window
        Me.HonHoyT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.HonHoyT, OPUS.UI.General.FieldType.Check)
        Me.HonHoyT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HonHoyT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HonHoyT.Location = New System.Drawing.Point(817, 19)
        Me.HonHoyT.MaxLength = 5
        Me.ErrorProvider.SetMaxSize(Me.HonHoyT, 0)
        Me.ErrorProvider.SetMinSize(Me.HonHoyT, 0)
        Me.HonHoyT.Name = "HonHoyT"
        Me.HonHoyT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HonHoyT.Size = New System.Drawing.Size(49, 20)
        Me.HonHoyT.TabIndex = 6
        '
        'HonT
        '
        Me.HonT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.HonT, True)
        Me.HonT.BackColor = System.Drawing.SystemColors.Window
        Me.HonT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.HonT, OPUS.UI.General.FieldType.Check)
        Me.HonT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HonT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HonT.Location = New System.Drawing.Point(769, 19)
        Me.HonT.MaxLength = 5
        Me.ErrorProvider.SetMaxSize(Me.HonT, 0)
        Me.ErrorProvider.SetMinSize(Me.HonT, 0)
        Me.HonT.Name = "HonT"
        Me.HonT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HonT.Size = New System.Drawing.Size(49, 20)
        Me.HonT.TabIndex = 5
        '
        'NyPB
        '
        Me.NyPB.BackColor = System.Drawing.Color.Transparent
        Me.NyPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.NyPB.DockingControl = Nothing
        Me.NyPB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NyPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NyPB.Location = New System.Drawing.Point(604, 533)
        Me.NyPB.Name = "NyPB"
        Me.NyPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NyPB.Size = New System.Drawing.Size(75, 23)
        Me.NyPB.TabIndex = 9
        Me.NyPB.Text = "&Ny"
        Me.NyPB.UseVisualStyleBackColor = False
        Me.NyPB.Visible = False
        '
        'SlettPB
        '
        Me.SlettPB.BackColor = System.Drawing.Color.Transparent
        Me.SlettPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.SlettPB.DockingControl = Nothing
        Me.SlettPB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlettPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SlettPB.Location = New System.Drawing.Point(684, 533)
        Me.SlettPB.Name = "SlettPB"
        Me.SlettPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SlettPB.Size = New System.Drawing.Size(75, 23)
        Me.SlettPB.TabIndex = 10
        Me.SlettPB.Text = "&Slett"
        Me.SlettPB.UseVisualStyleBackColor = False
        Me.SlettPB.Visible = False
        '
        'cmdLukk
        '
        Me.cmdLukk.BackColor = System.Drawing.Color.Transparent
        Me.cmdLukk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLukk.DockingControl = Nothing
        Me.cmdLukk.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLukk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLukk.Location = New System.Drawing.Point(943, 533)
        Me.cmdLukk.Name = "cmdLukk"
        Me.cmdLukk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLukk.Size = New System.Drawing.Size(75, 23)
        Me.cmdLukk.TabIndex = 13
        Me.cmdLukk.Text = "&Lukk"
        Me.cmdLukk.UseVisualStyleBackColor = False
        '
        'LagrePB
        '
        Me.LagrePB.BackColor = System.Drawing.Color.Transparent
        Me.LagrePB.Cursor = System.Windows.Forms.Cursors.Default
        Me.LagrePB.DockingControl = Nothing
        Me.LagrePB.Enabled = False
        Me.LagrePB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LagrePB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LagrePB.Location = New System.Drawing.Point(844, 533)
        Me.LagrePB.Name = "LagrePB"
        Me.LagrePB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LagrePB.Size = New System.Drawing.Size(75, 23)
        Me.LagrePB.TabIndex = 12
        Me.LagrePB.Text = "&Lagre"
        Me.LagrePB.UseVisualStyleBackColor = False
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.Enabled = False
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(764, 533)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 11
        Me.AvbrytPB.Text = "&Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'BelT
        '
        Me.BelT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.BelT, True)
        Me.BelT.BackColor = System.Drawing.SystemColors.Window
        Me.BelT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.BelT, OPUS.UI.General.FieldType.Check)
        Me.BelT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BelT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BelT.Location = New System.Drawing.Point(865, 19)
        Me.BelT.MaxLength = 5
        Me.ErrorProvider.SetMaxSize(Me.BelT, 0)
        Me.ErrorProvider.SetMinSize(Me.BelT, 0)
        Me.BelT.Name = "BelT"
        Me.BelT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BelT.Size = New System.Drawing.Size(57, 20)
        Me.BelT.TabIndex = 7
        '
        'TakstNrT
        '
        Me.TakstNrT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.TakstNrT, True)
        Me.TakstNrT.BackColor = System.Drawing.SystemColors.Window
        Me.TakstNrT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.TakstNrT, OPUS.UI.General.FieldType.Check)
        Me.TakstNrT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TakstNrT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TakstNrT.Location = New System.Drawing.Point(157, 19)
        Me.TakstNrT.MaxLength = 5
        Me.ErrorProvider.SetMaxSize(Me.TakstNrT, 0)
        Me.ErrorProvider.SetMinSize(Me.TakstNrT, 0)
        Me.TakstNrT.Name = "TakstNrT"
        Me.TakstNrT.ReadOnly = True
        Me.TakstNrT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TakstNrT.Size = New System.Drawing.Size(49, 20)
        Me.TakstNrT.TabIndex = 0
        '
        'List1
        '
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        Me.List1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.ItemHeight = 14
        Me.List1.Location = New System.Drawing.Point(157, 47)
        Me.List1.Name = "List1"
        Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List1.Size = New System.Drawing.Size(957, 480)
        Me.List1.TabIndex = 8
        '
        'BehandlingT
        '
        Me.BehandlingT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.BehandlingT, True)
        Me.BehandlingT.BackColor = System.Drawing.SystemColors.Window
        Me.BehandlingT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.BehandlingT, OPUS.UI.General.FieldType.Check)
        Me.BehandlingT.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BehandlingT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.BehandlingT.Location = New System.Drawing.Point(205, 19)
        Me.BehandlingT.MaxLength = 60
        Me.ErrorProvider.SetMaxSize(Me.BehandlingT, 0)
        Me.ErrorProvider.SetMinSize(Me.BehandlingT, 0)
        Me.BehandlingT.Name = "BehandlingT"
        Me.BehandlingT.ReadOnly = True
        Me.BehandlingT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BehandlingT.Size = New System.Drawing.Size(429, 20)
        Me.BehandlingT.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BorderColor = System.Drawing.Color.Black
        Me.Label8.BorderWidth = 1
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(636, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(30, 14)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Type"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BorderColor = System.Drawing.Color.Black
        Me.Label7.BorderWidth = 1
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(677, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(29, 14)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Time"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BorderColor = System.Drawing.Color.Black
        Me.Label6.BorderWidth = 1
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(725, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(35, 14)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Hon L"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BorderColor = System.Drawing.Color.Black
        Me.Label5.BorderWidth = 1
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(821, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(36, 14)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Hon H"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BorderColor = System.Drawing.Color.Black
        Me.Label4.BorderWidth = 1
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(773, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(26, 14)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Hon"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BorderColor = System.Drawing.Color.Black
        Me.Label3.BorderWidth = 1
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(869, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(24, 14)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Ref"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BorderColor = System.Drawing.Color.Black
        Me.Label1.BorderWidth = 1
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(160, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(42, 14)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Takstnr"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BorderColor = System.Drawing.Color.Black
        Me.Label2.BorderWidth = 1
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(209, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(32, 14)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Tekst"
        '
        'List2
        '
        Me.List2.FormattingEnabled = True
        Me.List2.ItemHeight = 14
        Me.List2.Location = New System.Drawing.Point(12, 19)
        Me.List2.Name = "List2"
        Me.List2.Size = New System.Drawing.Size(139, 508)
        Me.List2.TabIndex = 0
        '
        'lblFraDato
        '
        Me.lblFraDato.AutoSize = True
        Me.lblFraDato.BorderColor = System.Drawing.Color.Black
        Me.lblFraDato.BorderWidth = 1
        Me.lblFraDato.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFraDato.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFraDato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFraDato.Location = New System.Drawing.Point(920, 4)
        Me.lblFraDato.Name = "lblFraDato"
        Me.lblFraDato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFraDato.Size = New System.Drawing.Size(58, 14)
        Me.lblFraDato.TabIndex = 23
        Me.lblFraDato.Text = "Gjelder fra"
        Me.lblFraDato.Visible = False
        '
        'txtFraDato
        '
        Me.txtFraDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.txtFraDato.CalendarFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFraDato.CustomFormat = ""
        Me.txtFraDato.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFraDato.Location = New System.Drawing.Point(921, 19)
        Me.txtFraDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.txtFraDato.MinDate = New Date(2013, 1, 1, 0, 0, 0, 0)
        Me.txtFraDato.Name = "txtFraDato"
        Me.txtFraDato.Size = New System.Drawing.Size(97, 20)
        Me.txtFraDato.TabIndex = 8
        Me.txtFraDato.Value = New Date(2013, 1, 1, 0, 0, 0, 0)
        Me.txtFraDato.Visible = False
        '
        'txtTilDato
        '
        Me.txtTilDato.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.txtTilDato.CalendarFont = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTilDato.CustomFormat = ""
        Me.txtTilDato.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTilDato.Location = New System.Drawing.Point(1017, 19)
        Me.txtTilDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.txtTilDato.MinDate = New Date(2013, 1, 1, 0, 0, 0, 0)
        Me.txtTilDato.Name = "txtTilDato"
        Me.txtTilDato.Size = New System.Drawing.Size(97, 20)
        Me.txtTilDato.TabIndex = 24
        Me.txtTilDato.Value = New Date(2013, 1, 1, 0, 0, 0, 0)
        Me.txtTilDato.Visible = False
        '
        'lblTilDato
        '
        Me.lblTilDato.AutoSize = True
        Me.lblTilDato.BorderColor = System.Drawing.Color.Black
        Me.lblTilDato.BorderWidth = 1
        Me.lblTilDato.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTilDato.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTilDato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTilDato.Location = New System.Drawing.Point(1017, 4)
        Me.lblTilDato.Name = "lblTilDato"
        Me.lblTilDato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTilDato.Size = New System.Drawing.Size(51, 14)
        Me.lblTilDato.TabIndex = 25
        Me.lblTilDato.Text = "Gjelder til"
        Me.lblTilDato.Visible = False
        '
        'frmDefTrygd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1124, 568)
        Me.Controls.Add(Me.txtTilDato)
        Me.Controls.Add(Me.txtFraDato)
        Me.Controls.Add(Me.List2)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.TimeHonT)
        Me.Controls.Add(Me.HonLavT)
        Me.Controls.Add(Me.HonHoyT)
        Me.Controls.Add(Me.HonT)
        Me.Controls.Add(Me.NyPB)
        Me.Controls.Add(Me.SlettPB)
        Me.Controls.Add(Me.cmdLukk)
        Me.Controls.Add(Me.LagrePB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.BelT)
        Me.Controls.Add(Me.TakstNrT)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.BehandlingT)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblFraDato)
        Me.Controls.Add(Me.lblTilDato)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 42)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDefTrygd"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Registrer trygderefusjonstakster"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cboType As OPUS.UI.General.OpusComboBox
	Public WithEvents TimeHonT As OPUS.UI.General.OpusTextBox
	Public WithEvents HonLavT As OPUS.UI.General.OpusTextBox
	Public WithEvents HonHoyT As OPUS.UI.General.OpusTextBox
	Public WithEvents HonT As OPUS.UI.General.OpusTextBox
	Public WithEvents NyPB As OPUS.UI.General.OpusButton
	Public WithEvents SlettPB As OPUS.UI.General.OpusButton
	Public WithEvents cmdLukk As OPUS.UI.General.OpusButton
	Public WithEvents LagrePB As OPUS.UI.General.OpusButton
	Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
	Public WithEvents BelT As OPUS.UI.General.OpusTextBox
	Public WithEvents TakstNrT As OPUS.UI.General.OpusTextBox
    Public WithEvents List1 As OPUS.UI.General.OpusListBox
	Public WithEvents BehandlingT As OPUS.UI.General.OpusTextBox
	Public WithEvents Label8 As OPUS.UI.General.OpusLabel
	Public WithEvents Label7 As OPUS.UI.General.OpusLabel
	Public WithEvents Label6 As OPUS.UI.General.OpusLabel
	Public WithEvents Label5 As OPUS.UI.General.OpusLabel
	Public WithEvents Label4 As OPUS.UI.General.OpusLabel
	Public WithEvents Label3 As OPUS.UI.General.OpusLabel
	Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Friend WithEvents List2 As OPUS.UI.General.OpusListBox
    Public WithEvents lblFraDato As OPUS.UI.General.OpusLabel
    Friend WithEvents txtFraDato As OPUS.UI.General.OpusDateTimePicker
    Friend WithEvents txtTilDato As OPUS.UI.General.OpusDateTimePicker
    Public WithEvents lblTilDato As OPUS.UI.General.OpusLabel
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
#End Region
End Class
