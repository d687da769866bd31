Imports System.ComponentModel
Imports Rallavik.BusinessLogic

Partial Friend Class frmTannlanradex
	Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
    <Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTannlanradex))
        Me.pic = New OPUS.UI.General.OpusPanel
        Me.btnReportRisk = New OPUS.UI.General.OpusButton
        Me.CANCELPB = New OPUS.UI.General.OpusButton
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.VelgPB = New OPUS.UI.General.OpusButton
        Me.cboDato_0 = New OPUS.UI.General.OpusDateTimePicker
        Me.cboDato_1 = New OPUS.UI.General.OpusDateTimePicker
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me._Label1_19 = New OPUS.UI.General.OpusLabel
        Me.fraChoose = New OPUS.UI.General.OpusPanel
        Me.frmCPIindex = New OPUS.UI.General.OpusGroupBox
        Me.cboUpperJaw1323 = New OPUS.UI.General.OpusComboBox
        Me.cboUpperJaw2428 = New OPUS.UI.General.OpusComboBox
        Me.cboLowerJaw4333 = New OPUS.UI.General.OpusComboBox
        Me.cboLowerJaw3438 = New OPUS.UI.General.OpusComboBox
        Me.cboLowerJaw4844 = New OPUS.UI.General.OpusComboBox
        Me.cboUpperJaw1814 = New OPUS.UI.General.OpusComboBox
        Me.chkReferralFromHealthCenter = New OPUS.UI.General.OpusCheckBox
        Me.grpAbonnemangsRisk = New OPUS.UI.General.OpusGroupBox
        Me.InfoAbRisk = New OPUS.UI.General.OpusPictureBox
        Me.cboAbRisk = New OPUS.UI.General.OpusComboBox
        Me.lblCalulatedAbRiskSum = New OPUS.UI.General.OpusLabel
        Me.lblAbRisk = New OPUS.UI.General.OpusLabel
        Me.lblCalculatedAbRisk = New OPUS.UI.General.OpusLabel
        Me.frmRiskCPTG = New OPUS.UI.General.OpusGroupBox
        Me.InfoGeneral = New OPUS.UI.General.OpusPictureBox
        Me.InfoTechnical = New OPUS.UI.General.OpusPictureBox
        Me.InfoParodontitis = New OPUS.UI.General.OpusPictureBox
        Me.InfoCaries = New OPUS.UI.General.OpusPictureBox
        Me.cboGeneral = New OPUS.UI.General.OpusComboBox
        Me.cboTechnical = New OPUS.UI.General.OpusComboBox
        Me.cboParodontitis = New OPUS.UI.General.OpusComboBox
        Me.cboCaries = New OPUS.UI.General.OpusComboBox
        Me.lblTechnical = New OPUS.UI.General.OpusLabel
        Me.lblParodontitis = New OPUS.UI.General.OpusLabel
        Me.lblCaries = New OPUS.UI.General.OpusLabel
        Me.lblGeneral = New OPUS.UI.General.OpusLabel
        Me._frame_0 = New OPUS.UI.General.OpusGroupBox
        Me.InfoHygB = New OPUS.UI.General.OpusPictureBox
        Me.InfoHygI = New OPUS.UI.General.OpusPictureBox
        Me.InfoKost = New OPUS.UI.General.OpusPictureBox
        Me.InfoFluor = New OPUS.UI.General.OpusPictureBox
        Me.FluorCbo = New OPUS.UI.General.OpusComboBox
        Me.HygBCbo = New OPUS.UI.General.OpusComboBox
        Me.HygICbo = New OPUS.UI.General.OpusComboBox
        Me.KostCbo = New OPUS.UI.General.OpusComboBox
        Me._Label1_22 = New OPUS.UI.General.OpusLabel
        Me._Label1_21 = New OPUS.UI.General.OpusLabel
        Me._Label1_20 = New OPUS.UI.General.OpusLabel
        Me._Label1_14 = New OPUS.UI.General.OpusLabel
        Me._frame_1 = New OPUS.UI.General.OpusGroupBox
        Me.InfoChewingAbility = New OPUS.UI.General.OpusPictureBox
        Me.cboChewingAbility = New OPUS.UI.General.OpusComboBox
        Me.lblChewingAbility = New OPUS.UI.General.OpusLabel
        Me.InfoSI = New OPUS.UI.General.OpusPictureBox
        Me.InfoBI = New OPUS.UI.General.OpusPictureBox
        Me.InfoOral = New OPUS.UI.General.OpusPictureBox
        Me.InfoOI = New OPUS.UI.General.OpusPictureBox
        Me.InfoCPITN = New OPUS.UI.General.OpusPictureBox
        Me.InfoRisiko = New OPUS.UI.General.OpusPictureBox
        Me.cboSI = New OPUS.UI.General.OpusComboBox
        Me.lblSI = New OPUS.UI.General.OpusLabel
        Me.cboBI = New OPUS.UI.General.OpusComboBox
        Me.lblBI = New OPUS.UI.General.OpusLabel
        Me.OralCbo = New OPUS.UI.General.OpusComboBox
        Me.OICbo = New OPUS.UI.General.OpusComboBox
        Me.CPITNCbo = New OPUS.UI.General.OpusComboBox
        Me.RisikoCbo = New OPUS.UI.General.OpusComboBox
        Me._Label1_6 = New OPUS.UI.General.OpusLabel
        Me._Label1_7 = New OPUS.UI.General.OpusLabel
        Me._Label1_8 = New OPUS.UI.General.OpusLabel
        Me._Label1_17 = New OPUS.UI.General.OpusLabel
        Me.NeitakkChk = New OPUS.UI.General.OpusCheckBox
        Me.FerdigChk = New OPUS.UI.General.OpusCheckBox
        Me.IkkeMøttChk = New OPUS.UI.General.OpusCheckBox
        Me.chkIkkeInnkPgaKap = New OPUS.UI.General.OpusCheckBox
        Me.chkIkkeInnkIflgPlan = New OPUS.UI.General.OpusCheckBox
        Me._Label1_28 = New OPUS.UI.General.OpusLabel
        Me._Label1_1 = New OPUS.UI.General.OpusLabel
        Me.FSL = New OPUS.UI.General.OpusLabel
        Me.MSL = New OPUS.UI.General.OpusLabel
        Me.DSL = New OPUS.UI.General.OpusLabel
        Me.SSL = New OPUS.UI.General.OpusLabel
        Me._Label1_31 = New OPUS.UI.General.OpusLabel
        Me._Label1_30 = New OPUS.UI.General.OpusLabel
        Me._Label1_29 = New OPUS.UI.General.OpusLabel
        Me._Label1_27 = New OPUS.UI.General.OpusLabel
        Me.DFSL = New OPUS.UI.General.OpusLabel
        Me.lblHenvistData = New OPUS.UI.General.OpusLabel
        Me.lblKaries = New OPUS.UI.General.OpusLabel
        Me.DMFSL = New OPUS.UI.General.OpusLabel
        Me._Label1_26 = New OPUS.UI.General.OpusLabel
        Me.AproxDL = New OPUS.UI.General.OpusLabel
        Me._Label1_25 = New OPUS.UI.General.OpusLabel
        Me.AproxFL = New OPUS.UI.General.OpusLabel
        Me._Label1_16 = New OPUS.UI.General.OpusLabel
        Me.DFTL = New OPUS.UI.General.OpusLabel
        Me._Label1_24 = New OPUS.UI.General.OpusLabel
        Me.AproxD1D2 = New OPUS.UI.General.OpusLabel
        Me._Label1_23 = New OPUS.UI.General.OpusLabel
        Me._Label1_2 = New OPUS.UI.General.OpusLabel
        Me._Label1_9 = New OPUS.UI.General.OpusLabel
        Me._Label1_10 = New OPUS.UI.General.OpusLabel
        Me._Label1_11 = New OPUS.UI.General.OpusLabel
        Me._Label1_12 = New OPUS.UI.General.OpusLabel
        Me._Label1_13 = New OPUS.UI.General.OpusLabel
        Me._Label1_15 = New OPUS.UI.General.OpusLabel
        Me._Label1_18 = New OPUS.UI.General.OpusLabel
        Me.STL = New OPUS.UI.General.OpusLabel
        Me.DTL = New OPUS.UI.General.OpusLabel
        Me.MTL = New OPUS.UI.General.OpusLabel
        Me.FTL = New OPUS.UI.General.OpusLabel
        Me.DMFTL = New OPUS.UI.General.OpusLabel
        Me.DMFSTL = New OPUS.UI.General.OpusLabel
        Me.AproxL = New OPUS.UI.General.OpusLabel
        Me.DecFlL = New OPUS.UI.General.OpusLabel
        Me.DecTL = New OPUS.UI.General.OpusLabel
        Me._Label1_5 = New OPUS.UI.General.OpusLabel
        Me._Label1_4 = New OPUS.UI.General.OpusLabel
        Me._Label1_3 = New OPUS.UI.General.OpusLabel
        Me._Label1_0 = New OPUS.UI.General.OpusLabel
        Me.AlderL = New OPUS.UI.General.OpusLabel
        Me.GruppeL = New OPUS.UI.General.OpusLabel
        Me.IntervallL = New OPUS.UI.General.OpusLabel
        Me.NyInnkL = New OPUS.UI.General.OpusLabel
        Me.lblKariesData = New OPUS.UI.General.OpusLabel
        Me.lblHenvist = New OPUS.UI.General.OpusLabel
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.frame = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.frmIsData = New OPUS.UI.General.OpusGroupBox
        Me.lblGData = New OPUS.UI.General.OpusLabel
        Me.lblG = New OPUS.UI.General.OpusLabel
        Me.lblSTData = New OPUS.UI.General.OpusLabel
        Me.lblST = New OPUS.UI.General.OpusLabel
        Me.lblFTData = New OPUS.UI.General.OpusLabel
        Me.lblFT = New OPUS.UI.General.OpusLabel
        Me.lblD3Data = New OPUS.UI.General.OpusLabel
        Me.lblD3 = New OPUS.UI.General.OpusLabel
        Me.lblD1Data = New OPUS.UI.General.OpusLabel
        Me.lblD1 = New OPUS.UI.General.OpusLabel
        Me.lbl_ftData = New OPUS.UI.General.OpusLabel
        Me.lbl_ft = New OPUS.UI.General.OpusLabel
        Me.lbl_d3Data = New OPUS.UI.General.OpusLabel
        Me.lbl_d3 = New OPUS.UI.General.OpusLabel
        Me.lbl_d1Data = New OPUS.UI.General.OpusLabel
        Me.lbl_d1 = New OPUS.UI.General.OpusLabel
        Me.txtBSI = New OPUS.UI.General.OpusLabel
        Me.lblBSI = New OPUS.UI.General.OpusLabel
        Me.txtFluorineCoatingTreatment = New OPUS.UI.General.OpusLabel
        Me.lblFluorineCoatingTreatment = New OPUS.UI.General.OpusLabel
        Me.txtFissureSealingTooth = New OPUS.UI.General.OpusLabel
        Me.lblFissureSealingTooth = New OPUS.UI.General.OpusLabel
        Me.txtFissureSealingSurface = New OPUS.UI.General.OpusLabel
        Me.lblFissureSealingSurface = New OPUS.UI.General.OpusLabel
        Me.txtDTD2 = New OPUS.UI.General.OpusLabel
        Me.txtDTD1 = New OPUS.UI.General.OpusLabel
        Me.lblDTD2 = New OPUS.UI.General.OpusLabel
        Me.lblDTD1 = New OPUS.UI.General.OpusLabel
        Me.cboTMDS = New OPUS.UI.General.OpusComboBox
        Me.InfoTMDS = New OPUS.UI.General.OpusPictureBox
        Me.lblTMDS = New OPUS.UI.General.OpusLabel
        Me.cboSelfPerceivedOralHealth = New OPUS.UI.General.OpusComboBox
        Me.InfoSelfPerceivedOralHealth = New OPUS.UI.General.OpusPictureBox
        Me.lblSelfPerceivedOralHealth = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pic.SuspendLayout()
        Me.fraChoose.SuspendLayout()
        Me.frmCPIindex.SuspendLayout()
        Me.grpAbonnemangsRisk.SuspendLayout()
        CType(Me.InfoAbRisk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmRiskCPTG.SuspendLayout()
        CType(Me.InfoGeneral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoTechnical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoParodontitis, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoCaries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._frame_0.SuspendLayout()
        CType(Me.InfoHygB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoHygI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoKost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoFluor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._frame_1.SuspendLayout()
        CType(Me.InfoChewingAbility, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoSI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoBI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoOral, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoOI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoCPITN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoRisiko, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.frame, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmIsData.SuspendLayout()
        CType(Me.InfoTMDS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InfoSelfPerceivedOralHealth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pic.Controls.Add(Me.btnReportRisk)
        Me.pic.Controls.Add(Me.CANCELPB)
        Me.pic.Controls.Add(Me.OKPB)
        Me.pic.Controls.Add(Me.VelgPB)
        Me.pic.Controls.Add(Me.cboDato_0)
        Me.pic.Controls.Add(Me.cboDato_1)
        Me.pic.Controls.Add(Me.Label2)
        Me.pic.Controls.Add(Me._Label1_19)
        Me.pic.Cursor = System.Windows.Forms.Cursors.Default
        Me.pic.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pic.Location = New System.Drawing.Point(0, 520)
        Me.pic.Name = "pic"
        Me.pic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pic.Size = New System.Drawing.Size(634, 50)
        Me.pic.TabIndex = 24
        Me.pic.TabStop = True
        '
        'btnReportRisk
        '
        Me.btnReportRisk.DockingControl = Nothing
        Me.btnReportRisk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnReportRisk.Location = New System.Drawing.Point(164, 13)
        Me.btnReportRisk.Name = "btnReportRisk"
        Me.btnReportRisk.Size = New System.Drawing.Size(103, 23)
        Me.btnReportRisk.TabIndex = 56
        Me.btnReportRisk.Text = "Rapportera risk"
        Me.btnReportRisk.UseVisualStyleBackColor = True
        '
        'CANCELPB
        '
        Me.CANCELPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CANCELPB.BackColor = System.Drawing.Color.Transparent
        Me.CANCELPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.CANCELPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CANCELPB.DockingControl = Nothing
        Me.CANCELPB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CANCELPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CANCELPB.Location = New System.Drawing.Point(545, 13)
        Me.CANCELPB.Name = "CANCELPB"
        Me.CANCELPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CANCELPB.Size = New System.Drawing.Size(75, 23)
        Me.CANCELPB.TabIndex = 21
        Me.CANCELPB.Text = "Avbryt"
        Me.CANCELPB.UseVisualStyleBackColor = False
        '
        'OKPB
        '
        Me.OKPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(464, 13)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 20
        Me.OKPB.Text = "OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'VelgPB
        '
        Me.VelgPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VelgPB.BackColor = System.Drawing.Color.Transparent
        Me.VelgPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.VelgPB.DockingControl = Nothing
        Me.VelgPB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VelgPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.VelgPB.Location = New System.Drawing.Point(382, 13)
        Me.VelgPB.Name = "VelgPB"
        Me.VelgPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.VelgPB.Size = New System.Drawing.Size(75, 23)
        Me.VelgPB.TabIndex = 19
        Me.VelgPB.Text = "&Velg på ny"
        Me.VelgPB.UseVisualStyleBackColor = False
        '
        'cboDato_0
        '
        Me.cboDato_0.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato_0.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDato_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDato_0.Location = New System.Drawing.Point(69, 3)
        Me.cboDato_0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato_0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato_0.Name = "cboDato_0"
        Me.cboDato_0.Size = New System.Drawing.Size(88, 20)
        Me.cboDato_0.TabIndex = 17
        '
        'cboDato_1
        '
        Me.cboDato_1.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboDato_1.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDato_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDato_1.Location = New System.Drawing.Point(69, 25)
        Me.cboDato_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDato_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDato_1.Name = "cboDato_1"
        Me.cboDato_1.Size = New System.Drawing.Size(88, 20)
        Me.cboDato_1.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BorderColor = System.Drawing.Color.Black
        Me.Label2.BorderWidth = 1
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(2, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "t.o.m. dato"
        '
        '_Label1_19
        '
        Me._Label1_19.AutoSize = True
        Me._Label1_19.BorderColor = System.Drawing.Color.Black
        Me._Label1_19.BorderWidth = 1
        Me._Label1_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.SetIndex(Me._Label1_19, CType(19, Short))
        Me._Label1_19.Location = New System.Drawing.Point(2, 8)
        Me._Label1_19.Name = "_Label1_19"
        Me._Label1_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_19.Size = New System.Drawing.Size(60, 13)
        Me._Label1_19.TabIndex = 54
        Me._Label1_19.Text = "F.o.m. dato"
        '
        'fraChoose
        '
        Me.fraChoose.BackColor = System.Drawing.Color.Transparent
        Me.fraChoose.Controls.Add(Me.frmCPIindex)
        Me.fraChoose.Controls.Add(Me.chkReferralFromHealthCenter)
        Me.fraChoose.Controls.Add(Me.grpAbonnemangsRisk)
        Me.fraChoose.Controls.Add(Me.frmRiskCPTG)
        Me.fraChoose.Controls.Add(Me._frame_0)
        Me.fraChoose.Controls.Add(Me._frame_1)
        Me.fraChoose.Controls.Add(Me.NeitakkChk)
        Me.fraChoose.Controls.Add(Me.FerdigChk)
        Me.fraChoose.Controls.Add(Me.IkkeMøttChk)
        Me.fraChoose.Controls.Add(Me.chkIkkeInnkPgaKap)
        Me.fraChoose.Controls.Add(Me.chkIkkeInnkIflgPlan)
        Me.fraChoose.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraChoose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraChoose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraChoose.Location = New System.Drawing.Point(0, 225)
        Me.fraChoose.Name = "fraChoose"
        Me.fraChoose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraChoose.Size = New System.Drawing.Size(634, 285)
        Me.fraChoose.TabIndex = 59
        '
        'frmCPIindex
        '
        Me.frmCPIindex.Controls.Add(Me.cboUpperJaw1323)
        Me.frmCPIindex.Controls.Add(Me.cboUpperJaw2428)
        Me.frmCPIindex.Controls.Add(Me.cboLowerJaw4333)
        Me.frmCPIindex.Controls.Add(Me.cboLowerJaw3438)
        Me.frmCPIindex.Controls.Add(Me.cboLowerJaw4844)
        Me.frmCPIindex.Controls.Add(Me.cboUpperJaw1814)
        Me.frmCPIindex.Location = New System.Drawing.Point(302, 211)
        Me.frmCPIindex.Name = "frmCPIindex"
        Me.frmCPIindex.Size = New System.Drawing.Size(133, 62)
        Me.frmCPIindex.TabIndex = 74
        Me.frmCPIindex.TabStop = False
        Me.frmCPIindex.Text = "CPI index"
        Me.frmCPIindex.Visible = False
        '
        'cboUpperJaw1323
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboUpperJaw1323, True)
        Me.cboUpperJaw1323.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboUpperJaw1323, OPUS.UI.General.FieldType.Numeric)
        Me.cboUpperJaw1323.FormattingEnabled = True
        Me.cboUpperJaw1323.IntegralHeight = False
        Me.cboUpperJaw1323.Location = New System.Drawing.Point(48, 17)
        Me.ErrorProvider.SetMaxSize(Me.cboUpperJaw1323, 0)
        Me.ErrorProvider.SetMinSize(Me.cboUpperJaw1323, 0)
        Me.cboUpperJaw1323.Name = "cboUpperJaw1323"
        Me.cboUpperJaw1323.Size = New System.Drawing.Size(33, 21)
        Me.cboUpperJaw1323.TabIndex = 1
        '
        'cboUpperJaw2428
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboUpperJaw2428, True)
        Me.cboUpperJaw2428.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboUpperJaw2428, OPUS.UI.General.FieldType.Numeric)
        Me.cboUpperJaw2428.FormattingEnabled = True
        Me.cboUpperJaw2428.IntegralHeight = False
        Me.cboUpperJaw2428.Location = New System.Drawing.Point(80, 17)
        Me.ErrorProvider.SetMaxSize(Me.cboUpperJaw2428, 0)
        Me.ErrorProvider.SetMinSize(Me.cboUpperJaw2428, 0)
        Me.cboUpperJaw2428.Name = "cboUpperJaw2428"
        Me.cboUpperJaw2428.Size = New System.Drawing.Size(33, 21)
        Me.cboUpperJaw2428.TabIndex = 2
        '
        'cboLowerJaw4333
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboLowerJaw4333, True)
        Me.cboLowerJaw4333.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboLowerJaw4333, OPUS.UI.General.FieldType.Numeric)
        Me.cboLowerJaw4333.FormattingEnabled = True
        Me.cboLowerJaw4333.IntegralHeight = False
        Me.cboLowerJaw4333.Location = New System.Drawing.Point(48, 37)
        Me.ErrorProvider.SetMaxSize(Me.cboLowerJaw4333, 0)
        Me.ErrorProvider.SetMinSize(Me.cboLowerJaw4333, 0)
        Me.cboLowerJaw4333.Name = "cboLowerJaw4333"
        Me.cboLowerJaw4333.Size = New System.Drawing.Size(33, 21)
        Me.cboLowerJaw4333.TabIndex = 4
        '
        'cboLowerJaw3438
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboLowerJaw3438, True)
        Me.cboLowerJaw3438.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboLowerJaw3438, OPUS.UI.General.FieldType.Numeric)
        Me.cboLowerJaw3438.FormattingEnabled = True
        Me.cboLowerJaw3438.IntegralHeight = False
        Me.cboLowerJaw3438.Location = New System.Drawing.Point(80, 37)
        Me.ErrorProvider.SetMaxSize(Me.cboLowerJaw3438, 0)
        Me.ErrorProvider.SetMinSize(Me.cboLowerJaw3438, 0)
        Me.cboLowerJaw3438.Name = "cboLowerJaw3438"
        Me.cboLowerJaw3438.Size = New System.Drawing.Size(33, 21)
        Me.cboLowerJaw3438.TabIndex = 5
        '
        'cboLowerJaw4844
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboLowerJaw4844, True)
        Me.cboLowerJaw4844.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboLowerJaw4844, OPUS.UI.General.FieldType.Numeric)
        Me.cboLowerJaw4844.FormattingEnabled = True
        Me.cboLowerJaw4844.IntegralHeight = False
        Me.cboLowerJaw4844.Location = New System.Drawing.Point(16, 37)
        Me.ErrorProvider.SetMaxSize(Me.cboLowerJaw4844, 0)
        Me.ErrorProvider.SetMinSize(Me.cboLowerJaw4844, 0)
        Me.cboLowerJaw4844.Name = "cboLowerJaw4844"
        Me.cboLowerJaw4844.Size = New System.Drawing.Size(33, 21)
        Me.cboLowerJaw4844.TabIndex = 3
        '
        'cboUpperJaw1814
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboUpperJaw1814, True)
        Me.cboUpperJaw1814.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboUpperJaw1814, OPUS.UI.General.FieldType.Numeric)
        Me.cboUpperJaw1814.FormattingEnabled = True
        Me.cboUpperJaw1814.IntegralHeight = False
        Me.cboUpperJaw1814.Location = New System.Drawing.Point(16, 17)
        Me.ErrorProvider.SetMaxSize(Me.cboUpperJaw1814, 0)
        Me.ErrorProvider.SetMinSize(Me.cboUpperJaw1814, 0)
        Me.cboUpperJaw1814.Name = "cboUpperJaw1814"
        Me.cboUpperJaw1814.Size = New System.Drawing.Size(33, 21)
        Me.cboUpperJaw1814.TabIndex = 0
        '
        'chkReferralFromHealthCenter
        '
        Me.chkReferralFromHealthCenter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReferralFromHealthCenter.DockingControl = Nothing
        Me.chkReferralFromHealthCenter.Enabled = False
        Me.chkReferralFromHealthCenter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReferralFromHealthCenter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReferralFromHealthCenter.Location = New System.Drawing.Point(285, 211)
        Me.chkReferralFromHealthCenter.Name = "chkReferralFromHealthCenter"
        Me.chkReferralFromHealthCenter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReferralFromHealthCenter.Size = New System.Drawing.Size(210, 17)
        Me.chkReferralFromHealthCenter.TabIndex = 76
        Me.chkReferralFromHealthCenter.Text = "Henvist fra Helsestasjon inneværende periode"
        Me.chkReferralFromHealthCenter.UseVisualStyleBackColor = False
        Me.chkReferralFromHealthCenter.Visible = False
        '
        'grpAbonnemangsRisk
        '
        Me.grpAbonnemangsRisk.Controls.Add(Me.InfoAbRisk)
        Me.grpAbonnemangsRisk.Controls.Add(Me.cboAbRisk)
        Me.grpAbonnemangsRisk.Controls.Add(Me.lblCalulatedAbRiskSum)
        Me.grpAbonnemangsRisk.Controls.Add(Me.lblAbRisk)
        Me.grpAbonnemangsRisk.Controls.Add(Me.lblCalculatedAbRisk)
        Me.grpAbonnemangsRisk.Location = New System.Drawing.Point(357, 211)
        Me.grpAbonnemangsRisk.Name = "grpAbonnemangsRisk"
        Me.grpAbonnemangsRisk.Size = New System.Drawing.Size(156, 62)
        Me.grpAbonnemangsRisk.TabIndex = 73
        Me.grpAbonnemangsRisk.TabStop = False
        Me.grpAbonnemangsRisk.Text = "Abonnemangsrisk"
        '
        'InfoAbRisk
        '
        Me.InfoAbRisk.Image = My.Resources.Resources.information
        Me.InfoAbRisk.Location = New System.Drawing.Point(136, 37)
        Me.InfoAbRisk.Name = "InfoAbRisk"
        Me.InfoAbRisk.Size = New System.Drawing.Size(18, 18)
        Me.InfoAbRisk.TabIndex = 81
        Me.InfoAbRisk.TabStop = False
        Me.InfoAbRisk.Visible = False
        '
        'cboAbRisk
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboAbRisk, True)
        Me.ErrorProvider.SetFieldType(Me.cboAbRisk, OPUS.UI.General.FieldType.Numeric)
        Me.cboAbRisk.FormattingEnabled = True
        Me.cboAbRisk.IntegralHeight = False
        Me.cboAbRisk.Location = New System.Drawing.Point(93, 35)
        Me.ErrorProvider.SetMaxSize(Me.cboAbRisk, 0)
        Me.ErrorProvider.SetMinSize(Me.cboAbRisk, 0)
        Me.cboAbRisk.Name = "cboAbRisk"
        Me.cboAbRisk.Size = New System.Drawing.Size(41, 21)
        Me.cboAbRisk.TabIndex = 3
        '
        'lblCalulatedAbRiskSum
        '
        Me.lblCalulatedAbRiskSum.BorderColor = System.Drawing.Color.Black
        Me.lblCalulatedAbRiskSum.BorderWidth = 1
        Me.lblCalulatedAbRiskSum.Location = New System.Drawing.Point(98, 17)
        Me.lblCalulatedAbRiskSum.Name = "lblCalulatedAbRiskSum"
        Me.lblCalulatedAbRiskSum.Size = New System.Drawing.Size(36, 16)
        Me.lblCalulatedAbRiskSum.TabIndex = 2
        Me.lblCalulatedAbRiskSum.Text = "0"
        Me.lblCalulatedAbRiskSum.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblAbRisk
        '
        Me.lblAbRisk.BorderColor = System.Drawing.Color.Black
        Me.lblAbRisk.BorderWidth = 1
        Me.lblAbRisk.Location = New System.Drawing.Point(9, 39)
        Me.lblAbRisk.Name = "lblAbRisk"
        Me.lblAbRisk.Size = New System.Drawing.Size(83, 18)
        Me.lblAbRisk.TabIndex = 1
        Me.lblAbRisk.Text = "Abo. risk:"
        Me.lblAbRisk.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCalculatedAbRisk
        '
        Me.lblCalculatedAbRisk.BorderColor = System.Drawing.Color.Black
        Me.lblCalculatedAbRisk.BorderWidth = 1
        Me.lblCalculatedAbRisk.Location = New System.Drawing.Point(8, 17)
        Me.lblCalculatedAbRisk.Name = "lblCalculatedAbRisk"
        Me.lblCalculatedAbRisk.Size = New System.Drawing.Size(84, 18)
        Me.lblCalculatedAbRisk.TabIndex = 0
        Me.lblCalculatedAbRisk.Text = "Ber. Abo. risk:"
        Me.lblCalculatedAbRisk.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmRiskCPTG
        '
        Me.frmRiskCPTG.Controls.Add(Me.InfoGeneral)
        Me.frmRiskCPTG.Controls.Add(Me.InfoTechnical)
        Me.frmRiskCPTG.Controls.Add(Me.InfoParodontitis)
        Me.frmRiskCPTG.Controls.Add(Me.InfoCaries)
        Me.frmRiskCPTG.Controls.Add(Me.cboGeneral)
        Me.frmRiskCPTG.Controls.Add(Me.cboTechnical)
        Me.frmRiskCPTG.Controls.Add(Me.cboParodontitis)
        Me.frmRiskCPTG.Controls.Add(Me.cboCaries)
        Me.frmRiskCPTG.Controls.Add(Me.lblTechnical)
        Me.frmRiskCPTG.Controls.Add(Me.lblParodontitis)
        Me.frmRiskCPTG.Controls.Add(Me.lblCaries)
        Me.frmRiskCPTG.Controls.Add(Me.lblGeneral)
        Me.frmRiskCPTG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmRiskCPTG.Location = New System.Drawing.Point(357, 19)
        Me.frmRiskCPTG.Name = "frmRiskCPTG"
        Me.frmRiskCPTG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmRiskCPTG.Size = New System.Drawing.Size(158, 112)
        Me.frmRiskCPTG.TabIndex = 72
        Me.frmRiskCPTG.TabStop = False
        Me.frmRiskCPTG.Text = "C-P-T-G risk"
        '
        'InfoGeneral
        '
        Me.InfoGeneral.Image = My.Resources.Resources.information
        Me.InfoGeneral.Location = New System.Drawing.Point(137, 86)
        Me.InfoGeneral.Name = "InfoGeneral"
        Me.InfoGeneral.Size = New System.Drawing.Size(18, 18)
        Me.InfoGeneral.TabIndex = 80
        Me.InfoGeneral.TabStop = False
        Me.InfoGeneral.Visible = False
        '
        'InfoTechnical
        '
        Me.InfoTechnical.Image = My.Resources.Resources.information
        Me.InfoTechnical.Location = New System.Drawing.Point(137, 62)
        Me.InfoTechnical.Name = "InfoTechnical"
        Me.InfoTechnical.Size = New System.Drawing.Size(18, 18)
        Me.InfoTechnical.TabIndex = 79
        Me.InfoTechnical.TabStop = False
        Me.InfoTechnical.Visible = False
        '
        'InfoParodontitis
        '
        Me.InfoParodontitis.Image = My.Resources.Resources.information
        Me.InfoParodontitis.Location = New System.Drawing.Point(137, 38)
        Me.InfoParodontitis.Name = "InfoParodontitis"
        Me.InfoParodontitis.Size = New System.Drawing.Size(18, 18)
        Me.InfoParodontitis.TabIndex = 78
        Me.InfoParodontitis.TabStop = False
        Me.InfoParodontitis.Visible = False
        '
        'InfoCaries
        '
        Me.InfoCaries.Image = My.Resources.Resources.information
        Me.InfoCaries.Location = New System.Drawing.Point(137, 14)
        Me.InfoCaries.Name = "InfoCaries"
        Me.InfoCaries.Size = New System.Drawing.Size(18, 18)
        Me.InfoCaries.TabIndex = 77
        Me.InfoCaries.TabStop = False
        Me.InfoCaries.Visible = False
        '
        'cboGeneral
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboGeneral, True)
        Me.cboGeneral.BackColor = System.Drawing.SystemColors.Window
        Me.cboGeneral.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGeneral.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboGeneral, OPUS.UI.General.FieldType.Numeric)
        Me.cboGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGeneral.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGeneral.IntegralHeight = False
        Me.cboGeneral.Location = New System.Drawing.Point(93, 84)
        Me.ErrorProvider.SetMaxSize(Me.cboGeneral, 0)
        Me.ErrorProvider.SetMinSize(Me.cboGeneral, 0)
        Me.cboGeneral.Name = "cboGeneral"
        Me.cboGeneral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGeneral.Size = New System.Drawing.Size(41, 21)
        Me.cboGeneral.TabIndex = 11
        '
        'cboTechnical
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTechnical, True)
        Me.cboTechnical.BackColor = System.Drawing.SystemColors.Window
        Me.cboTechnical.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTechnical.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboTechnical, OPUS.UI.General.FieldType.Numeric)
        Me.cboTechnical.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTechnical.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTechnical.IntegralHeight = False
        Me.cboTechnical.Location = New System.Drawing.Point(93, 60)
        Me.ErrorProvider.SetMaxSize(Me.cboTechnical, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTechnical, 0)
        Me.cboTechnical.Name = "cboTechnical"
        Me.cboTechnical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTechnical.Size = New System.Drawing.Size(41, 21)
        Me.cboTechnical.TabIndex = 10
        '
        'cboParodontitis
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboParodontitis, True)
        Me.cboParodontitis.BackColor = System.Drawing.SystemColors.Window
        Me.cboParodontitis.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboParodontitis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboParodontitis, OPUS.UI.General.FieldType.Numeric)
        Me.cboParodontitis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboParodontitis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboParodontitis.IntegralHeight = False
        Me.cboParodontitis.Location = New System.Drawing.Point(93, 36)
        Me.ErrorProvider.SetMaxSize(Me.cboParodontitis, 0)
        Me.ErrorProvider.SetMinSize(Me.cboParodontitis, 0)
        Me.cboParodontitis.Name = "cboParodontitis"
        Me.cboParodontitis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboParodontitis.Size = New System.Drawing.Size(41, 21)
        Me.cboParodontitis.TabIndex = 9
        '
        'cboCaries
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboCaries, True)
        Me.cboCaries.BackColor = System.Drawing.SystemColors.Window
        Me.cboCaries.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCaries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboCaries, OPUS.UI.General.FieldType.Numeric)
        Me.cboCaries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCaries.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCaries.IntegralHeight = False
        Me.cboCaries.Location = New System.Drawing.Point(93, 12)
        Me.ErrorProvider.SetMaxSize(Me.cboCaries, 0)
        Me.ErrorProvider.SetMinSize(Me.cboCaries, 0)
        Me.cboCaries.Name = "cboCaries"
        Me.cboCaries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCaries.Size = New System.Drawing.Size(41, 21)
        Me.cboCaries.TabIndex = 8
        '
        'lblTechnical
        '
        Me.lblTechnical.BorderColor = System.Drawing.Color.Black
        Me.lblTechnical.BorderWidth = 1
        Me.lblTechnical.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTechnical.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTechnical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTechnical.Location = New System.Drawing.Point(6, 64)
        Me.lblTechnical.Name = "lblTechnical"
        Me.lblTechnical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTechnical.Size = New System.Drawing.Size(86, 14)
        Me.lblTechnical.TabIndex = 76
        Me.lblTechnical.Text = "Technical:"
        Me.lblTechnical.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblParodontitis
        '
        Me.lblParodontitis.BorderColor = System.Drawing.Color.Black
        Me.lblParodontitis.BorderWidth = 1
        Me.lblParodontitis.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParodontitis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParodontitis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParodontitis.Location = New System.Drawing.Point(6, 40)
        Me.lblParodontitis.Name = "lblParodontitis"
        Me.lblParodontitis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParodontitis.Size = New System.Drawing.Size(86, 14)
        Me.lblParodontitis.TabIndex = 75
        Me.lblParodontitis.Text = "Periodontitis:"
        Me.lblParodontitis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCaries
        '
        Me.lblCaries.BorderColor = System.Drawing.Color.Black
        Me.lblCaries.BorderWidth = 1
        Me.lblCaries.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCaries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCaries.Location = New System.Drawing.Point(6, 16)
        Me.lblCaries.Name = "lblCaries"
        Me.lblCaries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCaries.Size = New System.Drawing.Size(86, 14)
        Me.lblCaries.TabIndex = 74
        Me.lblCaries.Text = "Caries:"
        Me.lblCaries.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGeneral
        '
        Me.lblGeneral.BorderColor = System.Drawing.Color.Black
        Me.lblGeneral.BorderWidth = 1
        Me.lblGeneral.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGeneral.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGeneral.Location = New System.Drawing.Point(6, 88)
        Me.lblGeneral.Name = "lblGeneral"
        Me.lblGeneral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGeneral.Size = New System.Drawing.Size(86, 14)
        Me.lblGeneral.TabIndex = 73
        Me.lblGeneral.Text = "General:"
        Me.lblGeneral.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_frame_0
        '
        Me._frame_0.Controls.Add(Me.lblSelfPerceivedOralHealth)
        Me._frame_0.Controls.Add(Me.InfoSelfPerceivedOralHealth)
        Me._frame_0.Controls.Add(Me.cboSelfPerceivedOralHealth)
        Me._frame_0.Controls.Add(Me.lblTMDS)
        Me._frame_0.Controls.Add(Me.InfoTMDS)
        Me._frame_0.Controls.Add(Me.cboTMDS)
        Me._frame_0.Controls.Add(Me.InfoHygB)
        Me._frame_0.Controls.Add(Me.InfoHygI)
        Me._frame_0.Controls.Add(Me.InfoKost)
        Me._frame_0.Controls.Add(Me.InfoFluor)
        Me._frame_0.Controls.Add(Me.FluorCbo)
        Me._frame_0.Controls.Add(Me.HygBCbo)
        Me._frame_0.Controls.Add(Me.HygICbo)
        Me._frame_0.Controls.Add(Me.KostCbo)
        Me._frame_0.Controls.Add(Me._Label1_22)
        Me._frame_0.Controls.Add(Me._Label1_21)
        Me._frame_0.Controls.Add(Me._Label1_20)
        Me._frame_0.Controls.Add(Me._Label1_14)
        Me._frame_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frame.SetIndex(Me._frame_0, CType(0, Short))
        Me._frame_0.Location = New System.Drawing.Point(19, 19)
        Me._frame_0.Name = "_frame_0"
        Me._frame_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frame_0.Size = New System.Drawing.Size(158, 186)
        Me._frame_0.TabIndex = 65
        Me._frame_0.TabStop = False
        Me._frame_0.Text = "Egen adferd"
        '
        'InfoHygB
        '
        Me.InfoHygB.Image = My.Resources.Resources.information
        Me.InfoHygB.Location = New System.Drawing.Point(138, 86)
        Me.InfoHygB.Name = "InfoHygB"
        Me.InfoHygB.Size = New System.Drawing.Size(18, 18)
        Me.InfoHygB.TabIndex = 80
        Me.InfoHygB.TabStop = False
        Me.InfoHygB.Visible = False
        '
        'InfoHygI
        '
        Me.InfoHygI.Image = My.Resources.Resources.information
        Me.InfoHygI.Location = New System.Drawing.Point(138, 62)
        Me.InfoHygI.Name = "InfoHygI"
        Me.InfoHygI.Size = New System.Drawing.Size(18, 18)
        Me.InfoHygI.TabIndex = 79
        Me.InfoHygI.TabStop = False
        Me.InfoHygI.Visible = False
        '
        'InfoKost
        '
        Me.InfoKost.Image = My.Resources.Resources.information
        Me.InfoKost.Location = New System.Drawing.Point(138, 38)
        Me.InfoKost.Name = "InfoKost"
        Me.InfoKost.Size = New System.Drawing.Size(18, 18)
        Me.InfoKost.TabIndex = 78
        Me.InfoKost.TabStop = False
        Me.InfoKost.Visible = False
        '
        'InfoFluor
        '
        Me.InfoFluor.Image = My.Resources.Resources.information
        Me.InfoFluor.Location = New System.Drawing.Point(138, 14)
        Me.InfoFluor.Name = "InfoFluor"
        Me.InfoFluor.Size = New System.Drawing.Size(18, 18)
        Me.InfoFluor.TabIndex = 77
        Me.InfoFluor.TabStop = False
        Me.InfoFluor.Visible = False
        '
        'FluorCbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.FluorCbo, True)
        Me.FluorCbo.BackColor = System.Drawing.SystemColors.Window
        Me.FluorCbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.FluorCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.FluorCbo, OPUS.UI.General.FieldType.Numeric)
        Me.FluorCbo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FluorCbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FluorCbo.IntegralHeight = False
        Me.FluorCbo.Location = New System.Drawing.Point(94, 12)
        Me.ErrorProvider.SetMaxSize(Me.FluorCbo, 0)
        Me.ErrorProvider.SetMinSize(Me.FluorCbo, 0)
        Me.FluorCbo.Name = "FluorCbo"
        Me.FluorCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FluorCbo.Size = New System.Drawing.Size(41, 21)
        Me.FluorCbo.TabIndex = 0
        '
        'HygBCbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.HygBCbo, True)
        Me.HygBCbo.BackColor = System.Drawing.SystemColors.Window
        Me.HygBCbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.HygBCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.HygBCbo, OPUS.UI.General.FieldType.Numeric)
        Me.HygBCbo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HygBCbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HygBCbo.IntegralHeight = False
        Me.HygBCbo.Location = New System.Drawing.Point(94, 84)
        Me.ErrorProvider.SetMaxSize(Me.HygBCbo, 0)
        Me.ErrorProvider.SetMinSize(Me.HygBCbo, 0)
        Me.HygBCbo.Name = "HygBCbo"
        Me.HygBCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HygBCbo.Size = New System.Drawing.Size(41, 21)
        Me.HygBCbo.TabIndex = 3
        '
        'HygICbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.HygICbo, True)
        Me.HygICbo.BackColor = System.Drawing.SystemColors.Window
        Me.HygICbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.HygICbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.HygICbo, OPUS.UI.General.FieldType.Numeric)
        Me.HygICbo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HygICbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.HygICbo.IntegralHeight = False
        Me.HygICbo.Location = New System.Drawing.Point(94, 60)
        Me.ErrorProvider.SetMaxSize(Me.HygICbo, 0)
        Me.ErrorProvider.SetMinSize(Me.HygICbo, 0)
        Me.HygICbo.Name = "HygICbo"
        Me.HygICbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HygICbo.Size = New System.Drawing.Size(41, 21)
        Me.HygICbo.TabIndex = 2
        '
        'KostCbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.KostCbo, True)
        Me.KostCbo.BackColor = System.Drawing.SystemColors.Window
        Me.KostCbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.KostCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.KostCbo, OPUS.UI.General.FieldType.Numeric)
        Me.KostCbo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KostCbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KostCbo.IntegralHeight = False
        Me.KostCbo.Location = New System.Drawing.Point(94, 36)
        Me.ErrorProvider.SetMaxSize(Me.KostCbo, 0)
        Me.ErrorProvider.SetMinSize(Me.KostCbo, 0)
        Me.KostCbo.Name = "KostCbo"
        Me.KostCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.KostCbo.Size = New System.Drawing.Size(41, 21)
        Me.KostCbo.TabIndex = 1
        '
        '_Label1_22
        '
        Me._Label1_22.BorderColor = System.Drawing.Color.Black
        Me._Label1_22.BorderWidth = 1
        Me._Label1_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_22, CType(22, Short))
        Me._Label1_22.Location = New System.Drawing.Point(6, 88)
        Me._Label1_22.Name = "_Label1_22"
        Me._Label1_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_22.Size = New System.Drawing.Size(87, 14)
        Me._Label1_22.TabIndex = 69
        Me._Label1_22.Text = "Hygiene B:"
        Me._Label1_22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_21
        '
        Me._Label1_21.BorderColor = System.Drawing.Color.Black
        Me._Label1_21.BorderWidth = 1
        Me._Label1_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_21, CType(21, Short))
        Me._Label1_21.Location = New System.Drawing.Point(6, 64)
        Me._Label1_21.Name = "_Label1_21"
        Me._Label1_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_21.Size = New System.Drawing.Size(87, 14)
        Me._Label1_21.TabIndex = 68
        Me._Label1_21.Text = "Hygiene I:"
        Me._Label1_21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_20
        '
        Me._Label1_20.BorderColor = System.Drawing.Color.Black
        Me._Label1_20.BorderWidth = 1
        Me._Label1_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_20, CType(20, Short))
        Me._Label1_20.Location = New System.Drawing.Point(6, 40)
        Me._Label1_20.Name = "_Label1_20"
        Me._Label1_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_20.Size = New System.Drawing.Size(87, 14)
        Me._Label1_20.TabIndex = 67
        Me._Label1_20.Text = "Kosthold:"
        Me._Label1_20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_14
        '
        Me._Label1_14.BorderColor = System.Drawing.Color.Black
        Me._Label1_14.BorderWidth = 1
        Me._Label1_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_14, CType(14, Short))
        Me._Label1_14.Location = New System.Drawing.Point(6, 16)
        Me._Label1_14.Name = "_Label1_14"
        Me._Label1_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_14.Size = New System.Drawing.Size(87, 14)
        Me._Label1_14.TabIndex = 66
        Me._Label1_14.Text = "Fluor:"
        Me._Label1_14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_frame_1
        '
        Me._frame_1.Controls.Add(Me.InfoChewingAbility)
        Me._frame_1.Controls.Add(Me.cboChewingAbility)
        Me._frame_1.Controls.Add(Me.lblChewingAbility)
        Me._frame_1.Controls.Add(Me.InfoSI)
        Me._frame_1.Controls.Add(Me.InfoBI)
        Me._frame_1.Controls.Add(Me.InfoOral)
        Me._frame_1.Controls.Add(Me.InfoOI)
        Me._frame_1.Controls.Add(Me.InfoCPITN)
        Me._frame_1.Controls.Add(Me.InfoRisiko)
        Me._frame_1.Controls.Add(Me.cboSI)
        Me._frame_1.Controls.Add(Me.lblSI)
        Me._frame_1.Controls.Add(Me.cboBI)
        Me._frame_1.Controls.Add(Me.lblBI)
        Me._frame_1.Controls.Add(Me.OralCbo)
        Me._frame_1.Controls.Add(Me.OICbo)
        Me._frame_1.Controls.Add(Me.CPITNCbo)
        Me._frame_1.Controls.Add(Me.RisikoCbo)
        Me._frame_1.Controls.Add(Me._Label1_6)
        Me._frame_1.Controls.Add(Me._Label1_7)
        Me._frame_1.Controls.Add(Me._Label1_8)
        Me._frame_1.Controls.Add(Me._Label1_17)
        Me._frame_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frame.SetIndex(Me._frame_1, CType(1, Short))
        Me._frame_1.Location = New System.Drawing.Point(189, 19)
        Me._frame_1.Name = "_frame_1"
        Me._frame_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frame_1.Size = New System.Drawing.Size(158, 186)
        Me._frame_1.TabIndex = 60
        Me._frame_1.TabStop = False
        Me._frame_1.Text = "Div"
        '
        'InfoChewingAbility
        '
        Me.InfoChewingAbility.Image = My.Resources.Resources.information
        Me.InfoChewingAbility.Location = New System.Drawing.Point(138, 158)
        Me.InfoChewingAbility.Name = "InfoChewingAbility"
        Me.InfoChewingAbility.Size = New System.Drawing.Size(18, 18)
        Me.InfoChewingAbility.TabIndex = 84
        Me.InfoChewingAbility.TabStop = False
        Me.InfoChewingAbility.Visible = False
        '
        'cboChewingAbility
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboChewingAbility, True)
        Me.cboChewingAbility.BackColor = System.Drawing.SystemColors.Window
        Me.cboChewingAbility.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChewingAbility.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboChewingAbility, OPUS.UI.General.FieldType.Numeric)
        Me.cboChewingAbility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboChewingAbility.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChewingAbility.IntegralHeight = False
        Me.cboChewingAbility.Location = New System.Drawing.Point(93, 156)
        Me.ErrorProvider.SetMaxSize(Me.cboChewingAbility, 0)
        Me.ErrorProvider.SetMinSize(Me.cboChewingAbility, 0)
        Me.cboChewingAbility.Name = "cboChewingAbility"
        Me.cboChewingAbility.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChewingAbility.Size = New System.Drawing.Size(41, 21)
        Me.cboChewingAbility.TabIndex = 82
        '
        'lblChewingAbility
        '
        Me.lblChewingAbility.BorderColor = System.Drawing.Color.Black
        Me.lblChewingAbility.BorderWidth = 1
        Me.lblChewingAbility.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChewingAbility.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChewingAbility.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChewingAbility.Location = New System.Drawing.Point(7, 160)
        Me.lblChewingAbility.Name = "lblChewingAbility"
        Me.lblChewingAbility.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChewingAbility.Size = New System.Drawing.Size(86, 14)
        Me.lblChewingAbility.TabIndex = 83
        Me.lblChewingAbility.Text = "Chewing ability:"
        Me.lblChewingAbility.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InfoSI
        '
        Me.InfoSI.Image = My.Resources.Resources.information
        Me.InfoSI.Location = New System.Drawing.Point(138, 134)
        Me.InfoSI.Name = "InfoSI"
        Me.InfoSI.Size = New System.Drawing.Size(18, 18)
        Me.InfoSI.TabIndex = 81
        Me.InfoSI.TabStop = False
        Me.InfoSI.Visible = False
        '
        'InfoBI
        '
        Me.InfoBI.Image = My.Resources.Resources.information
        Me.InfoBI.Location = New System.Drawing.Point(138, 110)
        Me.InfoBI.Name = "InfoBI"
        Me.InfoBI.Size = New System.Drawing.Size(18, 18)
        Me.InfoBI.TabIndex = 80
        Me.InfoBI.TabStop = False
        Me.InfoBI.Visible = False
        '
        'InfoOral
        '
        Me.InfoOral.Image = My.Resources.Resources.information
        Me.InfoOral.Location = New System.Drawing.Point(138, 86)
        Me.InfoOral.Name = "InfoOral"
        Me.InfoOral.Size = New System.Drawing.Size(18, 18)
        Me.InfoOral.TabIndex = 79
        Me.InfoOral.TabStop = False
        Me.InfoOral.Visible = False
        '
        'InfoOI
        '
        Me.InfoOI.Image = My.Resources.Resources.information
        Me.InfoOI.Location = New System.Drawing.Point(138, 62)
        Me.InfoOI.Name = "InfoOI"
        Me.InfoOI.Size = New System.Drawing.Size(18, 18)
        Me.InfoOI.TabIndex = 78
        Me.InfoOI.TabStop = False
        Me.InfoOI.Visible = False
        '
        'InfoCPITN
        '
        Me.InfoCPITN.Image = My.Resources.Resources.information
        Me.InfoCPITN.Location = New System.Drawing.Point(138, 38)
        Me.InfoCPITN.Name = "InfoCPITN"
        Me.InfoCPITN.Size = New System.Drawing.Size(18, 18)
        Me.InfoCPITN.TabIndex = 77
        Me.InfoCPITN.TabStop = False
        Me.InfoCPITN.Visible = False
        '
        'InfoRisiko
        '
        Me.InfoRisiko.Image = My.Resources.Resources.information
        Me.InfoRisiko.Location = New System.Drawing.Point(138, 14)
        Me.InfoRisiko.Name = "InfoRisiko"
        Me.InfoRisiko.Size = New System.Drawing.Size(18, 18)
        Me.InfoRisiko.TabIndex = 76
        Me.InfoRisiko.TabStop = False
        Me.InfoRisiko.Visible = False
        '
        'cboSI
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboSI, True)
        Me.cboSI.BackColor = System.Drawing.SystemColors.Window
        Me.cboSI.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboSI, OPUS.UI.General.FieldType.Numeric)
        Me.cboSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSI.IntegralHeight = False
        Me.cboSI.Location = New System.Drawing.Point(93, 132)
        Me.ErrorProvider.SetMaxSize(Me.cboSI, 0)
        Me.ErrorProvider.SetMinSize(Me.cboSI, 0)
        Me.cboSI.Name = "cboSI"
        Me.cboSI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSI.Size = New System.Drawing.Size(41, 21)
        Me.cboSI.TabIndex = 67
        '
        'lblSI
        '
        Me.lblSI.BorderColor = System.Drawing.Color.Black
        Me.lblSI.BorderWidth = 1
        Me.lblSI.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSI.Location = New System.Drawing.Point(7, 136)
        Me.lblSI.Name = "lblSI"
        Me.lblSI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSI.Size = New System.Drawing.Size(86, 14)
        Me.lblSI.TabIndex = 68
        Me.lblSI.Text = "SI:"
        Me.lblSI.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboBI
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboBI, True)
        Me.cboBI.BackColor = System.Drawing.SystemColors.Window
        Me.cboBI.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboBI, OPUS.UI.General.FieldType.Numeric)
        Me.cboBI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBI.IntegralHeight = False
        Me.cboBI.Location = New System.Drawing.Point(93, 108)
        Me.ErrorProvider.SetMaxSize(Me.cboBI, 0)
        Me.ErrorProvider.SetMinSize(Me.cboBI, 0)
        Me.cboBI.Name = "cboBI"
        Me.cboBI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBI.Size = New System.Drawing.Size(41, 21)
        Me.cboBI.TabIndex = 65
        '
        'lblBI
        '
        Me.lblBI.BorderColor = System.Drawing.Color.Black
        Me.lblBI.BorderWidth = 1
        Me.lblBI.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBI.Location = New System.Drawing.Point(7, 112)
        Me.lblBI.Name = "lblBI"
        Me.lblBI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBI.Size = New System.Drawing.Size(86, 14)
        Me.lblBI.TabIndex = 66
        Me.lblBI.Text = "BI:"
        Me.lblBI.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OralCbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.OralCbo, True)
        Me.OralCbo.BackColor = System.Drawing.SystemColors.Window
        Me.OralCbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.OralCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.OralCbo, OPUS.UI.General.FieldType.Numeric)
        Me.OralCbo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OralCbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OralCbo.IntegralHeight = False
        Me.OralCbo.Location = New System.Drawing.Point(93, 84)
        Me.ErrorProvider.SetMaxSize(Me.OralCbo, 0)
        Me.ErrorProvider.SetMinSize(Me.OralCbo, 0)
        Me.OralCbo.Name = "OralCbo"
        Me.OralCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OralCbo.Size = New System.Drawing.Size(41, 21)
        Me.OralCbo.TabIndex = 7
        '
        'OICbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.OICbo, True)
        Me.OICbo.BackColor = System.Drawing.SystemColors.Window
        Me.OICbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.OICbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.OICbo, OPUS.UI.General.FieldType.Numeric)
        Me.OICbo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OICbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OICbo.IntegralHeight = False
        Me.OICbo.Location = New System.Drawing.Point(93, 60)
        Me.ErrorProvider.SetMaxSize(Me.OICbo, 0)
        Me.ErrorProvider.SetMinSize(Me.OICbo, 0)
        Me.OICbo.Name = "OICbo"
        Me.OICbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OICbo.Size = New System.Drawing.Size(41, 21)
        Me.OICbo.TabIndex = 6
        '
        'CPITNCbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.CPITNCbo, True)
        Me.CPITNCbo.BackColor = System.Drawing.SystemColors.Window
        Me.CPITNCbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.CPITNCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.CPITNCbo, OPUS.UI.General.FieldType.Numeric)
        Me.CPITNCbo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CPITNCbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CPITNCbo.IntegralHeight = False
        Me.CPITNCbo.Location = New System.Drawing.Point(93, 36)
        Me.ErrorProvider.SetMaxSize(Me.CPITNCbo, 0)
        Me.ErrorProvider.SetMinSize(Me.CPITNCbo, 0)
        Me.CPITNCbo.Name = "CPITNCbo"
        Me.CPITNCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CPITNCbo.Size = New System.Drawing.Size(41, 21)
        Me.CPITNCbo.TabIndex = 5
        '
        'RisikoCbo
        '
        Me.ErrorProvider.SetAllowEmpty(Me.RisikoCbo, True)
        Me.RisikoCbo.BackColor = System.Drawing.SystemColors.Window
        Me.RisikoCbo.Cursor = System.Windows.Forms.Cursors.Default
        Me.RisikoCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.RisikoCbo, OPUS.UI.General.FieldType.Numeric)
        Me.RisikoCbo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RisikoCbo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RisikoCbo.IntegralHeight = False
        Me.RisikoCbo.Location = New System.Drawing.Point(93, 12)
        Me.ErrorProvider.SetMaxSize(Me.RisikoCbo, 0)
        Me.ErrorProvider.SetMinSize(Me.RisikoCbo, 0)
        Me.RisikoCbo.Name = "RisikoCbo"
        Me.RisikoCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RisikoCbo.Size = New System.Drawing.Size(41, 21)
        Me.RisikoCbo.TabIndex = 4
        '
        '_Label1_6
        '
        Me._Label1_6.BorderColor = System.Drawing.Color.Black
        Me._Label1_6.BorderWidth = 1
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_6, CType(6, Short))
        Me._Label1_6.Location = New System.Drawing.Point(-5, 64)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(98, 14)
        Me._Label1_6.TabIndex = 64
        Me._Label1_6.Text = "Okklusjonsindeks:"
        Me._Label1_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_7
        '
        Me._Label1_7.BorderColor = System.Drawing.Color.Black
        Me._Label1_7.BorderWidth = 1
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_7, CType(7, Short))
        Me._Label1_7.Location = New System.Drawing.Point(7, 40)
        Me._Label1_7.Name = "_Label1_7"
        Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_7.Size = New System.Drawing.Size(86, 14)
        Me._Label1_7.TabIndex = 63
        Me._Label1_7.Text = "CPITN max:"
        Me._Label1_7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_8
        '
        Me._Label1_8.BorderColor = System.Drawing.Color.Black
        Me._Label1_8.BorderWidth = 1
        Me._Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_8, CType(8, Short))
        Me._Label1_8.Location = New System.Drawing.Point(7, 16)
        Me._Label1_8.Name = "_Label1_8"
        Me._Label1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_8.Size = New System.Drawing.Size(86, 14)
        Me._Label1_8.TabIndex = 62
        Me._Label1_8.Text = "Risiko:"
        Me._Label1_8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_17
        '
        Me._Label1_17.BorderColor = System.Drawing.Color.Black
        Me._Label1_17.BorderWidth = 1
        Me._Label1_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_17, CType(17, Short))
        Me._Label1_17.Location = New System.Drawing.Point(7, 88)
        Me._Label1_17.Name = "_Label1_17"
        Me._Label1_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_17.Size = New System.Drawing.Size(86, 14)
        Me._Label1_17.TabIndex = 61
        Me._Label1_17.Text = "Oral Patologi:"
        Me._Label1_17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NeitakkChk
        '
        Me.NeitakkChk.Cursor = System.Windows.Forms.Cursors.Default
        Me.NeitakkChk.DockingControl = Nothing
        Me.NeitakkChk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NeitakkChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NeitakkChk.Location = New System.Drawing.Point(40, 211)
        Me.NeitakkChk.Name = "NeitakkChk"
        Me.NeitakkChk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NeitakkChk.Size = New System.Drawing.Size(210, 17)
        Me.NeitakkChk.TabIndex = 12
        Me.NeitakkChk.Text = "Nei takk til tannhelsetjenestens tilbud"
        Me.NeitakkChk.UseVisualStyleBackColor = False
        '
        'FerdigChk
        '
        Me.FerdigChk.Cursor = System.Windows.Forms.Cursors.Default
        Me.FerdigChk.DockingControl = Nothing
        Me.FerdigChk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FerdigChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FerdigChk.Location = New System.Drawing.Point(40, 256)
        Me.FerdigChk.Name = "FerdigChk"
        Me.FerdigChk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FerdigChk.Size = New System.Drawing.Size(187, 17)
        Me.FerdigChk.TabIndex = 13
        Me.FerdigChk.Text = "Ferdigbehandlet"
        Me.FerdigChk.UseVisualStyleBackColor = False
        '
        'IkkeMøttChk
        '
        Me.IkkeMøttChk.Cursor = System.Windows.Forms.Cursors.Default
        Me.IkkeMøttChk.DockingControl = Nothing
        Me.IkkeMøttChk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IkkeMøttChk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.IkkeMøttChk.Location = New System.Drawing.Point(40, 234)
        Me.IkkeMøttChk.Name = "IkkeMøttChk"
        Me.IkkeMøttChk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IkkeMøttChk.Size = New System.Drawing.Size(182, 17)
        Me.IkkeMøttChk.TabIndex = 14
        Me.IkkeMøttChk.Text = "Ikke møtt i inneværende periode"
        Me.IkkeMøttChk.UseVisualStyleBackColor = False
        '
        'chkIkkeInnkPgaKap
        '
        Me.chkIkkeInnkPgaKap.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIkkeInnkPgaKap.DockingControl = Nothing
        Me.chkIkkeInnkPgaKap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIkkeInnkPgaKap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIkkeInnkPgaKap.Location = New System.Drawing.Point(285, 256)
        Me.chkIkkeInnkPgaKap.Name = "chkIkkeInnkPgaKap"
        Me.chkIkkeInnkPgaKap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIkkeInnkPgaKap.Size = New System.Drawing.Size(182, 17)
        Me.chkIkkeInnkPgaKap.TabIndex = 15
        Me.chkIkkeInnkPgaKap.Text = "Ikke innkallt grunnet kapasitet"
        Me.chkIkkeInnkPgaKap.UseVisualStyleBackColor = False
        Me.chkIkkeInnkPgaKap.Visible = False
        '
        'chkIkkeInnkIflgPlan
        '
        Me.chkIkkeInnkIflgPlan.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIkkeInnkIflgPlan.DockingControl = Nothing
        Me.chkIkkeInnkIflgPlan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIkkeInnkIflgPlan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIkkeInnkIflgPlan.Location = New System.Drawing.Point(285, 234)
        Me.chkIkkeInnkIflgPlan.Name = "chkIkkeInnkIflgPlan"
        Me.chkIkkeInnkIflgPlan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIkkeInnkIflgPlan.Size = New System.Drawing.Size(182, 17)
        Me.chkIkkeInnkIflgPlan.TabIndex = 16
        Me.chkIkkeInnkIflgPlan.Text = "Ikke innkallt ifølge planen"
        Me.chkIkkeInnkIflgPlan.UseVisualStyleBackColor = False
        Me.chkIkkeInnkIflgPlan.Visible = False
        '
        '_Label1_28
        '
        Me._Label1_28.BorderColor = System.Drawing.Color.Black
        Me._Label1_28.BorderWidth = 1
        Me._Label1_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_28, CType(28, Short))
        Me._Label1_28.Location = New System.Drawing.Point(243, 48)
        Me._Label1_28.Name = "_Label1_28"
        Me._Label1_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_28.Size = New System.Drawing.Size(49, 14)
        Me._Label1_28.TabIndex = 90
        Me._Label1_28.Text = "DS:"
        Me._Label1_28.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_1
        '
        Me._Label1_1.BorderColor = System.Drawing.Color.Black
        Me._Label1_1.BorderWidth = 1
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(148, 48)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(49, 14)
        Me._Label1_1.TabIndex = 89
        Me._Label1_1.Text = "DT:"
        Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FSL
        '
        Me.FSL.BorderColor = System.Drawing.Color.Black
        Me.FSL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FSL.BorderWidth = 1
        Me.FSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.FSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FSL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FSL.Location = New System.Drawing.Point(293, 78)
        Me.FSL.Name = "FSL"
        Me.FSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FSL.Size = New System.Drawing.Size(29, 17)
        Me.FSL.TabIndex = 88
        '
        'MSL
        '
        Me.MSL.BorderColor = System.Drawing.Color.Black
        Me.MSL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MSL.BorderWidth = 1
        Me.MSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.MSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MSL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MSL.Location = New System.Drawing.Point(293, 62)
        Me.MSL.Name = "MSL"
        Me.MSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MSL.Size = New System.Drawing.Size(29, 17)
        Me.MSL.TabIndex = 87
        '
        'DSL
        '
        Me.DSL.BorderColor = System.Drawing.Color.Black
        Me.DSL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DSL.BorderWidth = 1
        Me.DSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.DSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DSL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DSL.Location = New System.Drawing.Point(293, 47)
        Me.DSL.Name = "DSL"
        Me.DSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DSL.Size = New System.Drawing.Size(29, 17)
        Me.DSL.TabIndex = 86
        '
        'SSL
        '
        Me.SSL.BorderColor = System.Drawing.Color.Black
        Me.SSL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SSL.BorderWidth = 1
        Me.SSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SSL.Location = New System.Drawing.Point(293, 30)
        Me.SSL.Name = "SSL"
        Me.SSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SSL.Size = New System.Drawing.Size(29, 17)
        Me.SSL.TabIndex = 85
        Me.SSL.Visible = False
        '
        '_Label1_31
        '
        Me._Label1_31.BorderColor = System.Drawing.Color.Black
        Me._Label1_31.BorderWidth = 1
        Me._Label1_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_31.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_31, CType(31, Short))
        Me._Label1_31.Location = New System.Drawing.Point(243, 64)
        Me._Label1_31.Name = "_Label1_31"
        Me._Label1_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_31.Size = New System.Drawing.Size(49, 14)
        Me._Label1_31.TabIndex = 84
        Me._Label1_31.Text = "MS:"
        Me._Label1_31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_30
        '
        Me._Label1_30.BorderColor = System.Drawing.Color.Black
        Me._Label1_30.BorderWidth = 1
        Me._Label1_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_30, CType(30, Short))
        Me._Label1_30.Location = New System.Drawing.Point(243, 80)
        Me._Label1_30.Name = "_Label1_30"
        Me._Label1_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_30.Size = New System.Drawing.Size(49, 14)
        Me._Label1_30.TabIndex = 83
        Me._Label1_30.Text = "FS:"
        Me._Label1_30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_29
        '
        Me._Label1_29.BorderColor = System.Drawing.Color.Black
        Me._Label1_29.BorderWidth = 1
        Me._Label1_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_29, CType(29, Short))
        Me._Label1_29.Location = New System.Drawing.Point(243, 32)
        Me._Label1_29.Name = "_Label1_29"
        Me._Label1_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_29.Size = New System.Drawing.Size(49, 14)
        Me._Label1_29.TabIndex = 82
        Me._Label1_29.Text = "SS:"
        Me._Label1_29.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._Label1_29.Visible = False
        '
        '_Label1_27
        '
        Me._Label1_27.BorderColor = System.Drawing.Color.Black
        Me._Label1_27.BorderWidth = 1
        Me._Label1_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_27, CType(27, Short))
        Me._Label1_27.Location = New System.Drawing.Point(243, 96)
        Me._Label1_27.Name = "_Label1_27"
        Me._Label1_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_27.Size = New System.Drawing.Size(49, 14)
        Me._Label1_27.TabIndex = 81
        Me._Label1_27.Text = "DFS:"
        Me._Label1_27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DFSL
        '
        Me.DFSL.BorderColor = System.Drawing.Color.Black
        Me.DFSL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DFSL.BorderWidth = 1
        Me.DFSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.DFSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DFSL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DFSL.Location = New System.Drawing.Point(293, 94)
        Me.DFSL.Name = "DFSL"
        Me.DFSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DFSL.Size = New System.Drawing.Size(29, 17)
        Me.DFSL.TabIndex = 80
        '
        'lblHenvistData
        '
        Me.lblHenvistData.BorderColor = System.Drawing.Color.Black
        Me.lblHenvistData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHenvistData.BorderWidth = 1
        Me.lblHenvistData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHenvistData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHenvistData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHenvistData.Location = New System.Drawing.Point(102, 198)
        Me.lblHenvistData.Name = "lblHenvistData"
        Me.lblHenvistData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHenvistData.Size = New System.Drawing.Size(269, 17)
        Me.lblHenvistData.TabIndex = 22
        '
        'lblKaries
        '
        Me.lblKaries.BorderColor = System.Drawing.Color.Black
        Me.lblKaries.BorderWidth = 1
        Me.lblKaries.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKaries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKaries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKaries.Location = New System.Drawing.Point(328, 128)
        Me.lblKaries.Name = "lblKaries"
        Me.lblKaries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKaries.Size = New System.Drawing.Size(139, 14)
        Me.lblKaries.TabIndex = 70
        Me.lblKaries.Text = "Kariesrisk:"
        Me.lblKaries.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblKaries.Visible = False
        '
        'DMFSL
        '
        Me.DMFSL.BorderColor = System.Drawing.Color.Black
        Me.DMFSL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DMFSL.BorderWidth = 1
        Me.DMFSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.DMFSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DMFSL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DMFSL.Location = New System.Drawing.Point(293, 110)
        Me.DMFSL.Name = "DMFSL"
        Me.DMFSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DMFSL.Size = New System.Drawing.Size(29, 17)
        Me.DMFSL.TabIndex = 34
        '
        '_Label1_26
        '
        Me._Label1_26.BorderColor = System.Drawing.Color.Black
        Me._Label1_26.BorderWidth = 1
        Me._Label1_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_26, CType(26, Short))
        Me._Label1_26.Location = New System.Drawing.Point(243, 112)
        Me._Label1_26.Name = "_Label1_26"
        Me._Label1_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_26.Size = New System.Drawing.Size(49, 14)
        Me._Label1_26.TabIndex = 79
        Me._Label1_26.Text = "DMFS:"
        Me._Label1_26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AproxDL
        '
        Me.AproxDL.BorderColor = System.Drawing.Color.Black
        Me.AproxDL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AproxDL.BorderWidth = 1
        Me.AproxDL.Cursor = System.Windows.Forms.Cursors.Default
        Me.AproxDL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AproxDL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AproxDL.Location = New System.Drawing.Point(468, 30)
        Me.AproxDL.Name = "AproxDL"
        Me.AproxDL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AproxDL.Size = New System.Drawing.Size(29, 17)
        Me.AproxDL.TabIndex = 35
        '
        '_Label1_25
        '
        Me._Label1_25.BorderColor = System.Drawing.Color.Black
        Me._Label1_25.BorderWidth = 1
        Me._Label1_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_25, CType(25, Short))
        Me._Label1_25.Location = New System.Drawing.Point(328, 32)
        Me._Label1_25.Name = "_Label1_25"
        Me._Label1_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_25.Size = New System.Drawing.Size(139, 14)
        Me._Label1_25.TabIndex = 78
        Me._Label1_25.Text = "DS-a:"
        Me._Label1_25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AproxFL
        '
        Me.AproxFL.BorderColor = System.Drawing.Color.Black
        Me.AproxFL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AproxFL.BorderWidth = 1
        Me.AproxFL.Cursor = System.Windows.Forms.Cursors.Default
        Me.AproxFL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AproxFL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AproxFL.Location = New System.Drawing.Point(468, 46)
        Me.AproxFL.Name = "AproxFL"
        Me.AproxFL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AproxFL.Size = New System.Drawing.Size(29, 17)
        Me.AproxFL.TabIndex = 36
        '
        '_Label1_16
        '
        Me._Label1_16.BorderColor = System.Drawing.Color.Black
        Me._Label1_16.BorderWidth = 1
        Me._Label1_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_16, CType(16, Short))
        Me._Label1_16.Location = New System.Drawing.Point(328, 48)
        Me._Label1_16.Name = "_Label1_16"
        Me._Label1_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_16.Size = New System.Drawing.Size(139, 14)
        Me._Label1_16.TabIndex = 77
        Me._Label1_16.Text = "FS-a:"
        Me._Label1_16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DFTL
        '
        Me.DFTL.BorderColor = System.Drawing.Color.Black
        Me.DFTL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DFTL.BorderWidth = 1
        Me.DFTL.Cursor = System.Windows.Forms.Cursors.Default
        Me.DFTL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DFTL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DFTL.Location = New System.Drawing.Point(198, 94)
        Me.DFTL.Name = "DFTL"
        Me.DFTL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DFTL.Size = New System.Drawing.Size(29, 17)
        Me.DFTL.TabIndex = 58
        '
        '_Label1_24
        '
        Me._Label1_24.BorderColor = System.Drawing.Color.Black
        Me._Label1_24.BorderWidth = 1
        Me._Label1_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_24, CType(24, Short))
        Me._Label1_24.Location = New System.Drawing.Point(148, 96)
        Me._Label1_24.Name = "_Label1_24"
        Me._Label1_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_24.Size = New System.Drawing.Size(49, 14)
        Me._Label1_24.TabIndex = 57
        Me._Label1_24.Text = "DFT:"
        Me._Label1_24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'AproxD1D2
        '
        Me.AproxD1D2.BorderColor = System.Drawing.Color.Black
        Me.AproxD1D2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AproxD1D2.BorderWidth = 1
        Me.AproxD1D2.Cursor = System.Windows.Forms.Cursors.Default
        Me.AproxD1D2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AproxD1D2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AproxD1D2.Location = New System.Drawing.Point(468, 78)
        Me.AproxD1D2.Name = "AproxD1D2"
        Me.AproxD1D2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AproxD1D2.Size = New System.Drawing.Size(29, 17)
        Me.AproxD1D2.TabIndex = 39
        '
        '_Label1_23
        '
        Me._Label1_23.BorderColor = System.Drawing.Color.Black
        Me._Label1_23.BorderWidth = 1
        Me._Label1_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_23, CType(23, Short))
        Me._Label1_23.Location = New System.Drawing.Point(328, 80)
        Me._Label1_23.Name = "_Label1_23"
        Me._Label1_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_23.Size = New System.Drawing.Size(139, 14)
        Me._Label1_23.TabIndex = 56
        Me._Label1_23.Text = "D1D2-a:"
        Me._Label1_23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_2
        '
        Me._Label1_2.BorderColor = System.Drawing.Color.Black
        Me._Label1_2.BorderWidth = 1
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
        Me._Label1_2.Location = New System.Drawing.Point(148, 32)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(49, 14)
        Me._Label1_2.TabIndex = 53
        Me._Label1_2.Text = "ST:"
        Me._Label1_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_9
        '
        Me._Label1_9.BorderColor = System.Drawing.Color.Black
        Me._Label1_9.BorderWidth = 1
        Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_9, CType(9, Short))
        Me._Label1_9.Location = New System.Drawing.Point(328, 96)
        Me._Label1_9.Name = "_Label1_9"
        Me._Label1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_9.Size = New System.Drawing.Size(139, 14)
        Me._Label1_9.TabIndex = 52
        Me._Label1_9.Text = "D1D2 flater:"
        Me._Label1_9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_10
        '
        Me._Label1_10.BorderColor = System.Drawing.Color.Black
        Me._Label1_10.BorderWidth = 1
        Me._Label1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_10, CType(10, Short))
        Me._Label1_10.Location = New System.Drawing.Point(328, 64)
        Me._Label1_10.Name = "_Label1_10"
        Me._Label1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_10.Size = New System.Drawing.Size(139, 14)
        Me._Label1_10.TabIndex = 51
        Me._Label1_10.Text = "DFS-a:"
        Me._Label1_10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_11
        '
        Me._Label1_11.BorderColor = System.Drawing.Color.Black
        Me._Label1_11.BorderWidth = 1
        Me._Label1_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_11, CType(11, Short))
        Me._Label1_11.Location = New System.Drawing.Point(148, 112)
        Me._Label1_11.Name = "_Label1_11"
        Me._Label1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_11.Size = New System.Drawing.Size(49, 14)
        Me._Label1_11.TabIndex = 50
        Me._Label1_11.Text = "DMFT:"
        Me._Label1_11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_12
        '
        Me._Label1_12.BorderColor = System.Drawing.Color.Black
        Me._Label1_12.BorderWidth = 1
        Me._Label1_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_12, CType(12, Short))
        Me._Label1_12.Location = New System.Drawing.Point(148, 80)
        Me._Label1_12.Name = "_Label1_12"
        Me._Label1_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_12.Size = New System.Drawing.Size(49, 14)
        Me._Label1_12.TabIndex = 49
        Me._Label1_12.Text = "FT:"
        Me._Label1_12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_13
        '
        Me._Label1_13.BorderColor = System.Drawing.Color.Black
        Me._Label1_13.BorderWidth = 1
        Me._Label1_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_13, CType(13, Short))
        Me._Label1_13.Location = New System.Drawing.Point(148, 64)
        Me._Label1_13.Name = "_Label1_13"
        Me._Label1_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_13.Size = New System.Drawing.Size(49, 14)
        Me._Label1_13.TabIndex = 48
        Me._Label1_13.Text = "MT:"
        Me._Label1_13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_15
        '
        Me._Label1_15.BorderColor = System.Drawing.Color.Black
        Me._Label1_15.BorderWidth = 1
        Me._Label1_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_15, CType(15, Short))
        Me._Label1_15.Location = New System.Drawing.Point(148, 128)
        Me._Label1_15.Name = "_Label1_15"
        Me._Label1_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_15.Size = New System.Drawing.Size(49, 14)
        Me._Label1_15.TabIndex = 47
        Me._Label1_15.Text = "DMFST:"
        Me._Label1_15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_18
        '
        Me._Label1_18.BorderColor = System.Drawing.Color.Black
        Me._Label1_18.BorderWidth = 1
        Me._Label1_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_18, CType(18, Short))
        Me._Label1_18.Location = New System.Drawing.Point(328, 112)
        Me._Label1_18.Name = "_Label1_18"
        Me._Label1_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_18.Size = New System.Drawing.Size(139, 14)
        Me._Label1_18.TabIndex = 46
        Me._Label1_18.Text = "D1D2 tenner:"
        Me._Label1_18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'STL
        '
        Me.STL.BorderColor = System.Drawing.Color.Black
        Me.STL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.STL.BorderWidth = 1
        Me.STL.Cursor = System.Windows.Forms.Cursors.Default
        Me.STL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.STL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.STL.Location = New System.Drawing.Point(198, 30)
        Me.STL.Name = "STL"
        Me.STL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.STL.Size = New System.Drawing.Size(29, 17)
        Me.STL.TabIndex = 45
        '
        'DTL
        '
        Me.DTL.BorderColor = System.Drawing.Color.Black
        Me.DTL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DTL.BorderWidth = 1
        Me.DTL.Cursor = System.Windows.Forms.Cursors.Default
        Me.DTL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DTL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DTL.Location = New System.Drawing.Point(198, 46)
        Me.DTL.Name = "DTL"
        Me.DTL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DTL.Size = New System.Drawing.Size(29, 17)
        Me.DTL.TabIndex = 44
        '
        'MTL
        '
        Me.MTL.BorderColor = System.Drawing.Color.Black
        Me.MTL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MTL.BorderWidth = 1
        Me.MTL.Cursor = System.Windows.Forms.Cursors.Default
        Me.MTL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MTL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.MTL.Location = New System.Drawing.Point(198, 62)
        Me.MTL.Name = "MTL"
        Me.MTL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MTL.Size = New System.Drawing.Size(29, 17)
        Me.MTL.TabIndex = 42
        '
        'FTL
        '
        Me.FTL.BorderColor = System.Drawing.Color.Black
        Me.FTL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FTL.BorderWidth = 1
        Me.FTL.Cursor = System.Windows.Forms.Cursors.Default
        Me.FTL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FTL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FTL.Location = New System.Drawing.Point(198, 78)
        Me.FTL.Name = "FTL"
        Me.FTL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FTL.Size = New System.Drawing.Size(29, 17)
        Me.FTL.TabIndex = 40
        '
        'DMFTL
        '
        Me.DMFTL.BorderColor = System.Drawing.Color.Black
        Me.DMFTL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DMFTL.BorderWidth = 1
        Me.DMFTL.Cursor = System.Windows.Forms.Cursors.Default
        Me.DMFTL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DMFTL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DMFTL.Location = New System.Drawing.Point(198, 110)
        Me.DMFTL.Name = "DMFTL"
        Me.DMFTL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DMFTL.Size = New System.Drawing.Size(29, 17)
        Me.DMFTL.TabIndex = 37
        '
        'DMFSTL
        '
        Me.DMFSTL.BorderColor = System.Drawing.Color.Black
        Me.DMFSTL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DMFSTL.BorderWidth = 1
        Me.DMFSTL.Cursor = System.Windows.Forms.Cursors.Default
        Me.DMFSTL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DMFSTL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DMFSTL.Location = New System.Drawing.Point(198, 126)
        Me.DMFSTL.Name = "DMFSTL"
        Me.DMFSTL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DMFSTL.Size = New System.Drawing.Size(29, 17)
        Me.DMFSTL.TabIndex = 33
        '
        'AproxL
        '
        Me.AproxL.BorderColor = System.Drawing.Color.Black
        Me.AproxL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AproxL.BorderWidth = 1
        Me.AproxL.Cursor = System.Windows.Forms.Cursors.Default
        Me.AproxL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AproxL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AproxL.Location = New System.Drawing.Point(468, 62)
        Me.AproxL.Name = "AproxL"
        Me.AproxL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AproxL.Size = New System.Drawing.Size(29, 17)
        Me.AproxL.TabIndex = 38
        '
        'DecFlL
        '
        Me.DecFlL.BorderColor = System.Drawing.Color.Black
        Me.DecFlL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DecFlL.BorderWidth = 1
        Me.DecFlL.Cursor = System.Windows.Forms.Cursors.Default
        Me.DecFlL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DecFlL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DecFlL.Location = New System.Drawing.Point(468, 94)
        Me.DecFlL.Name = "DecFlL"
        Me.DecFlL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DecFlL.Size = New System.Drawing.Size(29, 17)
        Me.DecFlL.TabIndex = 41
        '
        'DecTL
        '
        Me.DecTL.BorderColor = System.Drawing.Color.Black
        Me.DecTL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DecTL.BorderWidth = 1
        Me.DecTL.Cursor = System.Windows.Forms.Cursors.Default
        Me.DecTL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DecTL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DecTL.Location = New System.Drawing.Point(468, 110)
        Me.DecTL.Name = "DecTL"
        Me.DecTL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DecTL.Size = New System.Drawing.Size(29, 17)
        Me.DecTL.TabIndex = 43
        '
        '_Label1_5
        '
        Me._Label1_5.BorderColor = System.Drawing.Color.Black
        Me._Label1_5.BorderWidth = 1
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
        Me._Label1_5.Location = New System.Drawing.Point(10, 64)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(60, 14)
        Me._Label1_5.TabIndex = 32
        Me._Label1_5.Text = "Gruppe:"
        '
        '_Label1_4
        '
        Me._Label1_4.BorderColor = System.Drawing.Color.Black
        Me._Label1_4.BorderWidth = 1
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_4, CType(4, Short))
        Me._Label1_4.Location = New System.Drawing.Point(10, 127)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(60, 14)
        Me._Label1_4.TabIndex = 31
        Me._Label1_4.Text = "Ny Innk.:"
        Me._Label1_4.Visible = False
        '
        '_Label1_3
        '
        Me._Label1_3.BorderColor = System.Drawing.Color.Black
        Me._Label1_3.BorderWidth = 1
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
        Me._Label1_3.Location = New System.Drawing.Point(10, 95)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(60, 14)
        Me._Label1_3.TabIndex = 30
        Me._Label1_3.Text = "Intervall:"
        Me._Label1_3.Visible = False
        '
        '_Label1_0
        '
        Me._Label1_0.BorderColor = System.Drawing.Color.Black
        Me._Label1_0.BorderWidth = 1
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(10, 31)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(60, 14)
        Me._Label1_0.TabIndex = 29
        Me._Label1_0.Text = "Årskull:"
        '
        'AlderL
        '
        Me.AlderL.BorderColor = System.Drawing.Color.Black
        Me.AlderL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AlderL.BorderWidth = 1
        Me.AlderL.Cursor = System.Windows.Forms.Cursors.Default
        Me.AlderL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlderL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AlderL.Location = New System.Drawing.Point(72, 29)
        Me.AlderL.Name = "AlderL"
        Me.AlderL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AlderL.Size = New System.Drawing.Size(49, 17)
        Me.AlderL.TabIndex = 28
        '
        'GruppeL
        '
        Me.GruppeL.BorderColor = System.Drawing.Color.Black
        Me.GruppeL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GruppeL.BorderWidth = 1
        Me.GruppeL.Cursor = System.Windows.Forms.Cursors.Default
        Me.GruppeL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GruppeL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GruppeL.Location = New System.Drawing.Point(72, 62)
        Me.GruppeL.Name = "GruppeL"
        Me.GruppeL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GruppeL.Size = New System.Drawing.Size(49, 17)
        Me.GruppeL.TabIndex = 27
        '
        'IntervallL
        '
        Me.IntervallL.BorderColor = System.Drawing.Color.Black
        Me.IntervallL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IntervallL.BorderWidth = 1
        Me.IntervallL.Cursor = System.Windows.Forms.Cursors.Default
        Me.IntervallL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IntervallL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IntervallL.Location = New System.Drawing.Point(72, 93)
        Me.IntervallL.Name = "IntervallL"
        Me.IntervallL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IntervallL.Size = New System.Drawing.Size(49, 17)
        Me.IntervallL.TabIndex = 26
        Me.IntervallL.Visible = False
        '
        'NyInnkL
        '
        Me.NyInnkL.BorderColor = System.Drawing.Color.Black
        Me.NyInnkL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NyInnkL.BorderWidth = 1
        Me.NyInnkL.Cursor = System.Windows.Forms.Cursors.Default
        Me.NyInnkL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NyInnkL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NyInnkL.Location = New System.Drawing.Point(72, 124)
        Me.NyInnkL.Name = "NyInnkL"
        Me.NyInnkL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NyInnkL.Size = New System.Drawing.Size(49, 17)
        Me.NyInnkL.TabIndex = 25
        Me.NyInnkL.Visible = False
        '
        'lblKariesData
        '
        Me.lblKariesData.BorderColor = System.Drawing.Color.Black
        Me.lblKariesData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKariesData.BorderWidth = 1
        Me.lblKariesData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKariesData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKariesData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblKariesData.Location = New System.Drawing.Point(468, 126)
        Me.lblKariesData.Name = "lblKariesData"
        Me.lblKariesData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKariesData.Size = New System.Drawing.Size(29, 17)
        Me.lblKariesData.TabIndex = 71
        Me.lblKariesData.Visible = False
        '
        'lblHenvist
        '
        Me.lblHenvist.BorderColor = System.Drawing.Color.Black
        Me.lblHenvist.BorderWidth = 1
        Me.lblHenvist.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHenvist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHenvist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHenvist.Location = New System.Drawing.Point(0, 199)
        Me.lblHenvist.Name = "lblHenvist"
        Me.lblHenvist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHenvist.Size = New System.Drawing.Size(99, 14)
        Me.lblHenvist.TabIndex = 23
        Me.lblHenvist.Text = "Henvist til:"
        Me.lblHenvist.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmIsData
        '
        Me.frmIsData.Controls.Add(Me.lblGData)
        Me.frmIsData.Controls.Add(Me.lblG)
        Me.frmIsData.Controls.Add(Me.lblSTData)
        Me.frmIsData.Controls.Add(Me.lblST)
        Me.frmIsData.Controls.Add(Me.lblFTData)
        Me.frmIsData.Controls.Add(Me.lblFT)
        Me.frmIsData.Controls.Add(Me.lblD3Data)
        Me.frmIsData.Controls.Add(Me.lblD3)
        Me.frmIsData.Controls.Add(Me.lblD1Data)
        Me.frmIsData.Controls.Add(Me.lblD1)
        Me.frmIsData.Controls.Add(Me.lbl_ftData)
        Me.frmIsData.Controls.Add(Me.lbl_ft)
        Me.frmIsData.Controls.Add(Me.lbl_d3Data)
        Me.frmIsData.Controls.Add(Me.lbl_d3)
        Me.frmIsData.Controls.Add(Me.lbl_d1Data)
        Me.frmIsData.Controls.Add(Me.lbl_d1)
        Me.frmIsData.Location = New System.Drawing.Point(518, 12)
        Me.frmIsData.Name = "frmIsData"
        Me.frmIsData.Size = New System.Drawing.Size(104, 155)
        Me.frmIsData.TabIndex = 107
        Me.frmIsData.TabStop = False
        Me.frmIsData.Text = "Forvarnarskoðun"
        '
        'lblGData
        '
        Me.lblGData.BorderColor = System.Drawing.Color.Black
        Me.lblGData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGData.BorderWidth = 1
        Me.lblGData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblGData.Location = New System.Drawing.Point(69, 128)
        Me.lblGData.Name = "lblGData"
        Me.lblGData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGData.Size = New System.Drawing.Size(29, 17)
        Me.lblGData.TabIndex = 121
        '
        'lblG
        '
        Me.lblG.BorderColor = System.Drawing.Color.Black
        Me.lblG.BorderWidth = 1
        Me.lblG.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblG.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblG.Location = New System.Drawing.Point(33, 130)
        Me.lblG.Name = "lblG"
        Me.lblG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblG.Size = New System.Drawing.Size(30, 14)
        Me.lblG.TabIndex = 122
        Me.lblG.Text = "G:"
        Me.lblG.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSTData
        '
        Me.lblSTData.BorderColor = System.Drawing.Color.Black
        Me.lblSTData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSTData.BorderWidth = 1
        Me.lblSTData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSTData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSTData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSTData.Location = New System.Drawing.Point(69, 112)
        Me.lblSTData.Name = "lblSTData"
        Me.lblSTData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSTData.Size = New System.Drawing.Size(29, 17)
        Me.lblSTData.TabIndex = 119
        '
        'lblST
        '
        Me.lblST.BorderColor = System.Drawing.Color.Black
        Me.lblST.BorderWidth = 1
        Me.lblST.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblST.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblST.Location = New System.Drawing.Point(33, 114)
        Me.lblST.Name = "lblST"
        Me.lblST.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblST.Size = New System.Drawing.Size(30, 14)
        Me.lblST.TabIndex = 120
        Me.lblST.Text = "ST:"
        Me.lblST.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFTData
        '
        Me.lblFTData.BorderColor = System.Drawing.Color.Black
        Me.lblFTData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFTData.BorderWidth = 1
        Me.lblFTData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFTData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFTData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFTData.Location = New System.Drawing.Point(69, 96)
        Me.lblFTData.Name = "lblFTData"
        Me.lblFTData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFTData.Size = New System.Drawing.Size(29, 17)
        Me.lblFTData.TabIndex = 117
        '
        'lblFT
        '
        Me.lblFT.BorderColor = System.Drawing.Color.Black
        Me.lblFT.BorderWidth = 1
        Me.lblFT.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFT.Location = New System.Drawing.Point(33, 98)
        Me.lblFT.Name = "lblFT"
        Me.lblFT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFT.Size = New System.Drawing.Size(30, 14)
        Me.lblFT.TabIndex = 118
        Me.lblFT.Text = "FT:"
        Me.lblFT.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblD3Data
        '
        Me.lblD3Data.BorderColor = System.Drawing.Color.Black
        Me.lblD3Data.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD3Data.BorderWidth = 1
        Me.lblD3Data.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD3Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD3Data.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblD3Data.Location = New System.Drawing.Point(69, 80)
        Me.lblD3Data.Name = "lblD3Data"
        Me.lblD3Data.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD3Data.Size = New System.Drawing.Size(29, 17)
        Me.lblD3Data.TabIndex = 115
        '
        'lblD3
        '
        Me.lblD3.BorderColor = System.Drawing.Color.Black
        Me.lblD3.BorderWidth = 1
        Me.lblD3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblD3.Location = New System.Drawing.Point(33, 82)
        Me.lblD3.Name = "lblD3"
        Me.lblD3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD3.Size = New System.Drawing.Size(30, 14)
        Me.lblD3.TabIndex = 116
        Me.lblD3.Text = "D3:"
        Me.lblD3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblD1Data
        '
        Me.lblD1Data.BorderColor = System.Drawing.Color.Black
        Me.lblD1Data.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD1Data.BorderWidth = 1
        Me.lblD1Data.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD1Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD1Data.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblD1Data.Location = New System.Drawing.Point(69, 64)
        Me.lblD1Data.Name = "lblD1Data"
        Me.lblD1Data.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD1Data.Size = New System.Drawing.Size(29, 17)
        Me.lblD1Data.TabIndex = 113
        '
        'lblD1
        '
        Me.lblD1.BorderColor = System.Drawing.Color.Black
        Me.lblD1.BorderWidth = 1
        Me.lblD1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblD1.Location = New System.Drawing.Point(33, 66)
        Me.lblD1.Name = "lblD1"
        Me.lblD1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD1.Size = New System.Drawing.Size(30, 14)
        Me.lblD1.TabIndex = 114
        Me.lblD1.Text = "D1:"
        Me.lblD1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_ftData
        '
        Me.lbl_ftData.BorderColor = System.Drawing.Color.Black
        Me.lbl_ftData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_ftData.BorderWidth = 1
        Me.lbl_ftData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ftData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ftData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl_ftData.Location = New System.Drawing.Point(69, 48)
        Me.lbl_ftData.Name = "lbl_ftData"
        Me.lbl_ftData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ftData.Size = New System.Drawing.Size(29, 17)
        Me.lbl_ftData.TabIndex = 111
        '
        'lbl_ft
        '
        Me.lbl_ft.BorderColor = System.Drawing.Color.Black
        Me.lbl_ft.BorderWidth = 1
        Me.lbl_ft.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ft.Location = New System.Drawing.Point(33, 50)
        Me.lbl_ft.Name = "lbl_ft"
        Me.lbl_ft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ft.Size = New System.Drawing.Size(30, 14)
        Me.lbl_ft.TabIndex = 112
        Me.lbl_ft.Text = "ft:"
        Me.lbl_ft.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_d3Data
        '
        Me.lbl_d3Data.BorderColor = System.Drawing.Color.Black
        Me.lbl_d3Data.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_d3Data.BorderWidth = 1
        Me.lbl_d3Data.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_d3Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_d3Data.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl_d3Data.Location = New System.Drawing.Point(69, 32)
        Me.lbl_d3Data.Name = "lbl_d3Data"
        Me.lbl_d3Data.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_d3Data.Size = New System.Drawing.Size(29, 17)
        Me.lbl_d3Data.TabIndex = 109
        '
        'lbl_d3
        '
        Me.lbl_d3.BorderColor = System.Drawing.Color.Black
        Me.lbl_d3.BorderWidth = 1
        Me.lbl_d3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_d3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_d3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_d3.Location = New System.Drawing.Point(33, 34)
        Me.lbl_d3.Name = "lbl_d3"
        Me.lbl_d3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_d3.Size = New System.Drawing.Size(30, 14)
        Me.lbl_d3.TabIndex = 110
        Me.lbl_d3.Text = "d3:"
        Me.lbl_d3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_d1Data
        '
        Me.lbl_d1Data.BorderColor = System.Drawing.Color.Black
        Me.lbl_d1Data.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_d1Data.BorderWidth = 1
        Me.lbl_d1Data.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_d1Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_d1Data.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl_d1Data.Location = New System.Drawing.Point(69, 17)
        Me.lbl_d1Data.Name = "lbl_d1Data"
        Me.lbl_d1Data.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_d1Data.Size = New System.Drawing.Size(29, 17)
        Me.lbl_d1Data.TabIndex = 107
        '
        'lbl_d1
        '
        Me.lbl_d1.BorderColor = System.Drawing.Color.Black
        Me.lbl_d1.BorderWidth = 1
        Me.lbl_d1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_d1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_d1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_d1.Location = New System.Drawing.Point(33, 19)
        Me.lbl_d1.Name = "lbl_d1"
        Me.lbl_d1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_d1.Size = New System.Drawing.Size(30, 14)
        Me.lbl_d1.TabIndex = 108
        Me.lbl_d1.Text = "d1:"
        Me.lbl_d1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtBSI
        '
        Me.txtBSI.BorderColor = System.Drawing.Color.Black
        Me.txtBSI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtBSI.BorderWidth = 1
        Me.txtBSI.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtBSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBSI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBSI.Location = New System.Drawing.Point(293, 127)
        Me.txtBSI.Name = "txtBSI"
        Me.txtBSI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBSI.Size = New System.Drawing.Size(29, 17)
        Me.txtBSI.TabIndex = 108
        '
        'lblBSI
        '
        Me.lblBSI.BorderColor = System.Drawing.Color.Black
        Me.lblBSI.BorderWidth = 1
        Me.lblBSI.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBSI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBSI.Location = New System.Drawing.Point(243, 129)
        Me.lblBSI.Name = "lblBSI"
        Me.lblBSI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBSI.Size = New System.Drawing.Size(49, 14)
        Me.lblBSI.TabIndex = 109
        Me.lblBSI.Text = "BSI:"
        Me.lblBSI.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFluorineCoatingTreatment
        '
        Me.txtFluorineCoatingTreatment.BorderColor = System.Drawing.Color.Black
        Me.txtFluorineCoatingTreatment.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtFluorineCoatingTreatment.BorderWidth = 1
        Me.txtFluorineCoatingTreatment.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFluorineCoatingTreatment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFluorineCoatingTreatment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFluorineCoatingTreatment.Location = New System.Drawing.Point(468, 142)
        Me.txtFluorineCoatingTreatment.Name = "txtFluorineCoatingTreatment"
        Me.txtFluorineCoatingTreatment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFluorineCoatingTreatment.Size = New System.Drawing.Size(29, 17)
        Me.txtFluorineCoatingTreatment.TabIndex = 113
        Me.txtFluorineCoatingTreatment.Visible = False
        '
        'lblFluorineCoatingTreatment
        '
        Me.lblFluorineCoatingTreatment.BorderColor = System.Drawing.Color.Black
        Me.lblFluorineCoatingTreatment.BorderWidth = 1
        Me.lblFluorineCoatingTreatment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFluorineCoatingTreatment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFluorineCoatingTreatment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFluorineCoatingTreatment.Location = New System.Drawing.Point(328, 144)
        Me.lblFluorineCoatingTreatment.Name = "lblFluorineCoatingTreatment"
        Me.lblFluorineCoatingTreatment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFluorineCoatingTreatment.Size = New System.Drawing.Size(139, 14)
        Me.lblFluorineCoatingTreatment.TabIndex = 112
        Me.lblFluorineCoatingTreatment.Text = "Fluorine coating treatment:"
        Me.lblFluorineCoatingTreatment.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblFluorineCoatingTreatment.Visible = False
        '
        'txtFissureSealingTooth
        '
        Me.txtFissureSealingTooth.BorderColor = System.Drawing.Color.Black
        Me.txtFissureSealingTooth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtFissureSealingTooth.BorderWidth = 1
        Me.txtFissureSealingTooth.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFissureSealingTooth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFissureSealingTooth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFissureSealingTooth.Location = New System.Drawing.Point(468, 158)
        Me.txtFissureSealingTooth.Name = "txtFissureSealingTooth"
        Me.txtFissureSealingTooth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFissureSealingTooth.Size = New System.Drawing.Size(29, 17)
        Me.txtFissureSealingTooth.TabIndex = 115
        Me.txtFissureSealingTooth.Visible = False
        '
        'lblFissureSealingTooth
        '
        Me.lblFissureSealingTooth.BorderColor = System.Drawing.Color.Black
        Me.lblFissureSealingTooth.BorderWidth = 1
        Me.lblFissureSealingTooth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFissureSealingTooth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFissureSealingTooth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFissureSealingTooth.Location = New System.Drawing.Point(328, 160)
        Me.lblFissureSealingTooth.Name = "lblFissureSealingTooth"
        Me.lblFissureSealingTooth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFissureSealingTooth.Size = New System.Drawing.Size(139, 14)
        Me.lblFissureSealingTooth.TabIndex = 114
        Me.lblFissureSealingTooth.Text = "Fissure sealing teeth:"
        Me.lblFissureSealingTooth.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblFissureSealingTooth.Visible = False
        '
        'txtFissureSealingSurface
        '
        Me.txtFissureSealingSurface.BorderColor = System.Drawing.Color.Black
        Me.txtFissureSealingSurface.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtFissureSealingSurface.BorderWidth = 1
        Me.txtFissureSealingSurface.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtFissureSealingSurface.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFissureSealingSurface.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFissureSealingSurface.Location = New System.Drawing.Point(468, 174)
        Me.txtFissureSealingSurface.Name = "txtFissureSealingSurface"
        Me.txtFissureSealingSurface.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFissureSealingSurface.Size = New System.Drawing.Size(29, 17)
        Me.txtFissureSealingSurface.TabIndex = 117
        Me.txtFissureSealingSurface.Visible = False
        '
        'lblFissureSealingSurface
        '
        Me.lblFissureSealingSurface.BorderColor = System.Drawing.Color.Black
        Me.lblFissureSealingSurface.BorderWidth = 1
        Me.lblFissureSealingSurface.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFissureSealingSurface.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFissureSealingSurface.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFissureSealingSurface.Location = New System.Drawing.Point(328, 176)
        Me.lblFissureSealingSurface.Name = "lblFissureSealingSurface"
        Me.lblFissureSealingSurface.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFissureSealingSurface.Size = New System.Drawing.Size(139, 14)
        Me.lblFissureSealingSurface.TabIndex = 116
        Me.lblFissureSealingSurface.Text = "Fissure sealing surface:"
        Me.lblFissureSealingSurface.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblFissureSealingSurface.Visible = False
        '
        'txtDTD2
        '
        Me.txtDTD2.BorderColor = System.Drawing.Color.Black
        Me.txtDTD2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDTD2.BorderWidth = 1
        Me.txtDTD2.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtDTD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDTD2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDTD2.Location = New System.Drawing.Point(198, 158)
        Me.txtDTD2.Name = "txtDTD2"
        Me.txtDTD2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDTD2.Size = New System.Drawing.Size(29, 17)
        Me.txtDTD2.TabIndex = 119
        Me.txtDTD2.Visible = False
        '
        'txtDTD1
        '
        Me.txtDTD1.BorderColor = System.Drawing.Color.Black
        Me.txtDTD1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDTD1.BorderWidth = 1
        Me.txtDTD1.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtDTD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDTD1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDTD1.Location = New System.Drawing.Point(198, 142)
        Me.txtDTD1.Name = "txtDTD1"
        Me.txtDTD1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDTD1.Size = New System.Drawing.Size(29, 17)
        Me.txtDTD1.TabIndex = 118
        Me.txtDTD1.Visible = False
        '
        'lblDTD2
        '
        Me.lblDTD2.BorderColor = System.Drawing.Color.Black
        Me.lblDTD2.BorderWidth = 1
        Me.lblDTD2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDTD2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDTD2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDTD2.Location = New System.Drawing.Point(58, 160)
        Me.lblDTD2.Name = "lblDTD2"
        Me.lblDTD2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDTD2.Size = New System.Drawing.Size(139, 14)
        Me.lblDTD2.TabIndex = 123
        Me.lblDTD2.Text = "DT D2:"
        Me.lblDTD2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDTD2.Visible = False
        '
        'lblDTD1
        '
        Me.lblDTD1.BorderColor = System.Drawing.Color.Black
        Me.lblDTD1.BorderWidth = 1
        Me.lblDTD1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDTD1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDTD1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDTD1.Location = New System.Drawing.Point(58, 144)
        Me.lblDTD1.Name = "lblDTD1"
        Me.lblDTD1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDTD1.Size = New System.Drawing.Size(139, 14)
        Me.lblDTD1.TabIndex = 122
        Me.lblDTD1.Text = "DT D1:"
        Me.lblDTD1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDTD1.Visible = False
        '
        'cboTMDS
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTMDS, True)
        Me.cboTMDS.BackColor = System.Drawing.SystemColors.Window
        Me.cboTMDS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTMDS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboTMDS, OPUS.UI.General.FieldType.Numeric)
        Me.cboTMDS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTMDS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTMDS.IntegralHeight = False
        Me.cboTMDS.Location = New System.Drawing.Point(94, 108)
        Me.ErrorProvider.SetMaxSize(Me.cboTMDS, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTMDS, 0)
        Me.cboTMDS.Name = "cboTMDS"
        Me.cboTMDS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTMDS.Size = New System.Drawing.Size(41, 21)
        Me.cboTMDS.TabIndex = 81
        '
        'InfoTMDS
        '
        Me.InfoTMDS.Image = My.Resources.Resources.information
        Me.InfoTMDS.Location = New System.Drawing.Point(138, 110)
        Me.InfoTMDS.Name = "InfoTMDS"
        Me.InfoTMDS.Size = New System.Drawing.Size(18, 18)
        Me.InfoTMDS.TabIndex = 82
        Me.InfoTMDS.TabStop = False
        Me.InfoTMDS.Visible = False
        '
        'lblTMDS
        '
        Me.lblTMDS.BorderColor = System.Drawing.Color.Black
        Me.lblTMDS.BorderWidth = 1
        Me.lblTMDS.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTMDS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTMDS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTMDS.Location = New System.Drawing.Point(6, 112)
        Me.lblTMDS.Name = "lblTMDS"
        Me.lblTMDS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTMDS.Size = New System.Drawing.Size(87, 14)
        Me.lblTMDS.TabIndex = 83
        Me.lblTMDS.Text = "TMD-s:"
        Me.lblTMDS.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboSelfPerceivedOralHealth
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboSelfPerceivedOralHealth, True)
        Me.cboSelfPerceivedOralHealth.BackColor = System.Drawing.SystemColors.Window
        Me.cboSelfPerceivedOralHealth.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSelfPerceivedOralHealth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboSelfPerceivedOralHealth, OPUS.UI.General.FieldType.Numeric)
        Me.cboSelfPerceivedOralHealth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSelfPerceivedOralHealth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSelfPerceivedOralHealth.IntegralHeight = False
        Me.cboSelfPerceivedOralHealth.Location = New System.Drawing.Point(94, 132)
        Me.ErrorProvider.SetMaxSize(Me.cboSelfPerceivedOralHealth, 0)
        Me.ErrorProvider.SetMinSize(Me.cboSelfPerceivedOralHealth, 0)
        Me.cboSelfPerceivedOralHealth.Name = "cboSelfPerceivedOralHealth"
        Me.cboSelfPerceivedOralHealth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSelfPerceivedOralHealth.Size = New System.Drawing.Size(41, 21)
        Me.cboSelfPerceivedOralHealth.TabIndex = 84
        '
        'InfoSelfPerceivedOralHealth
        '
        Me.InfoSelfPerceivedOralHealth.Image = My.Resources.Resources.information
        Me.InfoSelfPerceivedOralHealth.Location = New System.Drawing.Point(138, 132)
        Me.InfoSelfPerceivedOralHealth.Name = "InfoSelfPerceivedOralHealth"
        Me.InfoSelfPerceivedOralHealth.Size = New System.Drawing.Size(18, 18)
        Me.InfoSelfPerceivedOralHealth.TabIndex = 85
        Me.InfoSelfPerceivedOralHealth.TabStop = False
        Me.InfoSelfPerceivedOralHealth.Visible = False
        '
        'lblSelfPerceivedOralHealth
        '
        Me.lblSelfPerceivedOralHealth.BorderColor = System.Drawing.Color.Black
        Me.lblSelfPerceivedOralHealth.BorderWidth = 1
        Me.lblSelfPerceivedOralHealth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelfPerceivedOralHealth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelfPerceivedOralHealth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelfPerceivedOralHealth.Location = New System.Drawing.Point(6, 128)
        Me.lblSelfPerceivedOralHealth.Name = "lblSelfPerceivedOralHealth"
        Me.lblSelfPerceivedOralHealth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelfPerceivedOralHealth.Size = New System.Drawing.Size(87, 28)
        Me.lblSelfPerceivedOralHealth.TabIndex = 86
        Me.lblSelfPerceivedOralHealth.Text = "Själupplevd munhälsa:"
        Me.lblSelfPerceivedOralHealth.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmTannlanradex
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CANCELPB
        Me.ClientSize = New System.Drawing.Size(634, 570)
        Me.Controls.Add(Me.lblDTD2)
        Me.Controls.Add(Me.lblDTD1)
        Me.Controls.Add(Me.txtDTD2)
        Me.Controls.Add(Me.txtDTD1)
        Me.Controls.Add(Me.txtFissureSealingSurface)
        Me.Controls.Add(Me.lblFissureSealingSurface)
        Me.Controls.Add(Me.txtFissureSealingTooth)
        Me.Controls.Add(Me.lblFissureSealingTooth)
        Me.Controls.Add(Me.txtFluorineCoatingTreatment)
        Me.Controls.Add(Me.lblFluorineCoatingTreatment)
        Me.Controls.Add(Me.txtBSI)
        Me.Controls.Add(Me.lblBSI)
        Me.Controls.Add(Me.frmIsData)
        Me.Controls.Add(Me.DMFSTL)
        Me.Controls.Add(Me.DMFTL)
        Me.Controls.Add(Me.DFTL)
        Me.Controls.Add(Me.FTL)
        Me.Controls.Add(Me.NyInnkL)
        Me.Controls.Add(Me.lblKariesData)
        Me.Controls.Add(Me.DecTL)
        Me.Controls.Add(Me.DecFlL)
        Me.Controls.Add(Me.AproxD1D2)
        Me.Controls.Add(Me.AproxL)
        Me.Controls.Add(Me.AproxFL)
        Me.Controls.Add(Me.AproxDL)
        Me.Controls.Add(Me.IntervallL)
        Me.Controls.Add(Me.DMFSL)
        Me.Controls.Add(Me.DFSL)
        Me.Controls.Add(Me.FSL)
        Me.Controls.Add(Me.MSL)
        Me.Controls.Add(Me.SSL)
        Me.Controls.Add(Me.GruppeL)
        Me.Controls.Add(Me.MTL)
        Me.Controls.Add(Me.DTL)
        Me.Controls.Add(Me.STL)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.fraChoose)
        Me.Controls.Add(Me._Label1_28)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me.DSL)
        Me.Controls.Add(Me._Label1_31)
        Me.Controls.Add(Me._Label1_30)
        Me.Controls.Add(Me._Label1_29)
        Me.Controls.Add(Me._Label1_27)
        Me.Controls.Add(Me.lblHenvistData)
        Me.Controls.Add(Me.lblKaries)
        Me.Controls.Add(Me._Label1_26)
        Me.Controls.Add(Me._Label1_25)
        Me.Controls.Add(Me._Label1_16)
        Me.Controls.Add(Me._Label1_24)
        Me.Controls.Add(Me._Label1_23)
        Me.Controls.Add(Me._Label1_2)
        Me.Controls.Add(Me._Label1_9)
        Me.Controls.Add(Me._Label1_10)
        Me.Controls.Add(Me._Label1_11)
        Me.Controls.Add(Me._Label1_12)
        Me.Controls.Add(Me._Label1_13)
        Me.Controls.Add(Me._Label1_15)
        Me.Controls.Add(Me._Label1_18)
        Me.Controls.Add(Me._Label1_5)
        Me.Controls.Add(Me._Label1_4)
        Me.Controls.Add(Me._Label1_3)
        Me.Controls.Add(Me._Label1_0)
        Me.Controls.Add(Me.AlderL)
        Me.Controls.Add(Me.lblHenvist)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(164, 164)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTannlanradex"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tannlanradex"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pic.ResumeLayout(False)
        Me.pic.PerformLayout()
        Me.fraChoose.ResumeLayout(False)
        Me.frmCPIindex.ResumeLayout(False)
        Me.grpAbonnemangsRisk.ResumeLayout(False)
        CType(Me.InfoAbRisk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmRiskCPTG.ResumeLayout(False)
        CType(Me.InfoGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoTechnical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoParodontitis, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoCaries, System.ComponentModel.ISupportInitialize).EndInit()
        Me._frame_0.ResumeLayout(False)
        CType(Me.InfoHygB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoHygI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoKost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoFluor, System.ComponentModel.ISupportInitialize).EndInit()
        Me._frame_1.ResumeLayout(False)
        CType(Me.InfoChewingAbility, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoSI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoBI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoOral, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoOI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoCPITN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoRisiko, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.frame, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmIsData.ResumeLayout(False)
        CType(Me.InfoTMDS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InfoSelfPerceivedOralHealth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
