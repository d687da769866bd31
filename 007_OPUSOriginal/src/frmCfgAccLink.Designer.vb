Partial Class frmCfgAccLink
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCfgAccLink))
        Me.CommonDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraEvlevan = New OPUS.UI.General.OpusGroupBox
        Me.txtCompanyNameEvlevan = New OPUS.UI.General.OpusTextBox
        Me._cboDato_2 = New OPUS.UI.General.OpusDateTimePicker
        Me._cboDato_3 = New OPUS.UI.General.OpusDateTimePicker
        Me.lblCompanyNameEvlevan = New OPUS.UI.General.OpusLabel
        Me._Label3_3 = New OPUS.UI.General.OpusLabel
        Me.Label7 = New OPUS.UI.General.OpusLabel
        Me._Label3_2 = New OPUS.UI.General.OpusLabel
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.fraPath = New OPUS.UI.General.OpusPanel
        Me.RegnskapFilT = New OPUS.UI.General.OpusTextBox
        Me.pbFinnAccOvfFil = New OPUS.UI.General.OpusButton
        Me._lbl_0 = New OPUS.UI.General.OpusLabel
        Me.fraKommando = New OPUS.UI.General.OpusPanel
        Me.RegnskapT = New OPUS.UI.General.OpusTextBox
        Me.pbFinnAcc = New OPUS.UI.General.OpusButton
        Me._lbl_1 = New OPUS.UI.General.OpusLabel
        Me.fraGalbemex = New OPUS.UI.General.OpusGroupBox
        Me.txtGalbemexDepartment = New OPUS.UI.General.OpusTextBox
        Me.txtGalbemexPassword = New OPUS.UI.General.OpusTextBox
        Me.txtGalbemexUserName = New OPUS.UI.General.OpusTextBox
        Me.txtGalbemexCompanyNumber = New OPUS.UI.General.OpusTextBox
        Me.lblGalbemexDepartment = New OPUS.UI.General.OpusLabel
        Me.lblPasswordGalbemex = New OPUS.UI.General.OpusLabel
        Me.lblUserNameGalbemex = New OPUS.UI.General.OpusLabel
        Me.lblCompanyNumber = New OPUS.UI.General.OpusLabel
        Me._lbl_2 = New OPUS.UI.General.OpusLabel
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblType = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.txtAccountNo = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.txtName = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.lblCompanyName = New OPUS.UI.General.OpusLabel
        Me._Label3_0 = New OPUS.UI.General.OpusLabel
        Me.Label4 = New OPUS.UI.General.OpusLabel
        Me._Label3_1 = New OPUS.UI.General.OpusLabel
        Me._cboDato_1 = New OPUS.UI.General.OpusDateTimePicker
        Me._cboDato_0 = New OPUS.UI.General.OpusDateTimePicker
        Me.txtCompanyName = New OPUS.UI.General.OpusTextBox
        Me.fraSIE = New OPUS.UI.General.OpusGroupBox
        Me.fraExtendedSIE = New OPUS.UI.General.OpusGroupBox
        Me.chkExtendedSie = New OPUS.UI.General.OpusCheckBox
        Me.chkCostCenter = New OPUS.UI.General.OpusCheckBox
        Me.chkEmployee = New OPUS.UI.General.OpusCheckBox
        Me.OpusLabel4 = New OPUS.UI.General.OpusLabel
        Me.OpusLabel3 = New OPUS.UI.General.OpusLabel
        Me.OpusLabel2 = New OPUS.UI.General.OpusLabel
        Me.OpusLabel1 = New OPUS.UI.General.OpusLabel
        Me.dtoSieXML2 = New OPUS.UI.General.OpusDateTimePicker
        Me.dtoSieXML1 = New OPUS.UI.General.OpusDateTimePicker
        Me.txtSieXMLCompanyName = New OPUS.UI.General.OpusTextBox
        Me.chkSieXML = New OPUS.UI.General.OpusCheckBox
        Me.fraSieXmlLANVIVIOInfo = New OPUS.UI.General.OpusGroupBox
        Me.dgvTurnOver = New System.Windows.Forms.DataGridView
        Me.grpExternalAccounts = New OPUS.UI.General.OpusGroupBox
        Me.grpDimension = New OPUS.UI.General.OpusGroupBox
        Me.lblDimensionProject = New OPUS.UI.General.OpusLabel
        Me.lblDimensionAccount = New OPUS.UI.General.OpusLabel
        Me.cboDimensionAccount = New OPUS.UI.General.OpusComboBox
        Me.cboDimensionProject = New OPUS.UI.General.OpusComboBox
        Me.gbAgressoExport = New OPUS.UI.General.OpusGroupBox
        Me.btnAgressoExport = New OPUS.UI.General.OpusButton
        Me.txtAgressoExportFolder = New OPUS.UI.General.OpusTextBox
        Me.lblAgressoExport = New OPUS.UI.General.OpusLabel
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.grpKassadagbok = New OPUS.UI.General.OpusGroupBox
        Me.chkUseDailyCashRecord = New OPUS.UI.General.OpusCheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraEvlevan.SuspendLayout()
        Me.fraPath.SuspendLayout()
        Me.fraKommando.SuspendLayout()
        Me.fraGalbemex.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAccountNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSIE.SuspendLayout()
        Me.fraExtendedSIE.SuspendLayout()
        Me.fraSieXmlLANVIVIOInfo.SuspendLayout()
        CType(Me.dgvTurnOver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpExternalAccounts.SuspendLayout()
        Me.grpDimension.SuspendLayout()
        Me.gbAgressoExport.SuspendLayout()
        Me.grpKassadagbok.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraEvlevan
        '
        Me.fraEvlevan.Controls.Add(Me.txtCompanyNameEvlevan)
        Me.fraEvlevan.Controls.Add(Me._cboDato_2)
        Me.fraEvlevan.Controls.Add(Me._cboDato_3)
        Me.fraEvlevan.Controls.Add(Me.lblCompanyNameEvlevan)
        Me.fraEvlevan.Controls.Add(Me._Label3_3)
        Me.fraEvlevan.Controls.Add(Me.Label7)
        Me.fraEvlevan.Controls.Add(Me._Label3_2)
        Me.fraEvlevan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEvlevan.Location = New System.Drawing.Point(8, 430)
        Me.fraEvlevan.Name = "fraEvlevan"
        Me.fraEvlevan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraEvlevan.Size = New System.Drawing.Size(323, 93)
        Me.fraEvlevan.TabIndex = 163
        Me.fraEvlevan.TabStop = False
        Me.fraEvlevan.Text = "Kassadagbok"
        Me.fraEvlevan.Visible = False
        '
        'txtCompanyNameEvlevan
        '
        Me.txtCompanyNameEvlevan.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtCompanyNameEvlevan, True)
        Me.txtCompanyNameEvlevan.BackColor = System.Drawing.SystemColors.Window
        Me.txtCompanyNameEvlevan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtCompanyNameEvlevan, OPUS.UI.General.FieldType.String)
        Me.txtCompanyNameEvlevan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCompanyNameEvlevan.Location = New System.Drawing.Point(96, 24)
        Me.txtCompanyNameEvlevan.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtCompanyNameEvlevan, 0)
        Me.ErrorProvider.SetMinSize(Me.txtCompanyNameEvlevan, 0)
        Me.txtCompanyNameEvlevan.Name = "txtCompanyNameEvlevan"
        Me.txtCompanyNameEvlevan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCompanyNameEvlevan.Size = New System.Drawing.Size(215, 20)
        Me.txtCompanyNameEvlevan.TabIndex = 172
        '
        '_cboDato_2
        '
        Me._cboDato_2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me._cboDato_2.Checked = False
        Me._cboDato_2.Location = New System.Drawing.Point(96, 64)
        Me._cboDato_2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me._cboDato_2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me._cboDato_2.Name = "_cboDato_2"
        Me._cboDato_2.ShowCheckBox = True
        Me._cboDato_2.Size = New System.Drawing.Size(95, 20)
        Me._cboDato_2.TabIndex = 164
        '
        '_cboDato_3
        '
        Me._cboDato_3.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me._cboDato_3.Checked = False
        Me._cboDato_3.Location = New System.Drawing.Point(208, 64)
        Me._cboDato_3.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me._cboDato_3.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me._cboDato_3.Name = "_cboDato_3"
        Me._cboDato_3.ShowCheckBox = True
        Me._cboDato_3.Size = New System.Drawing.Size(95, 20)
        Me._cboDato_3.TabIndex = 165
        '
        'lblCompanyNameEvlevan
        '
        Me.lblCompanyNameEvlevan.BorderColor = System.Drawing.Color.Black
        Me.lblCompanyNameEvlevan.BorderWidth = 1
        Me.lblCompanyNameEvlevan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompanyNameEvlevan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompanyNameEvlevan.Location = New System.Drawing.Point(8, 27)
        Me.lblCompanyNameEvlevan.Name = "lblCompanyNameEvlevan"
        Me.lblCompanyNameEvlevan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompanyNameEvlevan.Size = New System.Drawing.Size(73, 19)
        Me.lblCompanyNameEvlevan.TabIndex = 173
        Me.lblCompanyNameEvlevan.Text = "Firmanamn:"
        '
        '_Label3_3
        '
        Me._Label3_3.BorderColor = System.Drawing.Color.Black
        Me._Label3_3.BorderWidth = 1
        Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_3, CType(3, Short))
        Me._Label3_3.Location = New System.Drawing.Point(8, 64)
        Me._Label3_3.Name = "_Label3_3"
        Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_3.Size = New System.Drawing.Size(81, 20)
        Me._Label3_3.TabIndex = 168
        Me._Label3_3.Text = "Regnskapsår:"
        '
        'Label7
        '
        Me.Label7.BorderColor = System.Drawing.Color.Black
        Me.Label7.BorderWidth = 1
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(96, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(65, 13)
        Me.Label7.TabIndex = 167
        Me.Label7.Text = "Fr o m:"
        '
        '_Label3_2
        '
        Me._Label3_2.BorderColor = System.Drawing.Color.Black
        Me._Label3_2.BorderWidth = 1
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(208, 48)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(49, 13)
        Me._Label3_2.TabIndex = 166
        Me._Label3_2.Text = "T o m:"
        '
        'AvbrytPB
        '
        Me.AvbrytPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(267, 640)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(65, 25)
        Me.AvbrytPB.TabIndex = 1
        Me.AvbrytPB.Text = "&Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'fraPath
        '
        Me.fraPath.BackColor = System.Drawing.Color.Transparent
        Me.fraPath.Controls.Add(Me.RegnskapFilT)
        Me.fraPath.Controls.Add(Me.pbFinnAccOvfFil)
        Me.fraPath.Controls.Add(Me._lbl_0)
        Me.fraPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPath.Location = New System.Drawing.Point(8, 44)
        Me.fraPath.Name = "fraPath"
        Me.fraPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPath.Size = New System.Drawing.Size(324, 43)
        Me.fraPath.TabIndex = 43
        '
        'RegnskapFilT
        '
        Me.RegnskapFilT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.RegnskapFilT, True)
        Me.RegnskapFilT.BackColor = System.Drawing.SystemColors.Window
        Me.RegnskapFilT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.RegnskapFilT, OPUS.UI.General.FieldType.String)
        Me.RegnskapFilT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RegnskapFilT.Location = New System.Drawing.Point(5, 24)
        Me.RegnskapFilT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.RegnskapFilT, 0)
        Me.ErrorProvider.SetMinSize(Me.RegnskapFilT, 0)
        Me.RegnskapFilT.Name = "RegnskapFilT"
        Me.RegnskapFilT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RegnskapFilT.Size = New System.Drawing.Size(267, 20)
        Me.RegnskapFilT.TabIndex = 45
        '
        'pbFinnAccOvfFil
        '
        Me.pbFinnAccOvfFil.BackColor = System.Drawing.Color.Transparent
        Me.pbFinnAccOvfFil.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbFinnAccOvfFil.DockingControl = Nothing
        Me.pbFinnAccOvfFil.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbFinnAccOvfFil.Location = New System.Drawing.Point(279, 24)
        Me.pbFinnAccOvfFil.Name = "pbFinnAccOvfFil"
        Me.pbFinnAccOvfFil.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbFinnAccOvfFil.Size = New System.Drawing.Size(43, 19)
        Me.pbFinnAccOvfFil.TabIndex = 44
        Me.pbFinnAccOvfFil.Text = "Finn..."
        Me.pbFinnAccOvfFil.UseVisualStyleBackColor = False
        '
        '_lbl_0
        '
        Me._lbl_0.AutoSize = True
        Me._lbl_0.BorderColor = System.Drawing.Color.Black
        Me._lbl_0.BorderWidth = 1
        Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_0, CType(0, Short))
        Me._lbl_0.Location = New System.Drawing.Point(5, 8)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(173, 13)
        Me._lbl_0.TabIndex = 46
        Me._lbl_0.Text = "Regnskap overføringsfil med full sti:"
        '
        'fraKommando
        '
        Me.fraKommando.BackColor = System.Drawing.Color.Transparent
        Me.fraKommando.Controls.Add(Me.RegnskapT)
        Me.fraKommando.Controls.Add(Me.pbFinnAcc)
        Me.fraKommando.Controls.Add(Me._lbl_1)
        Me.fraKommando.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraKommando.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraKommando.Location = New System.Drawing.Point(8, 0)
        Me.fraKommando.Name = "fraKommando"
        Me.fraKommando.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraKommando.Size = New System.Drawing.Size(324, 43)
        Me.fraKommando.TabIndex = 39
        '
        'RegnskapT
        '
        Me.RegnskapT.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.RegnskapT, True)
        Me.RegnskapT.BackColor = System.Drawing.SystemColors.Window
        Me.RegnskapT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.RegnskapT, OPUS.UI.General.FieldType.String)
        Me.RegnskapT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RegnskapT.Location = New System.Drawing.Point(5, 24)
        Me.RegnskapT.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.RegnskapT, 0)
        Me.ErrorProvider.SetMinSize(Me.RegnskapT, 0)
        Me.RegnskapT.Name = "RegnskapT"
        Me.RegnskapT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RegnskapT.Size = New System.Drawing.Size(267, 20)
        Me.RegnskapT.TabIndex = 41
        '
        'pbFinnAcc
        '
        Me.pbFinnAcc.BackColor = System.Drawing.Color.Transparent
        Me.pbFinnAcc.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbFinnAcc.DockingControl = Nothing
        Me.pbFinnAcc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbFinnAcc.Location = New System.Drawing.Point(279, 24)
        Me.pbFinnAcc.Name = "pbFinnAcc"
        Me.pbFinnAcc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbFinnAcc.Size = New System.Drawing.Size(43, 19)
        Me.pbFinnAcc.TabIndex = 40
        Me.pbFinnAcc.Text = "Finn..."
        Me.pbFinnAcc.UseVisualStyleBackColor = False
        '
        '_lbl_1
        '
        Me._lbl_1.AutoSize = True
        Me._lbl_1.BorderColor = System.Drawing.Color.Black
        Me._lbl_1.BorderWidth = 1
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_1, CType(1, Short))
        Me._lbl_1.Location = New System.Drawing.Point(5, 8)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(215, 13)
        Me._lbl_1.TabIndex = 42
        Me._lbl_1.Text = "Kommandolinje for start av regnskapssystem"
        '
        'fraGalbemex
        '
        Me.fraGalbemex.Controls.Add(Me.txtGalbemexDepartment)
        Me.fraGalbemex.Controls.Add(Me.txtGalbemexPassword)
        Me.fraGalbemex.Controls.Add(Me.txtGalbemexUserName)
        Me.fraGalbemex.Controls.Add(Me.txtGalbemexCompanyNumber)
        Me.fraGalbemex.Controls.Add(Me.lblGalbemexDepartment)
        Me.fraGalbemex.Controls.Add(Me.lblPasswordGalbemex)
        Me.fraGalbemex.Controls.Add(Me.lblUserNameGalbemex)
        Me.fraGalbemex.Controls.Add(Me.lblCompanyNumber)
        Me.fraGalbemex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGalbemex.Location = New System.Drawing.Point(8, 430)
        Me.fraGalbemex.Name = "fraGalbemex"
        Me.fraGalbemex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraGalbemex.Size = New System.Drawing.Size(323, 109)
        Me.fraGalbemex.TabIndex = 47
        Me.fraGalbemex.TabStop = False
        Me.fraGalbemex.Text = "Galbemex"
        Me.fraGalbemex.Visible = False
        '
        'txtGalbemexDepartment
        '
        Me.txtGalbemexDepartment.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtGalbemexDepartment, True)
        Me.txtGalbemexDepartment.BackColor = System.Drawing.SystemColors.Window
        Me.txtGalbemexDepartment.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtGalbemexDepartment, OPUS.UI.General.FieldType.String)
        Me.txtGalbemexDepartment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGalbemexDepartment.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtGalbemexDepartment.Location = New System.Drawing.Point(134, 86)
        Me.txtGalbemexDepartment.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtGalbemexDepartment, 0)
        Me.ErrorProvider.SetMinSize(Me.txtGalbemexDepartment, 0)
        Me.txtGalbemexDepartment.Name = "txtGalbemexDepartment"
        Me.txtGalbemexDepartment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGalbemexDepartment.Size = New System.Drawing.Size(175, 20)
        Me.txtGalbemexDepartment.TabIndex = 54
        '
        'txtGalbemexPassword
        '
        Me.txtGalbemexPassword.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtGalbemexPassword, True)
        Me.txtGalbemexPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtGalbemexPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtGalbemexPassword, OPUS.UI.General.FieldType.String)
        Me.txtGalbemexPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGalbemexPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtGalbemexPassword.Location = New System.Drawing.Point(134, 62)
        Me.txtGalbemexPassword.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtGalbemexPassword, 0)
        Me.ErrorProvider.SetMinSize(Me.txtGalbemexPassword, 0)
        Me.txtGalbemexPassword.Name = "txtGalbemexPassword"
        Me.txtGalbemexPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtGalbemexPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGalbemexPassword.Size = New System.Drawing.Size(175, 20)
        Me.txtGalbemexPassword.TabIndex = 53
        '
        'txtGalbemexUserName
        '
        Me.txtGalbemexUserName.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtGalbemexUserName, True)
        Me.txtGalbemexUserName.BackColor = System.Drawing.SystemColors.Window
        Me.txtGalbemexUserName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtGalbemexUserName, OPUS.UI.General.FieldType.String)
        Me.txtGalbemexUserName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGalbemexUserName.Location = New System.Drawing.Point(134, 38)
        Me.txtGalbemexUserName.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtGalbemexUserName, 0)
        Me.ErrorProvider.SetMinSize(Me.txtGalbemexUserName, 0)
        Me.txtGalbemexUserName.Name = "txtGalbemexUserName"
        Me.txtGalbemexUserName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGalbemexUserName.Size = New System.Drawing.Size(175, 20)
        Me.txtGalbemexUserName.TabIndex = 51
        '
        'txtGalbemexCompanyNumber
        '
        Me.txtGalbemexCompanyNumber.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtGalbemexCompanyNumber, True)
        Me.txtGalbemexCompanyNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtGalbemexCompanyNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtGalbemexCompanyNumber, OPUS.UI.General.FieldType.String)
        Me.txtGalbemexCompanyNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGalbemexCompanyNumber.Location = New System.Drawing.Point(134, 14)
        Me.txtGalbemexCompanyNumber.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtGalbemexCompanyNumber, 0)
        Me.ErrorProvider.SetMinSize(Me.txtGalbemexCompanyNumber, 0)
        Me.txtGalbemexCompanyNumber.Name = "txtGalbemexCompanyNumber"
        Me.txtGalbemexCompanyNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGalbemexCompanyNumber.Size = New System.Drawing.Size(175, 20)
        Me.txtGalbemexCompanyNumber.TabIndex = 49
        '
        'lblGalbemexDepartment
        '
        Me.lblGalbemexDepartment.BorderColor = System.Drawing.Color.Black
        Me.lblGalbemexDepartment.BorderWidth = 1
        Me.lblGalbemexDepartment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGalbemexDepartment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGalbemexDepartment.Location = New System.Drawing.Point(12, 86)
        Me.lblGalbemexDepartment.Name = "lblGalbemexDepartment"
        Me.lblGalbemexDepartment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGalbemexDepartment.Size = New System.Drawing.Size(105, 19)
        Me.lblGalbemexDepartment.TabIndex = 55
        Me.lblGalbemexDepartment.Text = "Afdeling:"
        '
        'lblPasswordGalbemex
        '
        Me.lblPasswordGalbemex.BorderColor = System.Drawing.Color.Black
        Me.lblPasswordGalbemex.BorderWidth = 1
        Me.lblPasswordGalbemex.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasswordGalbemex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPasswordGalbemex.Location = New System.Drawing.Point(12, 64)
        Me.lblPasswordGalbemex.Name = "lblPasswordGalbemex"
        Me.lblPasswordGalbemex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasswordGalbemex.Size = New System.Drawing.Size(105, 19)
        Me.lblPasswordGalbemex.TabIndex = 52
        Me.lblPasswordGalbemex.Text = "Pasord:"
        '
        'lblUserNameGalbemex
        '
        Me.lblUserNameGalbemex.BorderColor = System.Drawing.Color.Black
        Me.lblUserNameGalbemex.BorderWidth = 1
        Me.lblUserNameGalbemex.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserNameGalbemex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserNameGalbemex.Location = New System.Drawing.Point(12, 40)
        Me.lblUserNameGalbemex.Name = "lblUserNameGalbemex"
        Me.lblUserNameGalbemex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserNameGalbemex.Size = New System.Drawing.Size(105, 19)
        Me.lblUserNameGalbemex.TabIndex = 50
        Me.lblUserNameGalbemex.Text = "Bruger:"
        '
        'lblCompanyNumber
        '
        Me.lblCompanyNumber.BorderColor = System.Drawing.Color.Black
        Me.lblCompanyNumber.BorderWidth = 1
        Me.lblCompanyNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompanyNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompanyNumber.Location = New System.Drawing.Point(12, 18)
        Me.lblCompanyNumber.Name = "lblCompanyNumber"
        Me.lblCompanyNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompanyNumber.Size = New System.Drawing.Size(105, 19)
        Me.lblCompanyNumber.TabIndex = 48
        Me.lblCompanyNumber.Text = "Firmanr.:"
        '
        '_lbl_2
        '
        Me._lbl_2.AutoSize = True
        Me._lbl_2.BorderColor = System.Drawing.Color.Black
        Me._lbl_2.BorderWidth = 1
        Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_2.ForeColor = System.Drawing.Color.Blue
        Me.lbl.SetIndex(Me._lbl_2, CType(2, Short))
        Me._lbl_2.Location = New System.Drawing.Point(12, 98)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(100, 13)
        Me._lbl_2.TabIndex = 2
        Me._lbl_2.Text = "Tilkoblet regnskap: "
        Me._lbl_2.Visible = False
        '
        'OKPB
        '
        Me.OKPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(194, 640)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(65, 25)
        Me.OKPB.TabIndex = 0
        Me.OKPB.Text = "&OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'lblCompanyName
        '
        Me.lblCompanyName.BorderColor = System.Drawing.Color.Black
        Me.lblCompanyName.BorderWidth = 1
        Me.lblCompanyName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompanyName.Location = New System.Drawing.Point(9, 17)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompanyName.Size = New System.Drawing.Size(73, 19)
        Me.lblCompanyName.TabIndex = 58
        Me.lblCompanyName.Text = "Firmanamn:"
        '
        '_Label3_0
        '
        Me._Label3_0.BorderColor = System.Drawing.Color.Black
        Me._Label3_0.BorderWidth = 1
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_0.Location = New System.Drawing.Point(9, 58)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(81, 21)
        Me._Label3_0.TabIndex = 119
        Me._Label3_0.Text = "Räkenskapsår:"
        '
        'Label4
        '
        Me.Label4.BorderColor = System.Drawing.Color.Black
        Me.Label4.BorderWidth = 1
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(96, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 120
        Me.Label4.Text = "Fr o m:"
        '
        '_Label3_1
        '
        Me._Label3_1.BorderColor = System.Drawing.Color.Black
        Me._Label3_1.BorderWidth = 1
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_1.Location = New System.Drawing.Point(208, 40)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(49, 13)
        Me._Label3_1.TabIndex = 121
        Me._Label3_1.Text = "T o m:"
        '
        '_cboDato_1
        '
        Me._cboDato_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me._cboDato_1.Location = New System.Drawing.Point(208, 56)
        Me._cboDato_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me._cboDato_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me._cboDato_1.Name = "_cboDato_1"
        Me._cboDato_1.Size = New System.Drawing.Size(87, 20)
        Me._cboDato_1.TabIndex = 123
        '
        '_cboDato_0
        '
        Me._cboDato_0.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me._cboDato_0.Location = New System.Drawing.Point(96, 56)
        Me._cboDato_0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me._cboDato_0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me._cboDato_0.Name = "_cboDato_0"
        Me._cboDato_0.Size = New System.Drawing.Size(88, 20)
        Me._cboDato_0.TabIndex = 122
        '
        'txtCompanyName
        '
        Me.txtCompanyName.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtCompanyName, True)
        Me.txtCompanyName.BackColor = System.Drawing.SystemColors.Window
        Me.txtCompanyName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtCompanyName, OPUS.UI.General.FieldType.String)
        Me.txtCompanyName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCompanyName.Location = New System.Drawing.Point(96, 14)
        Me.txtCompanyName.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtCompanyName, 0)
        Me.ErrorProvider.SetMinSize(Me.txtCompanyName, 0)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCompanyName.Size = New System.Drawing.Size(215, 20)
        Me.txtCompanyName.TabIndex = 57
        '
        'fraSIE
        '
        Me.fraSIE.Controls.Add(Me.txtCompanyName)
        Me.fraSIE.Controls.Add(Me._cboDato_0)
        Me.fraSIE.Controls.Add(Me._cboDato_1)
        Me.fraSIE.Controls.Add(Me._Label3_1)
        Me.fraSIE.Controls.Add(Me.Label4)
        Me.fraSIE.Controls.Add(Me._Label3_0)
        Me.fraSIE.Controls.Add(Me.lblCompanyName)
        Me.fraSIE.Controls.Add(Me.fraExtendedSIE)
        Me.fraSIE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSIE.Location = New System.Drawing.Point(8, 430)
        Me.fraSIE.Name = "fraSIE"
        Me.fraSIE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSIE.Size = New System.Drawing.Size(465, 87)
        Me.fraSIE.TabIndex = 56
        Me.fraSIE.TabStop = False
        Me.fraSIE.Text = "SIE"
        Me.fraSIE.Visible = False
        '
        'fraExtendedSIE
        '
        Me.fraExtendedSIE.Controls.Add(Me.chkExtendedSie)
        Me.fraExtendedSIE.Controls.Add(Me.chkCostCenter)
        Me.fraExtendedSIE.Controls.Add(Me.chkEmployee)
        Me.fraExtendedSIE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraExtendedSIE.Location = New System.Drawing.Point(325, 5)
        Me.fraExtendedSIE.Name = "fraExtendedSIE"
        Me.fraExtendedSIE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraExtendedSIE.Size = New System.Drawing.Size(130, 75)
        Me.fraExtendedSIE.TabIndex = 56
        Me.fraExtendedSIE.TabStop = False
        '
        'chkExtendedSie
        '
        Me.chkExtendedSie.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExtendedSie.DockingControl = Nothing
        Me.chkExtendedSie.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExtendedSie.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExtendedSie.Location = New System.Drawing.Point(11, 15)
        Me.chkExtendedSie.Name = "chkExtendedSie"
        Me.chkExtendedSie.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExtendedSie.Size = New System.Drawing.Size(175, 17)
        Me.chkExtendedSie.TabIndex = 125
        Me.chkExtendedSie.Text = "Utökad Sie"
        Me.chkExtendedSie.UseVisualStyleBackColor = False
        '
        'chkCostCenter
        '
        Me.chkCostCenter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCostCenter.DockingControl = Nothing
        Me.chkCostCenter.Enabled = False
        Me.chkCostCenter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCostCenter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCostCenter.Location = New System.Drawing.Point(30, 35)
        Me.chkCostCenter.Name = "chkCostCenter"
        Me.chkCostCenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCostCenter.Size = New System.Drawing.Size(175, 17)
        Me.chkCostCenter.TabIndex = 125
        Me.chkCostCenter.Text = "Kostnadsställe"
        Me.chkCostCenter.UseVisualStyleBackColor = False
        '
        'chkEmployee
        '
        Me.chkEmployee.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEmployee.DockingControl = Nothing
        Me.chkEmployee.Enabled = False
        Me.chkEmployee.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmployee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmployee.Location = New System.Drawing.Point(30, 55)
        Me.chkEmployee.Name = "chkEmployee"
        Me.chkEmployee.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEmployee.Size = New System.Drawing.Size(175, 17)
        Me.chkEmployee.TabIndex = 125
        Me.chkEmployee.Text = "Anställd"
        Me.chkEmployee.UseVisualStyleBackColor = False
        '
        'OpusLabel4
        '
        Me.OpusLabel4.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel4.BorderWidth = 1
        Me.OpusLabel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusLabel4.Location = New System.Drawing.Point(8, 18)
        Me.OpusLabel4.Name = "OpusLabel4"
        Me.OpusLabel4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel4.Size = New System.Drawing.Size(73, 19)
        Me.OpusLabel4.TabIndex = 58
        Me.OpusLabel4.Text = "Firmanamn:"
        '
        'OpusLabel3
        '
        Me.OpusLabel3.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel3.BorderWidth = 1
        Me.OpusLabel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusLabel3.Location = New System.Drawing.Point(8, 56)
        Me.OpusLabel3.Name = "OpusLabel3"
        Me.OpusLabel3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel3.Size = New System.Drawing.Size(81, 21)
        Me.OpusLabel3.TabIndex = 119
        Me.OpusLabel3.Text = "Räkenskapsår:"
        '
        'OpusLabel2
        '
        Me.OpusLabel2.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel2.BorderWidth = 1
        Me.OpusLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusLabel2.Location = New System.Drawing.Point(96, 40)
        Me.OpusLabel2.Name = "OpusLabel2"
        Me.OpusLabel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel2.Size = New System.Drawing.Size(65, 13)
        Me.OpusLabel2.TabIndex = 120
        Me.OpusLabel2.Text = "Fr o m:"
        '
        'OpusLabel1
        '
        Me.OpusLabel1.BorderColor = System.Drawing.Color.Black
        Me.OpusLabel1.BorderWidth = 1
        Me.OpusLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.OpusLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OpusLabel1.Location = New System.Drawing.Point(208, 40)
        Me.OpusLabel1.Name = "OpusLabel1"
        Me.OpusLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OpusLabel1.Size = New System.Drawing.Size(49, 13)
        Me.OpusLabel1.TabIndex = 121
        Me.OpusLabel1.Text = "T o m:"
        '
        'dtoSieXML2
        '
        Me.dtoSieXML2.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtoSieXML2.Location = New System.Drawing.Point(208, 56)
        Me.dtoSieXML2.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtoSieXML2.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtoSieXML2.Name = "dtoSieXML2"
        Me.dtoSieXML2.Size = New System.Drawing.Size(87, 20)
        Me.dtoSieXML2.TabIndex = 123
        '
        'dtoSieXML1
        '
        Me.dtoSieXML1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.dtoSieXML1.Location = New System.Drawing.Point(96, 56)
        Me.dtoSieXML1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtoSieXML1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtoSieXML1.Name = "dtoSieXML1"
        Me.dtoSieXML1.Size = New System.Drawing.Size(88, 20)
        Me.dtoSieXML1.TabIndex = 122
        '
        'txtSieXMLCompanyName
        '
        Me.txtSieXMLCompanyName.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSieXMLCompanyName, True)
        Me.txtSieXMLCompanyName.BackColor = System.Drawing.SystemColors.Window
        Me.txtSieXMLCompanyName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSieXMLCompanyName, OPUS.UI.General.FieldType.String)
        Me.txtSieXMLCompanyName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSieXMLCompanyName.Location = New System.Drawing.Point(96, 14)
        Me.txtSieXMLCompanyName.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtSieXMLCompanyName, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSieXMLCompanyName, 0)
        Me.txtSieXMLCompanyName.Name = "txtSieXMLCompanyName"
        Me.txtSieXMLCompanyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSieXMLCompanyName.Size = New System.Drawing.Size(215, 20)
        Me.txtSieXMLCompanyName.TabIndex = 57
        '
        'chkSieXML
        '
        Me.chkSieXML.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSieXML.DockingControl = Nothing
        Me.chkSieXML.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSieXML.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSieXML.Location = New System.Drawing.Point(11, 84)
        Me.chkSieXML.Name = "chkSieXML"
        Me.chkSieXML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSieXML.Size = New System.Drawing.Size(175, 17)
        Me.chkSieXML.TabIndex = 125
        Me.chkSieXML.Text = "SieXML"
        Me.chkSieXML.UseVisualStyleBackColor = False
        '
        'fraSieXmlLANVIVIOInfo
        '
        Me.fraSieXmlLANVIVIOInfo.Controls.Add(Me.chkSieXML)
        Me.fraSieXmlLANVIVIOInfo.Controls.Add(Me.txtSieXMLCompanyName)
        Me.fraSieXmlLANVIVIOInfo.Controls.Add(Me.dtoSieXML1)
        Me.fraSieXmlLANVIVIOInfo.Controls.Add(Me.dtoSieXML2)
        Me.fraSieXmlLANVIVIOInfo.Controls.Add(Me.OpusLabel1)
        Me.fraSieXmlLANVIVIOInfo.Controls.Add(Me.OpusLabel2)
        Me.fraSieXmlLANVIVIOInfo.Controls.Add(Me.OpusLabel3)
        Me.fraSieXmlLANVIVIOInfo.Controls.Add(Me.OpusLabel4)
        Me.fraSieXmlLANVIVIOInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSieXmlLANVIVIOInfo.Location = New System.Drawing.Point(8, 430)
        Me.fraSieXmlLANVIVIOInfo.Name = "fraSieXmlLANVIVIOInfo"
        Me.fraSieXmlLANVIVIOInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSieXmlLANVIVIOInfo.Size = New System.Drawing.Size(324, 109)
        Me.fraSieXmlLANVIVIOInfo.TabIndex = 166
        Me.fraSieXmlLANVIVIOInfo.TabStop = False
        Me.fraSieXmlLANVIVIOInfo.Text = "SIE"
        Me.fraSieXmlLANVIVIOInfo.Visible = False
        '
        'dgvTurnOver
        '
        Me.dgvTurnOver.AllowUserToAddRows = False
        Me.dgvTurnOver.AllowUserToDeleteRows = False
        Me.dgvTurnOver.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTurnOver.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvTurnOver.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvTurnOver.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvTurnOver.Location = New System.Drawing.Point(11, 19)
        Me.dgvTurnOver.Name = "dgvTurnOver"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTurnOver.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvTurnOver.RowHeadersVisible = False
        Me.dgvTurnOver.Size = New System.Drawing.Size(298, 267)
        Me.dgvTurnOver.TabIndex = 168
        '
        'grpExternalAccounts
        '
        Me.grpExternalAccounts.Controls.Add(Me.dgvTurnOver)
        Me.grpExternalAccounts.Location = New System.Drawing.Point(8, 119)
        Me.grpExternalAccounts.Name = "grpExternalAccounts"
        Me.grpExternalAccounts.Size = New System.Drawing.Size(324, 305)
        Me.grpExternalAccounts.TabIndex = 169
        Me.grpExternalAccounts.TabStop = False
        Me.grpExternalAccounts.Text = "External Accounts"
        '
        'grpDimension
        '
        Me.grpDimension.Controls.Add(Me.cboDimensionProject)
        Me.grpDimension.Controls.Add(Me.cboDimensionAccount)
        Me.grpDimension.Controls.Add(Me.lblDimensionProject)
        Me.grpDimension.Controls.Add(Me.lblDimensionAccount)
        Me.grpDimension.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpDimension.Location = New System.Drawing.Point(8, 237)
        Me.grpDimension.Name = "grpDimension"
        Me.grpDimension.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpDimension.Size = New System.Drawing.Size(324, 68)
        Me.grpDimension.TabIndex = 124
        Me.grpDimension.TabStop = False
        Me.grpDimension.Text = "Dimensions"
        Me.grpDimension.Visible = False
        '
        'lblDimensionProject
        '
        Me.lblDimensionProject.BorderColor = System.Drawing.Color.Black
        Me.lblDimensionProject.BorderWidth = 1
        Me.lblDimensionProject.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDimensionProject.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDimensionProject.Location = New System.Drawing.Point(9, 43)
        Me.lblDimensionProject.Name = "lblDimensionProject"
        Me.lblDimensionProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDimensionProject.Size = New System.Drawing.Size(138, 21)
        Me.lblDimensionProject.TabIndex = 119
        Me.lblDimensionProject.Text = "Dimension project"
        '
        'lblDimensionAccount
        '
        Me.lblDimensionAccount.BorderColor = System.Drawing.Color.Black
        Me.lblDimensionAccount.BorderWidth = 1
        Me.lblDimensionAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDimensionAccount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDimensionAccount.Location = New System.Drawing.Point(9, 17)
        Me.lblDimensionAccount.Name = "lblDimensionAccount"
        Me.lblDimensionAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDimensionAccount.Size = New System.Drawing.Size(138, 21)
        Me.lblDimensionAccount.TabIndex = 58
        Me.lblDimensionAccount.Text = "Dimension account"
        '
        'cboDimensionAccount
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboDimensionAccount, True)
        Me.cboDimensionAccount.BackColor = System.Drawing.SystemColors.Window
        Me.cboDimensionAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDimensionAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboDimensionAccount, OPUS.UI.General.FieldType.String)
        Me.cboDimensionAccount.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDimensionAccount.IntegralHeight = False
        Me.cboDimensionAccount.Location = New System.Drawing.Point(208, 14)
        Me.ErrorProvider.SetMaxSize(Me.cboDimensionAccount, 0)
        Me.ErrorProvider.SetMinSize(Me.cboDimensionAccount, 0)
        Me.cboDimensionAccount.Name = "cboDimensionAccount"
        Me.cboDimensionAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDimensionAccount.Size = New System.Drawing.Size(95, 21)
        Me.cboDimensionAccount.TabIndex = 120
        Me.cboDimensionAccount.Visible = True
        '
        'cboDimensionProject
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboDimensionProject, True)
        Me.cboDimensionProject.BackColor = System.Drawing.SystemColors.Window
        Me.cboDimensionProject.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDimensionProject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboDimensionProject, OPUS.UI.General.FieldType.String)
        Me.cboDimensionProject.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDimensionProject.IntegralHeight = False
        Me.cboDimensionProject.Location = New System.Drawing.Point(208, 40)
        Me.ErrorProvider.SetMaxSize(Me.cboDimensionProject, 0)
        Me.ErrorProvider.SetMinSize(Me.cboDimensionProject, 0)
        Me.cboDimensionProject.Name = "cboDimensionProject"
        Me.cboDimensionProject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDimensionProject.Size = New System.Drawing.Size(95, 21)
        Me.cboDimensionProject.TabIndex = 121
        Me.cboDimensionProject.Visible = True
        '
        'gbAgressoExport
        '
        Me.gbAgressoExport.Controls.Add(Me.btnAgressoExport)
        Me.gbAgressoExport.Controls.Add(Me.txtAgressoExportFolder)
        Me.gbAgressoExport.Controls.Add(Me.lblAgressoExport)
        Me.gbAgressoExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbAgressoExport.Location = New System.Drawing.Point(8, 547)
        Me.gbAgressoExport.Name = "gbAgressoExport"
        Me.gbAgressoExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gbAgressoExport.Size = New System.Drawing.Size(465, 47)
        Me.gbAgressoExport.TabIndex = 170
        Me.gbAgressoExport.TabStop = False
        Me.gbAgressoExport.Text = "Agresso export"
        Me.gbAgressoExport.Visible = False
        '
        'btnAgressoExport
        '
        Me.btnAgressoExport.DockingControl = Nothing
        Me.btnAgressoExport.Location = New System.Drawing.Point(417, 14)
        Me.btnAgressoExport.Name = "btnAgressoExport"
        Me.btnAgressoExport.Size = New System.Drawing.Size(30, 23)
        Me.btnAgressoExport.TabIndex = 121
        Me.btnAgressoExport.Text = "..."
        Me.btnAgressoExport.UseVisualStyleBackColor = True
        '
        'txtAgressoExportFolder
        '
        Me.txtAgressoExportFolder.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAgressoExportFolder, True)
        Me.txtAgressoExportFolder.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgressoExportFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtAgressoExportFolder, OPUS.UI.General.FieldType.String)
        Me.txtAgressoExportFolder.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAgressoExportFolder.Location = New System.Drawing.Point(96, 14)
        Me.txtAgressoExportFolder.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtAgressoExportFolder, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAgressoExportFolder, 0)
        Me.txtAgressoExportFolder.Name = "txtAgressoExportFolder"
        Me.txtAgressoExportFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAgressoExportFolder.Size = New System.Drawing.Size(305, 20)
        Me.txtAgressoExportFolder.TabIndex = 57
        '
        'lblAgressoExport
        '
        Me.lblAgressoExport.BorderColor = System.Drawing.Color.Black
        Me.lblAgressoExport.BorderWidth = 1
        Me.lblAgressoExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAgressoExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAgressoExport.Location = New System.Drawing.Point(12, 18)
        Me.lblAgressoExport.Name = "lblAgressoExport"
        Me.lblAgressoExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAgressoExport.Size = New System.Drawing.Size(73, 19)
        Me.lblAgressoExport.TabIndex = 58
        Me.lblAgressoExport.Text = "Exportera till"
        '
        'grpKassadagbok
        '
        Me.grpKassadagbok.Controls.Add(Me.chkUseDailyCashRecord)
        Me.grpKassadagbok.Location = New System.Drawing.Point(8, 523)
        Me.grpKassadagbok.Name = "grpKassadagbok"
        Me.grpKassadagbok.Size = New System.Drawing.Size(465, 36)
        Me.grpKassadagbok.TabIndex = 171
        Me.grpKassadagbok.TabStop = False
        '
        'chkUseDailyCashRecord
        '
        Me.chkUseDailyCashRecord.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseDailyCashRecord.DockingControl = Nothing
        Me.chkUseDailyCashRecord.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseDailyCashRecord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseDailyCashRecord.Location = New System.Drawing.Point(8, 13)
        Me.chkUseDailyCashRecord.Name = "chkUseDailyCashRecord"
        Me.chkUseDailyCashRecord.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseDailyCashRecord.Size = New System.Drawing.Size(175, 17)
        Me.chkUseDailyCashRecord.TabIndex = 125
        Me.chkUseDailyCashRecord.Text = "Kassadagbok"
        Me.chkUseDailyCashRecord.UseVisualStyleBackColor = False
        '
        'frmCfgAccLink
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(335, 673)
        Me.Controls.Add(Me.grpDimension)
        Me.Controls.Add(Me.grpKassadagbok)
        Me.Controls.Add(Me.gbAgressoExport)
        Me.Controls.Add(Me.grpExternalAccounts)
        Me.Controls.Add(Me.fraSIE)
        Me.Controls.Add(Me.fraSieXmlLANVIVIOInfo)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.fraPath)
        Me.Controls.Add(Me.fraKommando)
        Me.Controls.Add(Me._lbl_2)
        Me.Controls.Add(Me.fraEvlevan)
        Me.Controls.Add(Me.fraGalbemex)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(75, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCfgAccLink"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Oppsett av tilkoblet regnskapsystem"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraEvlevan.ResumeLayout(False)
        Me.fraEvlevan.PerformLayout()
        Me.fraPath.ResumeLayout(False)
        Me.fraPath.PerformLayout()
        Me.fraKommando.ResumeLayout(False)
        Me.fraKommando.PerformLayout()
        Me.fraGalbemex.ResumeLayout(False)
        Me.fraGalbemex.PerformLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAccountNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSIE.ResumeLayout(False)
        Me.fraSIE.PerformLayout()
        Me.fraExtendedSIE.ResumeLayout(False)
        Me.fraSieXmlLANVIVIOInfo.ResumeLayout(False)
        Me.fraSieXmlLANVIVIOInfo.PerformLayout()
        CType(Me.dgvTurnOver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpExternalAccounts.ResumeLayout(False)
        Me.grpDimension.ResumeLayout(False)
        Me.grpDimension.PerformLayout()
        Me.gbAgressoExport.ResumeLayout(False)
        Me.gbAgressoExport.PerformLayout()
        Me.grpKassadagbok.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
