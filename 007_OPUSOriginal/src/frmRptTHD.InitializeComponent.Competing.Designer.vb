Partial Friend Class frmRptTHD
	Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptTHD))
		Me.SSTab = New System.Windows.Forms.TabControl
		Me._SSTab_TabPage0 = New System.Windows.Forms.TabPage
		Me.C1TDBGrid0 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me._SSTab_TabPage1 = New System.Windows.Forms.TabPage
		Me.C1TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me._SSTab_TabPage2 = New System.Windows.Forms.TabPage
		Me.C1TDBGrid1 = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me._SSTab_TabPage3 = New System.Windows.Forms.TabPage
		Me.C1TDBGridLibretto = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me._SSTab_TabPage4 = New System.Windows.Forms.TabPage
		Me.C1TDBGridChild2011EPI = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me._SSTab_TabPage5 = New System.Windows.Forms.TabPage
		Me.C1TDBGridChild2011US = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.tabLagByClinic = New System.Windows.Forms.TabPage
		Me.gridLagByClinic = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.tabFissureSealing = New System.Windows.Forms.TabPage
		Me._pic_1 = New OPUS.UI.General.OpusPanel
		Me.lblPatientGroup = New OPUS.UI.General.OpusLabel
		Me.lblHome = New OPUS.UI.General.OpusLabel
		Me.cmdDeletePatientGroup = New OPUS.UI.General.OpusButton
		Me.cmdAddPatientGroup = New OPUS.UI.General.OpusButton
		Me.lstPatientGroup = New System.Windows.Forms.ListBox
		Me.cmdDeleteHome = New OPUS.UI.General.OpusButton
		Me.cmdAddHome = New OPUS.UI.General.OpusButton
		Me.lstHome = New System.Windows.Forms.ListBox
		Me.cmdDeleteMunicipality = New OPUS.UI.General.OpusButton
		Me.btnLstSchoolRemove = New OPUS.UI.General.OpusButton
		Me.cmdAddMunicipality = New OPUS.UI.General.OpusButton
		Me.btnLstSchoolAdd = New OPUS.UI.General.OpusButton
		Me.grpBRO = New OPUS.UI.General.OpusGroupBox
		Me.cmdBRODelete = New OPUS.UI.General.OpusButton
		Me.cmdBROAdd = New OPUS.UI.General.OpusButton
		Me.lstBRO = New System.Windows.Forms.ListBox
		Me.optOrganisasjon = New OPUS.UI.General.OpusRadioButton
		Me.optRegnskap = New OPUS.UI.General.OpusRadioButton
		Me.optBehandler = New OPUS.UI.General.OpusRadioButton
		Me.lstMunicipality = New System.Windows.Forms.ListBox
		Me.lstSchool = New System.Windows.Forms.ListBox
		Me.chkVisHovedtall = New OPUS.UI.General.OpusCheckBox
		Me.lblGrenseMT = New OPUS.UI.General.OpusLabel
		Me._cboDato_1 = New OPUS.UI.General.OpusDateTimePicker
		Me._cboDato_0 = New OPUS.UI.General.OpusDateTimePicker
		Me.txtGrenseMT = New OPUS.UI.General.OpusTextBox
		Me.cboKjonn = New OPUS.UI.General.OpusComboBox
		Me.cboYear = New OPUS.UI.General.OpusComboBox
		Me.optYear = New OPUS.UI.General.OpusRadioButton
		Me.optFromTom = New OPUS.UI.General.OpusRadioButton
		Me._frame_1 = New OPUS.UI.General.OpusGroupBox
		Me.Picture1 = New OPUS.UI.General.OpusPanel
		Me.Kull21Opt = New OPUS.UI.General.OpusRadioButton
		Me.btnLibrettoAllAges = New OPUS.UI.General.OpusRadioButton
		Me.Kull5Opt = New OPUS.UI.General.OpusRadioButton
		Me.Kull3Opt = New OPUS.UI.General.OpusRadioButton
		Me.AlderT = New OPUS.UI.General.OpusTextBox
		Me.Kull12Opt = New OPUS.UI.General.OpusRadioButton
		Me.Kull18Opt = New OPUS.UI.General.OpusRadioButton
		Me.Kull15Opt = New OPUS.UI.General.OpusRadioButton
		Me.AnnenAlderOpt = New OPUS.UI.General.OpusRadioButton
		Me.KlasseOpt = New OPUS.UI.General.OpusRadioButton
		Me.GruppeOpt = New OPUS.UI.General.OpusRadioButton
		Me.GruppeCbo = New OPUS.UI.General.OpusComboBox
		Me.KlasseT = New OPUS.UI.General.OpusTextBox
		Me.VisFormelChk = New OPUS.UI.General.OpusCheckBox
		Me.chkNavn = New OPUS.UI.General.OpusCheckBox
		Me.chkSluttet = New OPUS.UI.General.OpusCheckBox
		Me.VisDMFSChk = New OPUS.UI.General.OpusCheckBox
		Me.lblMunicipality = New OPUS.UI.General.OpusLabel
		Me.lblKull = New OPUS.UI.General.OpusLabel
		Me._lbl_1 = New OPUS.UI.General.OpusLabel
		Me.lblKjonn = New OPUS.UI.General.OpusLabel
		Me.chkUS = New OPUS.UI.General.OpusCheckBox
		Me.VelgPB = New OPUS.UI.General.OpusButton
		Me.SavePB = New OPUS.UI.General.OpusButton
		Me.FraFilPB = New OPUS.UI.General.OpusButton
		Me.BlankPB = New OPUS.UI.General.OpusButton
		Me.LukkPB = New OPUS.UI.General.OpusButton
		Me.cmdExcel = New OPUS.UI.General.OpusButton
		Me.SkrivPB = New OPUS.UI.General.OpusButton
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
		Me.btnTransfer = New OPUS.UI.General.OpusButton
		Me.lblGruppe = New OPUS.UI.General.OpusLabel
		Me.PBar = New System.Windows.Forms.ProgressBar
		Me.lblLibrettoStatus = New OPUS.UI.General.OpusLabel
		Me.SaveDialogExportToLibretto = New System.Windows.Forms.SaveFileDialog
		Me.btnTransferOsterbrilato = New OPUS.UI.General.OpusButton
		Me.gridFissureSealing = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.gridSymfoni = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
		Me.tabSymfoni = New System.Windows.Forms.TabPage
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSTab.SuspendLayout()
		Me._pic_1.SuspendLayout()
		Me.grpBRO.SuspendLayout()
		Me._frame_1.SuspendLayout()
		Me.Picture1.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.FlowLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'SSTab
		'
		Me.SSTab.Controls.Add(Me._SSTab_TabPage0)
		Me.SSTab.Controls.Add(Me._SSTab_TabPage1)
		Me.SSTab.Controls.Add(Me._SSTab_TabPage2)
		Me.SSTab.Controls.Add(Me._SSTab_TabPage3)
		Me.SSTab.Controls.Add(Me._SSTab_TabPage4)
		Me.SSTab.Controls.Add(Me._SSTab_TabPage5)
		Me.SSTab.Controls.Add(Me.tabLagByClinic)
		Me.SSTab.Controls.Add(Me.tabFissureSealing)
		Me.SSTab.Controls.Add(Me.tabSymfoni)
		Me.SSTab.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SSTab.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab.Location = New System.Drawing.Point(0, 216)
		Me.SSTab.Name = "SSTab"
		Me.SSTab.SelectedIndex = 0
		Me.SSTab.Size = New System.Drawing.Size(1143, 290)
		Me.SSTab.TabIndex = 27
		'
		'_SSTab_TabPage0
		'
		Me._SSTab_TabPage0.BackColor = System.Drawing.Color.Transparent
		Me._SSTab_TabPage0.Controls.Add(Me.C1TDBGrid0)
		Me._SSTab_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._SSTab_TabPage0.Name = "_SSTab_TabPage0"
		Me._SSTab_TabPage0.Size = New System.Drawing.Size(1135, 264)
		Me._SSTab_TabPage0.TabIndex = 0
		Me._SSTab_TabPage0.Text = "Tannhelsestatistikk"
		Me._SSTab_TabPage0.UseVisualStyleBackColor = True
		'
		'C1TDBGrid0
		'
		Me.C1TDBGrid0.AllowColMove = False
		Me.C1TDBGrid0.AllowRowSelect = False
		Me.C1TDBGrid0.Dock = System.Windows.Forms.DockStyle.Fill
		Me.C1TDBGrid0.ExtendRightColumn = True
		Me.C1TDBGrid0.GroupByCaption = "Drag a column header here to group by that column"
		Me.C1TDBGrid0.Images.Add(CType(resources.GetObject("C1TDBGrid0.Images"), System.Drawing.Image))
		Me.C1TDBGrid0.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGrid0.Name = "C1TDBGrid0"
		Me.C1TDBGrid0.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGrid0.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.C1TDBGrid0.PreviewInfo.ZoomFactor = 75
		Me.C1TDBGrid0.PrintInfo.PageSettings = CType(resources.GetObject("C1TDBGrid0.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.C1TDBGrid0.RecordSelectors = False
		Me.C1TDBGrid0.Size = New System.Drawing.Size(1135, 282)
		Me.C1TDBGrid0.TabIndex = 33
		Me.C1TDBGrid0.Text = "C1TDBGrid0"
		Me.C1TDBGrid0.PropBag = resources.GetString("C1TDBGrid0.PropBag")
		'
		'_SSTab_TabPage1
		'
		Me._SSTab_TabPage1.Controls.Add(Me.C1TDBGrid)
		Me._SSTab_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._SSTab_TabPage1.Name = "_SSTab_TabPage1"
		Me._SSTab_TabPage1.Size = New System.Drawing.Size(1135, 264)
		Me._SSTab_TabPage1.TabIndex = 1
		Me._SSTab_TabPage1.Text = "Tannhelseresultater"
		Me._SSTab_TabPage1.UseVisualStyleBackColor = True
		'
		'C1TDBGrid
		'
		Me.C1TDBGrid.BackColor = System.Drawing.SystemColors.ControlDark
		Me.C1TDBGrid.CaptionHeight = 0
		Me.C1TDBGrid.Dock = System.Windows.Forms.DockStyle.Fill
		Me.C1TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
		Me.C1TDBGrid.Images.Add(CType(resources.GetObject("C1TDBGrid.Images"), System.Drawing.Image))
		Me.C1TDBGrid.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGrid.Name = "C1TDBGrid"
		Me.C1TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.C1TDBGrid.PreviewInfo.ZoomFactor = 75
		Me.C1TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("C1TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.C1TDBGrid.RecordSelectors = False
		Me.C1TDBGrid.RowHeight = 30
		Me.C1TDBGrid.Size = New System.Drawing.Size(997, 282)
		Me.C1TDBGrid.TabIndex = 36
		Me.C1TDBGrid.Text = "C1TDBGrid"
		Me.C1TDBGrid.PropBag = resources.GetString("C1TDBGrid.PropBag")
		'
		'_SSTab_TabPage2
		'
		Me._SSTab_TabPage2.Controls.Add(Me.C1TDBGrid1)
		Me._SSTab_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._SSTab_TabPage2.Name = "_SSTab_TabPage2"
		Me._SSTab_TabPage2.Size = New System.Drawing.Size(1135, 264)
		Me._SSTab_TabPage2.TabIndex = 2
		Me._SSTab_TabPage2.Text = "Individuelle data"
		Me._SSTab_TabPage2.UseVisualStyleBackColor = True
		'
		'C1TDBGrid1
		'
		Me.C1TDBGrid1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.C1TDBGrid1.GroupByCaption = "Drag a column header here to group by that column"
		Me.C1TDBGrid1.Images.Add(CType(resources.GetObject("C1TDBGrid1.Images"), System.Drawing.Image))
		Me.C1TDBGrid1.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGrid1.Name = "C1TDBGrid1"
		Me.C1TDBGrid1.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGrid1.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.C1TDBGrid1.PreviewInfo.ZoomFactor = 75
		Me.C1TDBGrid1.PrintInfo.PageSettings = CType(resources.GetObject("C1TDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.C1TDBGrid1.Size = New System.Drawing.Size(997, 282)
		Me.C1TDBGrid1.TabIndex = 41
		Me.C1TDBGrid1.Text = "C1TDBGrid1"
		Me.C1TDBGrid1.PropBag = resources.GetString("C1TDBGrid1.PropBag")
		'
		'_SSTab_TabPage3
		'
		Me._SSTab_TabPage3.Controls.Add(Me.C1TDBGridLibretto)
		Me._SSTab_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._SSTab_TabPage3.Name = "_SSTab_TabPage3"
		Me._SSTab_TabPage3.Size = New System.Drawing.Size(1135, 264)
		Me._SSTab_TabPage3.TabIndex = 3
		Me._SSTab_TabPage3.Text = "Libretto"
		Me._SSTab_TabPage3.UseVisualStyleBackColor = True
		'
		'C1TDBGridLibretto
		'
		Me.C1TDBGridLibretto.Dock = System.Windows.Forms.DockStyle.Fill
		Me.C1TDBGridLibretto.GroupByCaption = "Drag a column header here to group by that column"
		Me.C1TDBGridLibretto.Images.Add(CType(resources.GetObject("C1TDBGridLibretto.Images"), System.Drawing.Image))
		Me.C1TDBGridLibretto.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGridLibretto.Name = "C1TDBGridLibretto"
		Me.C1TDBGridLibretto.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGridLibretto.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.C1TDBGridLibretto.PreviewInfo.ZoomFactor = 75
		Me.C1TDBGridLibretto.PrintInfo.PageSettings = CType(resources.GetObject("C1TDBGridLibretto.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.C1TDBGridLibretto.Size = New System.Drawing.Size(997, 282)
		Me.C1TDBGridLibretto.TabIndex = 42
		Me.C1TDBGridLibretto.Text = "C1TDBGridLibretto"
		Me.C1TDBGridLibretto.PropBag = resources.GetString("C1TDBGridLibretto.PropBag")
		'
		'_SSTab_TabPage4
		'
		Me._SSTab_TabPage4.Controls.Add(Me.C1TDBGridChild2011EPI)
		Me._SSTab_TabPage4.Location = New System.Drawing.Point(4, 22)
		Me._SSTab_TabPage4.Name = "_SSTab_TabPage4"
		Me._SSTab_TabPage4.Size = New System.Drawing.Size(1135, 264)
		Me._SSTab_TabPage4.TabIndex = 4
		Me._SSTab_TabPage4.Text = "Barn 2011-EPI"
		Me._SSTab_TabPage4.UseVisualStyleBackColor = True
		'
		'C1TDBGridChild2011EPI
		'
		Me.C1TDBGridChild2011EPI.Dock = System.Windows.Forms.DockStyle.Fill
		Me.C1TDBGridChild2011EPI.GroupByCaption = "Drag a column header here to group by that column"
		Me.C1TDBGridChild2011EPI.Images.Add(CType(resources.GetObject("C1TDBGridChild2011EPI.Images"), System.Drawing.Image))
		Me.C1TDBGridChild2011EPI.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGridChild2011EPI.Name = "C1TDBGridChild2011EPI"
		Me.C1TDBGridChild2011EPI.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGridChild2011EPI.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.C1TDBGridChild2011EPI.PreviewInfo.ZoomFactor = 75
		Me.C1TDBGridChild2011EPI.PrintInfo.PageSettings = CType(resources.GetObject("C1TDBGridChild2011EPI.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.C1TDBGridChild2011EPI.Size = New System.Drawing.Size(997, 282)
		Me.C1TDBGridChild2011EPI.TabIndex = 42
		Me.C1TDBGridChild2011EPI.Text = "C1TDBGridChild2011EPI"
		Me.C1TDBGridChild2011EPI.PropBag = resources.GetString("C1TDBGridChild2011EPI.PropBag")
		'
		'_SSTab_TabPage5
		'
		Me._SSTab_TabPage5.Controls.Add(Me.C1TDBGridChild2011US)
		Me._SSTab_TabPage5.Location = New System.Drawing.Point(4, 22)
		Me._SSTab_TabPage5.Name = "_SSTab_TabPage5"
		Me._SSTab_TabPage5.Size = New System.Drawing.Size(1135, 264)
		Me._SSTab_TabPage5.TabIndex = 5
		Me._SSTab_TabPage5.Text = "Barn 2011-USData"
		Me._SSTab_TabPage5.UseVisualStyleBackColor = True
		'
		'C1TDBGridChild2011US
		'
		Me.C1TDBGridChild2011US.Dock = System.Windows.Forms.DockStyle.Fill
		Me.C1TDBGridChild2011US.GroupByCaption = "Drag a column header here to group by that column"
		Me.C1TDBGridChild2011US.Images.Add(CType(resources.GetObject("C1TDBGridChild2011US.Images"), System.Drawing.Image))
		Me.C1TDBGridChild2011US.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGridChild2011US.Name = "C1TDBGridChild2011US"
		Me.C1TDBGridChild2011US.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.C1TDBGridChild2011US.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.C1TDBGridChild2011US.PreviewInfo.ZoomFactor = 75
		Me.C1TDBGridChild2011US.PrintInfo.PageSettings = CType(resources.GetObject("C1TDBGridChild2011US.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.C1TDBGridChild2011US.Size = New System.Drawing.Size(997, 282)
		Me.C1TDBGridChild2011US.TabIndex = 42
		Me.C1TDBGridChild2011US.Text = "C1TDBGridChild2011US"
		Me.C1TDBGridChild2011US.PropBag = resources.GetString("C1TDBGridChild2011US.PropBag")
		'
		'tabLagByClinic
		'
		Me.tabLagByClinic.AutoScroll = True
		Me.tabLagByClinic.Controls.Add(Me.gridLagByClinic)
		Me.tabLagByClinic.Location = New System.Drawing.Point(4, 22)
		Me.tabLagByClinic.Name = "tabLagByClinic"
		Me.tabLagByClinic.Size = New System.Drawing.Size(1135, 264)
		Me.tabLagByClinic.TabIndex = 6
		Me.tabLagByClinic.Text = "Lag by clinic"
		Me.tabLagByClinic.UseVisualStyleBackColor = True
		'
		'gridLagByClinic
		'
		Me.gridLagByClinic.GroupByCaption = "Drag a column header here to group by that column"
		Me.gridLagByClinic.Images.Add(CType(resources.GetObject("gridLagByClinic.Images"), System.Drawing.Image))
		Me.gridLagByClinic.Location = New System.Drawing.Point(0, 0)
		Me.gridLagByClinic.Name = "gridLagByClinic"
		Me.gridLagByClinic.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.gridLagByClinic.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.gridLagByClinic.PreviewInfo.ZoomFactor = 75
		Me.gridLagByClinic.PrintInfo.PageSettings = CType(resources.GetObject("gridLagByClinic.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.gridLagByClinic.PrintInfo.PrintEmptyGrid = True
		Me.gridLagByClinic.PrintInfo.PrintHorizontalSplits = True
		Me.gridLagByClinic.PrintInfo.RepeatGridHeader = True
		Me.gridLagByClinic.PrintInfo.RepeatSplitHeaders = True
		Me.gridLagByClinic.PrintInfo.WrapText = CType(2, C1.Win.C1TrueDBGrid.PrintInfo.WrapTextEnum)
		Me.gridLagByClinic.Size = New System.Drawing.Size(908, 282)
		Me.gridLagByClinic.TabIndex = 43
		Me.gridLagByClinic.Text = "C1TrueDBGrid1"
		Me.gridLagByClinic.PropBag = resources.GetString("gridLagByClinic.PropBag")
		'
		'tabFissureSealing
		'
		Me.tabFissureSealing.Controls.Add(Me.gridFissureSealing)
		Me.tabFissureSealing.Location = New System.Drawing.Point(4, 22)
		Me.tabFissureSealing.Name = "tabFissureSealing"
		Me.tabFissureSealing.Size = New System.Drawing.Size(1135, 264)
		Me.tabFissureSealing.TabIndex = 7
		Me.tabFissureSealing.Text = "Fissure sealing"
		Me.tabFissureSealing.UseVisualStyleBackColor = True
		'
		'_pic_1
		'
		Me._pic_1.BackColor = System.Drawing.Color.Transparent
		Me._pic_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._pic_1.Controls.Add(Me.lblPatientGroup)
		Me._pic_1.Controls.Add(Me.lblHome)
		Me._pic_1.Controls.Add(Me.cmdDeletePatientGroup)
		Me._pic_1.Controls.Add(Me.cmdAddPatientGroup)
		Me._pic_1.Controls.Add(Me.lstPatientGroup)
		Me._pic_1.Controls.Add(Me.cmdDeleteHome)
		Me._pic_1.Controls.Add(Me.cmdAddHome)
		Me._pic_1.Controls.Add(Me.lstHome)
		Me._pic_1.Controls.Add(Me.cmdDeleteMunicipality)
		Me._pic_1.Controls.Add(Me.btnLstSchoolRemove)
		Me._pic_1.Controls.Add(Me.cmdAddMunicipality)
		Me._pic_1.Controls.Add(Me.btnLstSchoolAdd)
		Me._pic_1.Controls.Add(Me.grpBRO)
		Me._pic_1.Controls.Add(Me.lstMunicipality)
		Me._pic_1.Controls.Add(Me.lstSchool)
		Me._pic_1.Controls.Add(Me.chkVisHovedtall)
		Me._pic_1.Controls.Add(Me.lblGrenseMT)
		Me._pic_1.Controls.Add(Me._cboDato_1)
		Me._pic_1.Controls.Add(Me._cboDato_0)
		Me._pic_1.Controls.Add(Me.txtGrenseMT)
		Me._pic_1.Controls.Add(Me.cboKjonn)
		Me._pic_1.Controls.Add(Me.cboYear)
		Me._pic_1.Controls.Add(Me.optYear)
		Me._pic_1.Controls.Add(Me.optFromTom)
		Me._pic_1.Controls.Add(Me._frame_1)
		Me._pic_1.Controls.Add(Me.VisFormelChk)
		Me._pic_1.Controls.Add(Me.chkNavn)
		Me._pic_1.Controls.Add(Me.chkSluttet)
		Me._pic_1.Controls.Add(Me.VisDMFSChk)
		Me._pic_1.Controls.Add(Me.lblMunicipality)
		Me._pic_1.Controls.Add(Me.lblKull)
		Me._pic_1.Controls.Add(Me._lbl_1)
		Me._pic_1.Controls.Add(Me.lblKjonn)
		Me._pic_1.Controls.Add(Me.chkUS)
		Me._pic_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._pic_1.Dock = System.Windows.Forms.DockStyle.Top
		Me._pic_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._pic_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._pic_1.Location = New System.Drawing.Point(0, 0)
		Me._pic_1.Name = "_pic_1"
		Me._pic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._pic_1.Size = New System.Drawing.Size(1143, 216)
		Me._pic_1.TabIndex = 37
		Me._pic_1.TabStop = True
		'
		'lblPatientGroup
		'
		Me.lblPatientGroup.BorderColor = System.Drawing.Color.Black
		Me.lblPatientGroup.BorderWidth = 1
		Me.lblPatientGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPatientGroup.Location = New System.Drawing.Point(1014, 112)
		Me.lblPatientGroup.Name = "lblPatientGroup"
		Me.lblPatientGroup.Size = New System.Drawing.Size(133, 15)
		Me.lblPatientGroup.TabIndex = 155
		Me.lblPatientGroup.Text = "Patient group"
		Me.lblPatientGroup.Visible = False
		'
		'lblHome
		'
		Me.lblHome.BorderColor = System.Drawing.Color.Black
		Me.lblHome.BorderWidth = 1
		Me.lblHome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHome.Location = New System.Drawing.Point(783, 112)
		Me.lblHome.Name = "lblHome"
		Me.lblHome.Size = New System.Drawing.Size(133, 15)
		Me.lblHome.TabIndex = 154
		Me.lblHome.Text = "Home"
		Me.lblHome.Visible = False
		'
		'cmdDeletePatientGroup
		'
		Me.cmdDeletePatientGroup.BackColor = System.Drawing.Color.Transparent
		Me.cmdDeletePatientGroup.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDeletePatientGroup.DockingControl = Nothing
		Me.cmdDeletePatientGroup.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDeletePatientGroup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDeletePatientGroup.Location = New System.Drawing.Point(994, 164)
		Me.cmdDeletePatientGroup.Name = "cmdDeletePatientGroup"
		Me.cmdDeletePatientGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDeletePatientGroup.Size = New System.Drawing.Size(23, 23)
		Me.cmdDeletePatientGroup.TabIndex = 60
		Me.cmdDeletePatientGroup.Text = "-"
		Me.cmdDeletePatientGroup.UseVisualStyleBackColor = False
		Me.cmdDeletePatientGroup.Visible = False
		'
		'cmdAddPatientGroup
		'
		Me.cmdAddPatientGroup.BackColor = System.Drawing.Color.Transparent
		Me.cmdAddPatientGroup.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddPatientGroup.DockingControl = Nothing
		Me.cmdAddPatientGroup.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddPatientGroup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAddPatientGroup.Location = New System.Drawing.Point(994, 142)
		Me.cmdAddPatientGroup.Name = "cmdAddPatientGroup"
		Me.cmdAddPatientGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddPatientGroup.Size = New System.Drawing.Size(23, 23)
		Me.cmdAddPatientGroup.TabIndex = 59
		Me.cmdAddPatientGroup.Text = "+"
		Me.cmdAddPatientGroup.UseVisualStyleBackColor = False
		Me.cmdAddPatientGroup.Visible = False
		'
		'lstPatientGroup
		'
		Me.lstPatientGroup.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstPatientGroup.FormattingEnabled = True
		Me.lstPatientGroup.ItemHeight = 14
		Me.lstPatientGroup.Location = New System.Drawing.Point(1017, 130)
		Me.lstPatientGroup.Name = "lstPatientGroup"
		Me.lstPatientGroup.Size = New System.Drawing.Size(200, 74)
		Me.lstPatientGroup.TabIndex = 58
		Me.lstPatientGroup.Visible = False
		'
		'cmdDeleteHome
		'
		Me.cmdDeleteHome.BackColor = System.Drawing.Color.Transparent
		Me.cmdDeleteHome.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDeleteHome.DockingControl = Nothing
		Me.cmdDeleteHome.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDeleteHome.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDeleteHome.Location = New System.Drawing.Point(763, 164)
		Me.cmdDeleteHome.Name = "cmdDeleteHome"
		Me.cmdDeleteHome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDeleteHome.Size = New System.Drawing.Size(23, 23)
		Me.cmdDeleteHome.TabIndex = 57
		Me.cmdDeleteHome.Text = "-"
		Me.cmdDeleteHome.UseVisualStyleBackColor = False
		Me.cmdDeleteHome.Visible = False
		'
		'cmdAddHome
		'
		Me.cmdAddHome.BackColor = System.Drawing.Color.Transparent
		Me.cmdAddHome.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddHome.DockingControl = Nothing
		Me.cmdAddHome.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddHome.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAddHome.Location = New System.Drawing.Point(763, 142)
		Me.cmdAddHome.Name = "cmdAddHome"
		Me.cmdAddHome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddHome.Size = New System.Drawing.Size(23, 23)
		Me.cmdAddHome.TabIndex = 56
		Me.cmdAddHome.Text = "+"
		Me.cmdAddHome.UseVisualStyleBackColor = False
		Me.cmdAddHome.Visible = False
		'
		'lstHome
		'
		Me.lstHome.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstHome.FormattingEnabled = True
		Me.lstHome.ItemHeight = 14
		Me.lstHome.Location = New System.Drawing.Point(786, 130)
		Me.lstHome.Name = "lstHome"
		Me.lstHome.Size = New System.Drawing.Size(200, 74)
		Me.lstHome.TabIndex = 55
		Me.lstHome.Visible = False
		'
		'cmdDeleteMunicipality
		'
		Me.cmdDeleteMunicipality.BackColor = System.Drawing.Color.Transparent
		Me.cmdDeleteMunicipality.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDeleteMunicipality.DockingControl = Nothing
		Me.cmdDeleteMunicipality.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDeleteMunicipality.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDeleteMunicipality.Location = New System.Drawing.Point(70, 30)
		Me.cmdDeleteMunicipality.Name = "cmdDeleteMunicipality"
		Me.cmdDeleteMunicipality.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDeleteMunicipality.Size = New System.Drawing.Size(23, 23)
		Me.cmdDeleteMunicipality.TabIndex = 54
		Me.cmdDeleteMunicipality.Text = "-"
		Me.cmdDeleteMunicipality.UseVisualStyleBackColor = False
		'
		'btnLstSchoolRemove
		'
		Me.btnLstSchoolRemove.BackColor = System.Drawing.Color.Transparent
		Me.btnLstSchoolRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnLstSchoolRemove.DockingControl = Nothing
		Me.btnLstSchoolRemove.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnLstSchoolRemove.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnLstSchoolRemove.Location = New System.Drawing.Point(70, 86)
		Me.btnLstSchoolRemove.Name = "btnLstSchoolRemove"
		Me.btnLstSchoolRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnLstSchoolRemove.Size = New System.Drawing.Size(23, 23)
		Me.btnLstSchoolRemove.TabIndex = 54
		Me.btnLstSchoolRemove.Text = "-"
		Me.btnLstSchoolRemove.UseVisualStyleBackColor = False
		'
		'cmdAddMunicipality
		'
		Me.cmdAddMunicipality.BackColor = System.Drawing.Color.Transparent
		Me.cmdAddMunicipality.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddMunicipality.DockingControl = Nothing
		Me.cmdAddMunicipality.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddMunicipality.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAddMunicipality.Location = New System.Drawing.Point(70, 8)
		Me.cmdAddMunicipality.Name = "cmdAddMunicipality"
		Me.cmdAddMunicipality.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddMunicipality.Size = New System.Drawing.Size(23, 23)
		Me.cmdAddMunicipality.TabIndex = 53
		Me.cmdAddMunicipality.Text = "+"
		Me.cmdAddMunicipality.UseVisualStyleBackColor = False
		'
		'btnLstSchoolAdd
		'
		Me.btnLstSchoolAdd.BackColor = System.Drawing.Color.Transparent
		Me.btnLstSchoolAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnLstSchoolAdd.DockingControl = Nothing
		Me.btnLstSchoolAdd.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnLstSchoolAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnLstSchoolAdd.Location = New System.Drawing.Point(70, 64)
		Me.btnLstSchoolAdd.Name = "btnLstSchoolAdd"
		Me.btnLstSchoolAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnLstSchoolAdd.Size = New System.Drawing.Size(23, 23)
		Me.btnLstSchoolAdd.TabIndex = 53
		Me.btnLstSchoolAdd.Text = "+"
		Me.btnLstSchoolAdd.UseVisualStyleBackColor = False
		'
		'grpBRO
		'
		Me.grpBRO.Controls.Add(Me.cmdBRODelete)
		Me.grpBRO.Controls.Add(Me.cmdBROAdd)
		Me.grpBRO.Controls.Add(Me.lstBRO)
		Me.grpBRO.Controls.Add(Me.optOrganisasjon)
		Me.grpBRO.Controls.Add(Me.optRegnskap)
		Me.grpBRO.Controls.Add(Me.optBehandler)
		Me.grpBRO.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.grpBRO.ForeColor = System.Drawing.SystemColors.ControlText
		Me.grpBRO.Location = New System.Drawing.Point(352, 120)
		Me.grpBRO.Name = "grpBRO"
		Me.grpBRO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.grpBRO.Size = New System.Drawing.Size(404, 89)
		Me.grpBRO.TabIndex = 47
		Me.grpBRO.TabStop = False
		'
		'cmdBRODelete
		'
		Me.cmdBRODelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdBRODelete.BackColor = System.Drawing.Color.Transparent
		Me.cmdBRODelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBRODelete.DockingControl = Nothing
		Me.cmdBRODelete.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBRODelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBRODelete.Location = New System.Drawing.Point(144, 44)
		Me.cmdBRODelete.Name = "cmdBRODelete"
		Me.cmdBRODelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBRODelete.Size = New System.Drawing.Size(23, 23)
		Me.cmdBRODelete.TabIndex = 51
		Me.cmdBRODelete.Text = "-"
		Me.cmdBRODelete.UseVisualStyleBackColor = False
		'
		'cmdBROAdd
		'
		Me.cmdBROAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdBROAdd.BackColor = System.Drawing.Color.Transparent
		Me.cmdBROAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBROAdd.DockingControl = Nothing
		Me.cmdBROAdd.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBROAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBROAdd.Location = New System.Drawing.Point(144, 22)
		Me.cmdBROAdd.Name = "cmdBROAdd"
		Me.cmdBROAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBROAdd.Size = New System.Drawing.Size(23, 23)
		Me.cmdBROAdd.TabIndex = maxCol
		Me.cmdBROAdd.Text = "+"
		Me.cmdBROAdd.UseVisualStyleBackColor = False
		'
		'lstBRO
		'
		Me.lstBRO.FormattingEnabled = True
		Me.lstBRO.ItemHeight = 14
		Me.lstBRO.Location = New System.Drawing.Point(167, 10)
		Me.lstBRO.Name = "lstBRO"
		Me.lstBRO.Size = New System.Drawing.Size(231, 74)
		Me.lstBRO.TabIndex = 9
		'
		'optOrganisasjon
		'
		Me.optOrganisasjon.BackColor = System.Drawing.Color.Transparent
		Me.optOrganisasjon.Cursor = System.Windows.Forms.Cursors.Default
		Me.optOrganisasjon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optOrganisasjon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOrganisasjon.Location = New System.Drawing.Point(6, 55)
		Me.optOrganisasjon.Name = "optOrganisasjon"
		Me.optOrganisasjon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optOrganisasjon.Size = New System.Drawing.Size(111, 17)
		Me.optOrganisasjon.TabIndex = 8
		Me.optOrganisasjon.TabStop = True
		Me.optOrganisasjon.Text = "Organisasjon"
		Me.optOrganisasjon.UseVisualStyleBackColor = False
		'
		'optRegnskap
		'
		Me.optRegnskap.BackColor = System.Drawing.Color.Transparent
		Me.optRegnskap.Cursor = System.Windows.Forms.Cursors.Default
		Me.optRegnskap.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optRegnskap.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optRegnskap.Location = New System.Drawing.Point(6, 32)
		Me.optRegnskap.Name = "optRegnskap"
		Me.optRegnskap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optRegnskap.Size = New System.Drawing.Size(111, 17)
		Me.optRegnskap.TabIndex = 7
		Me.optRegnskap.TabStop = True
		Me.optRegnskap.Text = "Klinikk/Firma"
		Me.optRegnskap.UseVisualStyleBackColor = False
		'
		'optBehandler
		'
		Me.optBehandler.BackColor = System.Drawing.Color.Transparent
		Me.optBehandler.Cursor = System.Windows.Forms.Cursors.Default
		Me.optBehandler.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optBehandler.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optBehandler.Location = New System.Drawing.Point(6, 9)
		Me.optBehandler.Name = "optBehandler"
		Me.optBehandler.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optBehandler.Size = New System.Drawing.Size(111, 17)
		Me.optBehandler.TabIndex = 6
		Me.optBehandler.TabStop = True
		Me.optBehandler.Text = "Behandler"
		Me.optBehandler.UseVisualStyleBackColor = False
		'
		'lstMunicipality
		'
		Me.lstMunicipality.FormattingEnabled = True
		Me.lstMunicipality.ItemHeight = 14
		Me.lstMunicipality.Location = New System.Drawing.Point(93, 10)
		Me.lstMunicipality.Name = "lstMunicipality"
		Me.lstMunicipality.Size = New System.Drawing.Size(231, 46)
		Me.lstMunicipality.TabIndex = maxColLibretto
		'
		'lstSchool
		'
		Me.lstSchool.FormattingEnabled = True
		Me.lstSchool.ItemHeight = 14
		Me.lstSchool.Location = New System.Drawing.Point(93, 66)
		Me.lstSchool.Name = "lstSchool"
		Me.lstSchool.Size = New System.Drawing.Size(231, 46)
		Me.lstSchool.TabIndex = maxColLibretto
		'
		'chkVisHovedtall
		'
		Me.chkVisHovedtall.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkVisHovedtall.DockingControl = Nothing
		Me.chkVisHovedtall.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkVisHovedtall.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkVisHovedtall.Location = New System.Drawing.Point(611, 83)
		Me.chkVisHovedtall.Name = "chkVisHovedtall"
		Me.chkVisHovedtall.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkVisHovedtall.Size = New System.Drawing.Size(310, 17)
		Me.chkVisHovedtall.TabIndex = 46
		Me.chkVisHovedtall.Text = "Vis kun hovedtall"
		Me.chkVisHovedtall.UseVisualStyleBackColor = False
		'
		'lblGrenseMT
		'
		Me.lblGrenseMT.BorderColor = System.Drawing.Color.Black
		Me.lblGrenseMT.BorderWidth = 1
		Me.lblGrenseMT.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGrenseMT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGrenseMT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblGrenseMT.Location = New System.Drawing.Point(354, 103)
		Me.lblGrenseMT.Name = "lblGrenseMT"
		Me.lblGrenseMT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGrenseMT.Size = New System.Drawing.Size(166, 14)
		Me.lblGrenseMT.TabIndex = 44
		Me.lblGrenseMT.Text = "Melketenner regnes t.o.m."
		Me.lblGrenseMT.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_cboDato_1
		'
		Me._cboDato_1.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me._cboDato_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboDato_1.Location = New System.Drawing.Point(204, 128)
		Me._cboDato_1.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me._cboDato_1.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me._cboDato_1.Name = "_cboDato_1"
		Me._cboDato_1.Size = New System.Drawing.Size(86, 20)
		Me._cboDato_1.TabIndex = 4
		'
		'_cboDato_0
		'
		Me._cboDato_0.CalendarDimensions = New System.Drawing.Size(3, 2)
		Me._cboDato_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboDato_0.Location = New System.Drawing.Point(93, 128)
		Me._cboDato_0.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
		Me._cboDato_0.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
		Me._cboDato_0.Name = "_cboDato_0"
		Me._cboDato_0.Size = New System.Drawing.Size(86, 20)
		Me._cboDato_0.TabIndex = 3
		'
		'txtGrenseMT
		'
		Me.txtGrenseMT.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.txtGrenseMT, True)
		Me.txtGrenseMT.BackColor = System.Drawing.SystemColors.Window
		Me.txtGrenseMT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.txtGrenseMT, OPUS.UI.General.FieldType.StringType)
		Me.txtGrenseMT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtGrenseMT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtGrenseMT.Location = New System.Drawing.Point(521, 100)
		Me.txtGrenseMT.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me.txtGrenseMT, 0)
		Me.ErrorProvider.SetMinSize(Me.txtGrenseMT, 0)
		Me.txtGrenseMT.Name = "txtGrenseMT"
		Me.txtGrenseMT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtGrenseMT.Size = New System.Drawing.Size(25, 20)
		Me.txtGrenseMT.TabIndex = 19
		Me.txtGrenseMT.Text = "5"
		Me.txtGrenseMT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cboKjonn
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboKjonn, True)
		Me.cboKjonn.BackColor = System.Drawing.SystemColors.Window
		Me.cboKjonn.Cursor = System.Windows.Forms.Cursors.Default
		Me.ErrorProvider.SetFieldType(Me.cboKjonn, OPUS.UI.General.FieldType.StringType)
		Me.cboKjonn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboKjonn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKjonn.IntegralHeight = False
		Me.cboKjonn.Location = New System.Drawing.Point(240, 150)
		Me.ErrorProvider.SetMaxSize(Me.cboKjonn, 0)
		Me.ErrorProvider.SetMinSize(Me.cboKjonn, 0)
		Me.cboKjonn.Name = "cboKjonn"
		Me.cboKjonn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboKjonn.Size = New System.Drawing.Size(49, 22)
		Me.cboKjonn.TabIndex = 7
		'
		'cboYear
		'
		Me.ErrorProvider.SetAllowEmpty(Me.cboYear, True)
		Me.cboYear.BackColor = System.Drawing.SystemColors.Window
		Me.cboYear.Cursor = System.Windows.Forms.Cursors.Default
		Me.ErrorProvider.SetFieldType(Me.cboYear, OPUS.UI.General.FieldType.StringType)
		Me.cboYear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboYear.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboYear.IntegralHeight = False
		Me.cboYear.Location = New System.Drawing.Point(93, 150)
		Me.ErrorProvider.SetMaxSize(Me.cboYear, 0)
		Me.ErrorProvider.SetMinSize(Me.cboYear, 0)
		Me.cboYear.Name = "cboYear"
		Me.cboYear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboYear.Size = New System.Drawing.Size(86, 22)
		Me.cboYear.TabIndex = 6
		'
		'optYear
		'
		Me.optYear.BackColor = System.Drawing.Color.Transparent
		Me.optYear.Cursor = System.Windows.Forms.Cursors.Default
		Me.optYear.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optYear.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optYear.Location = New System.Drawing.Point(6, 152)
		Me.optYear.Name = "optYear"
		Me.optYear.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optYear.Size = New System.Drawing.Size(86, 17)
		Me.optYear.TabIndex = 5
		Me.optYear.TabStop = True
		Me.optYear.Text = "Rapportår:"
		Me.optYear.UseVisualStyleBackColor = False
		'
		'optFromTom
		'
		Me.optFromTom.BackColor = System.Drawing.Color.Transparent
		Me.optFromTom.Checked = True
		Me.optFromTom.Cursor = System.Windows.Forms.Cursors.Default
		Me.optFromTom.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optFromTom.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optFromTom.Location = New System.Drawing.Point(6, 130)
		Me.optFromTom.Name = "optFromTom"
		Me.optFromTom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optFromTom.Size = New System.Drawing.Size(95, 17)
		Me.optFromTom.TabIndex = 2
		Me.optFromTom.TabStop = True
		Me.optFromTom.Text = "F.o.m. - t.o.m."
		Me.optFromTom.UseVisualStyleBackColor = False
		'
		'_frame_1
		'
		Me._frame_1.Controls.Add(Me.Picture1)
		Me._frame_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._frame_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._frame_1.Location = New System.Drawing.Point(352, 0)
		Me._frame_1.Name = "_frame_1"
		Me._frame_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._frame_1.Size = New System.Drawing.Size(250, 100)
		Me._frame_1.TabIndex = 8
		Me._frame_1.TabStop = False
		Me._frame_1.Text = "Gruppevalg"
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.Color.Transparent
		Me.Picture1.Controls.Add(Me.Kull21Opt)
		Me.Picture1.Controls.Add(Me.btnLibrettoAllAges)
		Me.Picture1.Controls.Add(Me.Kull5Opt)
		Me.Picture1.Controls.Add(Me.Kull3Opt)
		Me.Picture1.Controls.Add(Me.AlderT)
		Me.Picture1.Controls.Add(Me.Kull12Opt)
		Me.Picture1.Controls.Add(Me.Kull18Opt)
		Me.Picture1.Controls.Add(Me.Kull15Opt)
		Me.Picture1.Controls.Add(Me.AnnenAlderOpt)
		Me.Picture1.Controls.Add(Me.KlasseOpt)
		Me.Picture1.Controls.Add(Me.GruppeOpt)
		Me.Picture1.Controls.Add(Me.GruppeCbo)
		Me.Picture1.Controls.Add(Me.KlasseT)
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture1.Location = New System.Drawing.Point(8, 14)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Picture1.Size = New System.Drawing.Size(239, 86)
		Me.Picture1.TabIndex = 420
		Me.Picture1.TabStop = True
		'
		'Kull21Opt
		'
		Me.Kull21Opt.BackColor = System.Drawing.Color.Transparent
		Me.Kull21Opt.Cursor = System.Windows.Forms.Cursors.Default
		Me.Kull21Opt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kull21Opt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Kull21Opt.Location = New System.Drawing.Point(102, 65)
		Me.Kull21Opt.Name = "Kull21Opt"
		Me.Kull21Opt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kull21Opt.Size = New System.Drawing.Size(74, 17)
		Me.Kull21Opt.TabIndex = maxCol
		Me.Kull21Opt.TabStop = True
		Me.Kull21Opt.Text = "21-åringar"
		Me.Kull21Opt.UseVisualStyleBackColor = False
		Me.Kull21Opt.Visible = False
		'
		'btnLibrettoAllAges
		'
		Me.btnLibrettoAllAges.AutoSize = True
		Me.btnLibrettoAllAges.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnLibrettoAllAges.Location = New System.Drawing.Point(0, 65)
		Me.btnLibrettoAllAges.Name = "btnLibrettoAllAges"
		Me.btnLibrettoAllAges.Size = New System.Drawing.Size(96, 18)
		Me.btnLibrettoAllAges.TabIndex = 49
		Me.btnLibrettoAllAges.TabStop = True
		Me.btnLibrettoAllAges.Text = "Samtliga åldrar"
		Me.btnLibrettoAllAges.UseVisualStyleBackColor = True
		Me.btnLibrettoAllAges.Visible = False
		'
		'Kull5Opt
		'
		Me.Kull5Opt.BackColor = System.Drawing.Color.Transparent
		Me.Kull5Opt.Checked = True
		Me.Kull5Opt.Cursor = System.Windows.Forms.Cursors.Default
		Me.Kull5Opt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kull5Opt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Kull5Opt.Location = New System.Drawing.Point(0, 5)
		Me.Kull5Opt.Name = "Kull5Opt"
		Me.Kull5Opt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kull5Opt.Size = New System.Drawing.Size(74, 17)
		Me.Kull5Opt.TabIndex = 10
		Me.Kull5Opt.TabStop = True
		Me.Kull5Opt.Text = "5-åringer"
		Me.Kull5Opt.UseVisualStyleBackColor = False
		'
		'Kull3Opt
		'
		Me.Kull3Opt.BackColor = System.Drawing.Color.Transparent
		Me.Kull3Opt.Cursor = System.Windows.Forms.Cursors.Default
		Me.Kull3Opt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kull3Opt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Kull3Opt.Location = New System.Drawing.Point(0, 0)
		Me.Kull3Opt.Name = "Kull3Opt"
		Me.Kull3Opt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kull3Opt.Size = New System.Drawing.Size(74, 17)
		Me.Kull3Opt.TabIndex = 9
		Me.Kull3Opt.TabStop = True
		Me.Kull3Opt.Text = "3-åringer"
		Me.Kull3Opt.UseVisualStyleBackColor = False
		Me.Kull3Opt.Visible = False
		'
		'AlderT
		'
		Me.AlderT.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.AlderT, True)
		Me.AlderT.BackColor = System.Drawing.SystemColors.Window
		Me.AlderT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.AlderT, OPUS.UI.General.FieldType.StringType)
		Me.AlderT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AlderT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.AlderT.Location = New System.Drawing.Point(161, 1)
		Me.AlderT.MaxLength = 3
		Me.ErrorProvider.SetMaxSize(Me.AlderT, 0)
		Me.ErrorProvider.SetMinSize(Me.AlderT, 0)
		Me.AlderT.Multiline = True
		Me.AlderT.Name = "AlderT"
		Me.AlderT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AlderT.Size = New System.Drawing.Size(75, 19)
		Me.AlderT.TabIndex = 14
		Me.AlderT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Kull12Opt
		'
		Me.Kull12Opt.BackColor = System.Drawing.Color.Transparent
		Me.Kull12Opt.Cursor = System.Windows.Forms.Cursors.Default
		Me.Kull12Opt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kull12Opt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Kull12Opt.Location = New System.Drawing.Point(0, 24)
		Me.Kull12Opt.Name = "Kull12Opt"
		Me.Kull12Opt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kull12Opt.Size = New System.Drawing.Size(74, 17)
		Me.Kull12Opt.TabIndex = 11
		Me.Kull12Opt.TabStop = True
		Me.Kull12Opt.Text = "12-åringer"
		Me.Kull12Opt.UseVisualStyleBackColor = False
		'
		'Kull18Opt
		'
		Me.Kull18Opt.BackColor = System.Drawing.Color.Transparent
		Me.Kull18Opt.Cursor = System.Windows.Forms.Cursors.Default
		Me.Kull18Opt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kull18Opt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Kull18Opt.Location = New System.Drawing.Point(0, 44)
		Me.Kull18Opt.Name = "Kull18Opt"
		Me.Kull18Opt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kull18Opt.Size = New System.Drawing.Size(74, 17)
		Me.Kull18Opt.TabIndex = 12
		Me.Kull18Opt.TabStop = True
		Me.Kull18Opt.Text = "18-åringer"
		Me.Kull18Opt.UseVisualStyleBackColor = False
		'
		'Kull15Opt
		'
		Me.Kull15Opt.BackColor = System.Drawing.Color.Transparent
		Me.Kull15Opt.Cursor = System.Windows.Forms.Cursors.Default
		Me.Kull15Opt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Kull15Opt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Kull15Opt.Location = New System.Drawing.Point(44, 44)
		Me.Kull15Opt.Name = "Kull15Opt"
		Me.Kull15Opt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Kull15Opt.Size = New System.Drawing.Size(74, 17)
		Me.Kull15Opt.TabIndex = 12
		Me.Kull15Opt.TabStop = True
		Me.Kull15Opt.Text = "15-åringer"
		Me.Kull15Opt.UseVisualStyleBackColor = False
		Me.Kull15Opt.Visible = False
		'
		'AnnenAlderOpt
		'
		Me.AnnenAlderOpt.BackColor = System.Drawing.Color.Transparent
		Me.AnnenAlderOpt.Cursor = System.Windows.Forms.Cursors.Default
		Me.AnnenAlderOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AnnenAlderOpt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AnnenAlderOpt.Location = New System.Drawing.Point(75, 4)
		Me.AnnenAlderOpt.Name = "AnnenAlderOpt"
		Me.AnnenAlderOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AnnenAlderOpt.Size = New System.Drawing.Size(82, 17)
		Me.AnnenAlderOpt.TabIndex = 13
		Me.AnnenAlderOpt.TabStop = True
		Me.AnnenAlderOpt.Text = "Annen alder:"
		Me.AnnenAlderOpt.UseVisualStyleBackColor = False
		'
		'KlasseOpt
		'
		Me.KlasseOpt.BackColor = System.Drawing.Color.Transparent
		Me.KlasseOpt.Cursor = System.Windows.Forms.Cursors.Default
		Me.KlasseOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KlasseOpt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.KlasseOpt.Location = New System.Drawing.Point(75, 24)
		Me.KlasseOpt.Name = "KlasseOpt"
		Me.KlasseOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.KlasseOpt.Size = New System.Drawing.Size(82, 17)
		Me.KlasseOpt.TabIndex = 15
		Me.KlasseOpt.TabStop = True
		Me.KlasseOpt.Text = "Klasse:"
		Me.KlasseOpt.UseVisualStyleBackColor = False
		'
		'GruppeOpt
		'
		Me.GruppeOpt.BackColor = System.Drawing.Color.Transparent
		Me.GruppeOpt.Cursor = System.Windows.Forms.Cursors.Default
		Me.GruppeOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GruppeOpt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GruppeOpt.Location = New System.Drawing.Point(75, 44)
		Me.GruppeOpt.Name = "GruppeOpt"
		Me.GruppeOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GruppeOpt.Size = New System.Drawing.Size(82, 17)
		Me.GruppeOpt.TabIndex = 17
		Me.GruppeOpt.TabStop = True
		Me.GruppeOpt.Text = "Gruppe:"
		Me.GruppeOpt.UseVisualStyleBackColor = False
		'
		'GruppeCbo
		'
		Me.ErrorProvider.SetAllowEmpty(Me.GruppeCbo, True)
		Me.GruppeCbo.BackColor = System.Drawing.SystemColors.Window
		Me.GruppeCbo.Cursor = System.Windows.Forms.Cursors.Default
		Me.GruppeCbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.ErrorProvider.SetFieldType(Me.GruppeCbo, OPUS.UI.General.FieldType.StringType)
		Me.GruppeCbo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GruppeCbo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.GruppeCbo.IntegralHeight = False
		Me.GruppeCbo.Location = New System.Drawing.Point(161, 42)
		Me.ErrorProvider.SetMaxSize(Me.GruppeCbo, 0)
		Me.ErrorProvider.SetMinSize(Me.GruppeCbo, 0)
		Me.GruppeCbo.Name = "GruppeCbo"
		Me.GruppeCbo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GruppeCbo.Size = New System.Drawing.Size(75, 22)
		Me.GruppeCbo.TabIndex = 18
		'
		'KlasseT
		'
		Me.KlasseT.AcceptsReturn = True
		Me.ErrorProvider.SetAllowEmpty(Me.KlasseT, True)
		Me.KlasseT.BackColor = System.Drawing.SystemColors.Window
		Me.KlasseT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.ErrorProvider.SetFieldType(Me.KlasseT, OPUS.UI.General.FieldType.StringType)
		Me.KlasseT.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KlasseT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.KlasseT.Location = New System.Drawing.Point(161, 21)
		Me.KlasseT.MaxLength = 2
		Me.ErrorProvider.SetMaxSize(Me.KlasseT, 0)
		Me.ErrorProvider.SetMinSize(Me.KlasseT, 0)
		Me.KlasseT.Name = "KlasseT"
		Me.KlasseT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.KlasseT.Size = New System.Drawing.Size(75, 20)
		Me.KlasseT.TabIndex = 16
		'
		'VisFormelChk
		'
		Me.VisFormelChk.Cursor = System.Windows.Forms.Cursors.Default
		Me.VisFormelChk.DockingControl = Nothing
		Me.VisFormelChk.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.VisFormelChk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VisFormelChk.Location = New System.Drawing.Point(611, 48)
		Me.VisFormelChk.Name = "VisFormelChk"
		Me.VisFormelChk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.VisFormelChk.Size = New System.Drawing.Size(310, 17)
		Me.VisFormelChk.TabIndex = 22
		Me.VisFormelChk.Text = "Vis formler"
		Me.VisFormelChk.UseVisualStyleBackColor = False
		'
		'chkNavn
		'
		Me.chkNavn.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNavn.DockingControl = Nothing
		Me.chkNavn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNavn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNavn.Location = New System.Drawing.Point(611, 48)
		Me.chkNavn.Name = "chkNavn"
		Me.chkNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNavn.Size = New System.Drawing.Size(105, 13)
		Me.chkNavn.TabIndex = 23
		Me.chkNavn.Text = "Vis navn"
		Me.chkNavn.UseVisualStyleBackColor = False
		'
		'chkSluttet
		'
		Me.chkSluttet.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSluttet.DockingControl = Nothing
		Me.chkSluttet.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSluttet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSluttet.Location = New System.Drawing.Point(611, 31)
		Me.chkSluttet.Name = "chkSluttet"
		Me.chkSluttet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSluttet.Size = New System.Drawing.Size(310, 17)
		Me.chkSluttet.TabIndex = 21
		Me.chkSluttet.Text = "Inkluder pasienter som er sluttet"
		Me.chkSluttet.UseVisualStyleBackColor = False
		'
		'VisDMFSChk
		'
		Me.VisDMFSChk.Cursor = System.Windows.Forms.Cursors.Default
		Me.VisDMFSChk.DockingControl = Nothing
		Me.VisDMFSChk.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.VisDMFSChk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VisDMFSChk.Location = New System.Drawing.Point(611, 65)
		Me.VisDMFSChk.Name = "VisDMFSChk"
		Me.VisDMFSChk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.VisDMFSChk.Size = New System.Drawing.Size(310, 17)
		Me.VisDMFSChk.TabIndex = 23
		Me.VisDMFSChk.Text = "Vis DMFS"
		Me.VisDMFSChk.UseVisualStyleBackColor = False
		'
		'lblMunicipality
		'
		Me.lblMunicipality.BorderColor = System.Drawing.Color.Black
		Me.lblMunicipality.BorderWidth = 1
		Me.lblMunicipality.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMunicipality.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMunicipality.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblMunicipality.Location = New System.Drawing.Point(-1, 10)
		Me.lblMunicipality.Name = "lblMunicipality"
		Me.lblMunicipality.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMunicipality.Size = New System.Drawing.Size(112, 14)
		Me.lblMunicipality.TabIndex = 43
		Me.lblMunicipality.Text = "Krets:"
		'
		'lblKull
		'
		Me.lblKull.AutoSize = True
		Me.lblKull.BorderColor = System.Drawing.Color.Black
		Me.lblKull.BorderWidth = 1
		Me.lblKull.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKull.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblKull.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblKull.Location = New System.Drawing.Point(546, 103)
		Me.lblKull.Name = "lblKull"
		Me.lblKull.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKull.Size = New System.Drawing.Size(45, 14)
		Me.lblKull.TabIndex = 45
		Me.lblKull.Text = "-åringer"
		Me.lblKull.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lbl_1
		'
		Me._lbl_1.BorderColor = System.Drawing.Color.Black
		Me._lbl_1.BorderWidth = 1
		Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._lbl_1.Location = New System.Drawing.Point(-1, 66)
		Me._lbl_1.Name = "_lbl_1"
		Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_1.Size = New System.Drawing.Size(112, 14)
		Me._lbl_1.TabIndex = 43
		Me._lbl_1.Text = "Krets:"
		'
		'lblKjonn
		'
		Me.lblKjonn.AutoSize = True
		Me.lblKjonn.BorderColor = System.Drawing.Color.Black
		Me.lblKjonn.BorderWidth = 1
		Me.lblKjonn.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKjonn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblKjonn.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblKjonn.Location = New System.Drawing.Point(201, 154)
		Me.lblKjonn.Name = "lblKjonn"
		Me.lblKjonn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKjonn.Size = New System.Drawing.Size(37, 14)
		Me.lblKjonn.TabIndex = 40
		Me.lblKjonn.Text = "Kjønn:"
		Me.lblKjonn.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'chkUS
		'
		Me.chkUS.Checked = True
		Me.chkUS.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkUS.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUS.DockingControl = Nothing
		Me.chkUS.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUS.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUS.Location = New System.Drawing.Point(611, 14)
		Me.chkUS.Name = "chkUS"
		Me.chkUS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUS.Size = New System.Drawing.Size(310, 17)
		Me.chkUS.TabIndex = 20
		Me.chkUS.Text = "Inkluder undersøkte pasienter som ikke er ferdigbehandlet"
		Me.chkUS.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.chkUS.UseVisualStyleBackColor = False
		'
		'VelgPB
		'
		Me.VelgPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.VelgPB.BackColor = System.Drawing.Color.Transparent
		Me.VelgPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.VelgPB.DockingControl = Nothing
		Me.VelgPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.VelgPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.VelgPB.Location = New System.Drawing.Point(975, 30)
		Me.VelgPB.Name = "VelgPB"
		Me.VelgPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.VelgPB.Size = New System.Drawing.Size(75, 23)
		Me.VelgPB.TabIndex = 49
		Me.VelgPB.Text = "&Velg"
		Me.VelgPB.UseVisualStyleBackColor = False
		'
		'SavePB
		'
		Me.SavePB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SavePB.BackColor = System.Drawing.Color.Transparent
		Me.SavePB.Cursor = System.Windows.Forms.Cursors.Default
		Me.SavePB.DockingControl = Nothing
		Me.SavePB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SavePB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SavePB.Location = New System.Drawing.Point(821, 30)
		Me.SavePB.Name = "SavePB"
		Me.SavePB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SavePB.Size = New System.Drawing.Size(75, 23)
		Me.SavePB.TabIndex = 48
		Me.SavePB.Text = "L&agre"
		Me.SavePB.UseVisualStyleBackColor = False
		'
		'FraFilPB
		'
		Me.FraFilPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.FraFilPB.BackColor = System.Drawing.Color.Transparent
		Me.FraFilPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.FraFilPB.DockingControl = Nothing
		Me.FraFilPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FraFilPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FraFilPB.Location = New System.Drawing.Point(740, 30)
		Me.FraFilPB.Name = "FraFilPB"
		Me.FraFilPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FraFilPB.Size = New System.Drawing.Size(75, 23)
		Me.FraFilPB.TabIndex = 47
		Me.FraFilPB.Text = "&Legg til..."
		Me.FraFilPB.UseVisualStyleBackColor = False
		Me.FraFilPB.Visible = False
		'
		'BlankPB
		'
		Me.BlankPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.BlankPB.BackColor = System.Drawing.Color.Transparent
		Me.BlankPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.BlankPB.DockingControl = Nothing
		Me.BlankPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BlankPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BlankPB.Location = New System.Drawing.Point(621, 30)
		Me.BlankPB.Name = "BlankPB"
		Me.BlankPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BlankPB.Size = New System.Drawing.Size(113, 23)
		Me.BlankPB.TabIndex = 46
		Me.BlankPB.Text = "Manuell innfylling"
		Me.BlankPB.UseVisualStyleBackColor = False
		Me.BlankPB.Visible = False
		'
		'LukkPB
		'
		Me.LukkPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.LukkPB.BackColor = System.Drawing.Color.Transparent
		Me.LukkPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.LukkPB.DockingControl = Nothing
		Me.LukkPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LukkPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LukkPB.Location = New System.Drawing.Point(1056, 30)
		Me.LukkPB.Name = "LukkPB"
		Me.LukkPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LukkPB.Size = New System.Drawing.Size(75, 23)
		Me.LukkPB.TabIndex = maxColLibretto
		Me.LukkPB.Text = "&Lukk"
		Me.LukkPB.UseVisualStyleBackColor = False
		'
		'cmdExcel
		'
		Me.cmdExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdExcel.BackColor = System.Drawing.Color.Transparent
		Me.cmdExcel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExcel.DockingControl = Nothing
		Me.cmdExcel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdExcel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExcel.Image = CType(resources.GetObject("cmdExcel.Image"), System.Drawing.Image)
		Me.cmdExcel.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.ImageBeforeText
		Me.cmdExcel.Location = New System.Drawing.Point(915, 30)
		Me.cmdExcel.Name = "cmdExcel"
		Me.cmdExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExcel.Size = New System.Drawing.Size(24, 23)
		Me.cmdExcel.TabIndex = 55
		Me.cmdExcel.UseVisualStyleBackColor = False
		Me.cmdExcel.Visible = False
		'
		'SkrivPB
		'
		Me.SkrivPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SkrivPB.BackColor = System.Drawing.Color.Transparent
		Me.SkrivPB.Cursor = System.Windows.Forms.Cursors.Default
		Me.SkrivPB.DockingControl = Nothing
		Me.SkrivPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SkrivPB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SkrivPB.Image = CType(resources.GetObject("SkrivPB.Image"), System.Drawing.Image)
		Me.SkrivPB.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.ImageBeforeText
		Me.SkrivPB.Location = New System.Drawing.Point(945, 30)
		Me.SkrivPB.Name = "SkrivPB"
		Me.SkrivPB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SkrivPB.Size = New System.Drawing.Size(24, 23)
		Me.SkrivPB.TabIndex = 56
		Me.SkrivPB.UseVisualStyleBackColor = False
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.Color.Transparent
		Me.Panel1.Controls.Add(Me.btnTransfer)
		Me.Panel1.Controls.Add(Me.btnTransferOsterbrilato)
		Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
		Me.Panel1.Controls.Add(Me.cmdExcel)
		Me.Panel1.Controls.Add(Me.SkrivPB)
		Me.Panel1.Controls.Add(Me.LukkPB)
		Me.Panel1.Controls.Add(Me.BlankPB)
		Me.Panel1.Controls.Add(Me.VelgPB)
		Me.Panel1.Controls.Add(Me.FraFilPB)
		Me.Panel1.Controls.Add(Me.SavePB)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel1.Location = New System.Drawing.Point(0, 506)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(1143, 60)
		Me.Panel1.TabIndex = 57
		'
		'FlowLayoutPanel1
		'
		Me.FlowLayoutPanel1.Controls.Add(Me.lblGruppe)
		Me.FlowLayoutPanel1.Controls.Add(Me.PBar)
		Me.FlowLayoutPanel1.Controls.Add(Me.lblLibrettoStatus)
		Me.FlowLayoutPanel1.Location = New System.Drawing.Point(200, 5)
		Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
		Me.FlowLayoutPanel1.Size = New System.Drawing.Size(465, maxCol)
		Me.FlowLayoutPanel1.TabIndex = 57
		'
		'btnTransfer
		'
		Me.btnTransfer.DockingControl = Nothing
		Me.btnTransfer.Location = New System.Drawing.Point(4, 5)
		Me.btnTransfer.Name = "btnTransfer"
		Me.btnTransfer.Size = New System.Drawing.Size(190, 23)
		Me.btnTransfer.TabIndex = 0
		Me.btnTransfer.Text = "Exportera till Libretto"
		Me.btnTransfer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnTransfer.UseVisualStyleBackColor = True
		'
		'lblGruppe
		'
		Me.lblGruppe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblGruppe.AutoSize = True
		Me.lblGruppe.BorderColor = System.Drawing.Color.Black
		Me.lblGruppe.BorderWidth = 1
		Me.lblGruppe.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGruppe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGruppe.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lblGruppe.Location = New System.Drawing.Point(3, 9)
		Me.lblGruppe.Name = "lblGruppe"
		Me.lblGruppe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGruppe.Size = New System.Drawing.Size(51, 14)
		Me.lblGruppe.TabIndex = 53
		Me.lblGruppe.Text = "5-åringer"
		Me.lblGruppe.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblGruppe.Visible = False
		'
		'PBar
		'
		Me.PBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.PBar.Location = New System.Drawing.Point(60, 3)
		Me.PBar.Name = "PBar"
		Me.PBar.Size = New System.Drawing.Size(238, 17)
		Me.PBar.TabIndex = maxColLibretto
		Me.PBar.Visible = False
		'
		'lblLibrettoStatus
		'
		Me.lblLibrettoStatus.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.lblLibrettoStatus.BorderColor = System.Drawing.Color.Black
		Me.lblLibrettoStatus.BorderWidth = 1
		Me.lblLibrettoStatus.Location = New System.Drawing.Point(3, 23)
		Me.lblLibrettoStatus.Name = "lblLibrettoStatus"
		Me.lblLibrettoStatus.Size = New System.Drawing.Size(222, 26)
		Me.lblLibrettoStatus.TabIndex = 54
		Me.lblLibrettoStatus.Text = "lblLibrettoStatus"
		Me.lblLibrettoStatus.TextAlign = System.Drawing.ContentAlignment.BottomLeft
		'
		'SaveDialogExportToLibretto
		'
		Me.SaveDialogExportToLibretto.Filter = "Libretto Xml filer|*.xml|Alla filer|*.*"
		'
		'gridFissureSealing
		'
		Me.gridFissureSealing.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gridFissureSealing.GroupByCaption = "Drag a column header here to group by that column"
		Me.gridFissureSealing.Images.Add(CType(resources.GetObject("gridFissureSealing.Images"), System.Drawing.Image))
		Me.gridFissureSealing.Location = New System.Drawing.Point(0, 0)
		Me.gridFissureSealing.Name = "gridFissureSealing"
		Me.gridFissureSealing.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.gridFissureSealing.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.gridFissureSealing.PreviewInfo.ZoomFactor = 75
		Me.gridFissureSealing.PrintInfo.PageSettings = CType(resources.GetObject("C1TrueDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.gridFissureSealing.Size = New System.Drawing.Size(997, 282)
		Me.gridFissureSealing.TabIndex = 43
		Me.gridFissureSealing.Text = "gridFissureSealing"
		Me.gridFissureSealing.PropBag = resources.GetString("gridFissureSealing.PropBag")
		'
		'gridSymfoni
		'
		Me.gridSymfoni.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gridSymfoni.GroupByCaption = "Drag a column header here to group by that column"
		Me.gridSymfoni.Images.Add(CType(resources.GetObject("gridSymfoni.Images"), System.Drawing.Image))
		Me.gridSymfoni.Location = New System.Drawing.Point(0, 0)
		Me.gridSymfoni.Name = "gridSymfoni"
		Me.gridSymfoni.PreviewInfo.Location = New System.Drawing.Point(0, 0)
		Me.gridSymfoni.PreviewInfo.Size = New System.Drawing.Size(0, 0)
		Me.gridSymfoni.PreviewInfo.ZoomFactor = 75
		Me.gridSymfoni.PrintInfo.PageSettings = CType(resources.GetObject("C1TrueDBGrid1.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.gridSymfoni.Size = New System.Drawing.Size(997, 282)
		Me.gridSymfoni.TabIndex = 44
		Me.gridSymfoni.Text = "gridSymfoni"
		Me.gridSymfoni.PropBag = resources.GetString("gridSymfoni.PropBag")
		'
		'tabSymfoni
		'
		Me.tabSymfoni.Controls.Add(Me.gridSymfoni)
		Me.tabSymfoni.Location = New System.Drawing.Point(4, 22)
		Me.tabSymfoni.Name = "tabSymfoni"
		Me.tabSymfoni.Padding = New System.Windows.Forms.Padding(3)
		Me.tabSymfoni.Size = New System.Drawing.Size(1135, 264)
		Me.tabSymfoni.TabIndex = 8
		Me.tabSymfoni.Text = "Symfoni"
		Me.tabSymfoni.UseVisualStyleBackColor = True
		'
		'btnTransferOsterbrilato
		'
		Me.btnTransferOsterbrilato.DockingControl = Nothing
		Me.btnTransferOsterbrilato.Location = New System.Drawing.Point(4, 29)
		Me.btnTransferOsterbrilato.Name = "btnTransferOsterbrilato"
		Me.btnTransferOsterbrilato.Size = New System.Drawing.Size(190, 23)
		Me.btnTransferOsterbrilato.TabIndex = 58
		Me.btnTransferOsterbrilato.Text = "Exportera till Libretto utökad fil"
		Me.btnTransferOsterbrilato.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnTransferOsterbrilato.UseVisualStyleBackColor = True
		'
		'frmRptTHD
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1143, 566)
		Me.Controls.Add(Me.SSTab)
		Me.Controls.Add(Me._pic_1)
		Me.Controls.Add(Me.Panel1)
		Me.Name = "frmRptTHD"
		Me.Text = "frmRptTHD"
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSTab.ResumeLayout(False)
		Me._pic_1.ResumeLayout(False)
		Me._pic_1.PerformLayout()
		Me.grpBRO.ResumeLayout(False)
		Me._frame_1.ResumeLayout(False)
		Me.Picture1.ResumeLayout(False)
		Me.Picture1.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.FlowLayoutPanel1.ResumeLayout(False)
		Me.FlowLayoutPanel1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
