Partial Class frmJrLinje
    Inherits OPUS.UI.General.frmBase

    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container
        Me.framePreDef = New System.Windows.Forms.GroupBox
        Me.txtRules = New OPUS.UI.General.OpusTextBox
        Me.dgvTreatments = New System.Windows.Forms.DataGridView
        Me.TreatmentGUID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TreatmentCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TreatmentText = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Price = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me._chk_3 = New System.Windows.Forms.CheckBox
        Me.cboBehTime = New System.Windows.Forms.ComboBox
        Me.cmdFinnBehTid = New OPUS.UI.General.OpusButton
        Me.fraNoTrygdRef = New System.Windows.Forms.GroupBox
        Me.lblCoverageLock = New OPUS.UI.General.OpusLabel
        Me.btnEeaFillInPersonalia = New OPUS.UI.General.OpusButton
        Me.cboTid = New System.Windows.Forms.ComboBox
        Me.chkDirekte = New System.Windows.Forms.CheckBox
        Me.lblEgen = New System.Windows.Forms.Label
        Me.lblHon = New System.Windows.Forms.Label
        Me.chkFrikort = New System.Windows.Forms.CheckBox
        Me.cboRef = New System.Windows.Forms.ComboBox
        Me.chkTilleggSpesialist = New System.Windows.Forms.CheckBox
        Me.cboTimeTillegg = New System.Windows.Forms.ComboBox
        Me.cmdFinnRefTakst = New OPUS.UI.General.OpusButton
        Me.chkNoArbTid = New System.Windows.Forms.CheckBox
        Me.cboRefOrto = New System.Windows.Forms.ComboBox
        Me.cboDekning = New System.Windows.Forms.ComboBox
        Me.Line12 = New System.Windows.Forms.Label
        Me.Line11 = New System.Windows.Forms.Label
        Me.Line10 = New System.Windows.Forms.Label
        Me.Line8 = New System.Windows.Forms.Label
        Me.Line9 = New System.Windows.Forms.Label
        Me.lblRefusjon = New System.Windows.Forms.Label
        Me.Line7 = New System.Windows.Forms.Label
        Me.Line6 = New System.Windows.Forms.Label
        Me.Line5 = New System.Windows.Forms.Label
        Me.Line4 = New System.Windows.Forms.Label
        Me.Line3 = New System.Windows.Forms.Label
        Me.lblHonTekst = New System.Windows.Forms.Label
        Me.lblEgenTekst = New System.Windows.Forms.Label
        Me.lblRefTakstVerdi = New System.Windows.Forms.Label
        Me.lblRef = New System.Windows.Forms.Label
        Me.lblRefTakstTekst = New System.Windows.Forms.Label
        Me.Line2 = New System.Windows.Forms.Label
        Me.Line1 = New System.Windows.Forms.Label
        Me.lblRefTekst = New System.Windows.Forms.Label
        Me.lblTakstNr = New System.Windows.Forms.Label
        Me.fraPrescrDate = New System.Windows.Forms.GroupBox
        Me.cboPrescrDate = New OPUS.UI.General.OpusDateTimePicker
        Me.cboJaw = New System.Windows.Forms.ComboBox
        Me.chkAmountOnlyOnce = New System.Windows.Forms.CheckBox
        Me._chk_2 = New System.Windows.Forms.CheckBox
        Me.chkTVR99 = New System.Windows.Forms.CheckBox
        Me.chk99 = New System.Windows.Forms.CheckBox
        Me.cboTn = New OPUS.UI.General.OpusComboBox
        Me.pbTimetakster = New OPUS.UI.General.OpusButton
        Me.pbForhåndslagre = New OPUS.UI.General.OpusButton
        Me.pbVisForhåndslagring = New OPUS.UI.General.OpusButton
        Me._chk_1 = New System.Windows.Forms.CheckBox
        Me.pbRegbilde = New OPUS.UI.General.OpusButton
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.HonFrame = New System.Windows.Forms.GroupBox
        Me.cboAntall = New OPUS.UI.General.OpusComboBox
        Me.txtPriceCode = New System.Windows.Forms.TextBox
        Me.txtIncuranceCode = New System.Windows.Forms.TextBox
        Me.txtInternalCode = New System.Windows.Forms.TextBox
        Me.PanelPriceType = New System.Windows.Forms.Panel
        Me.lblPriceType1 = New System.Windows.Forms.Label
        Me.optPriceType1 = New System.Windows.Forms.RadioButton
        Me.lblPriceType4 = New System.Windows.Forms.Label
        Me.lblPriceType3 = New System.Windows.Forms.Label
        Me.lblPriceType2 = New System.Windows.Forms.Label
        Me.optPriceType0 = New System.Windows.Forms.RadioButton
        Me.optPriceType4 = New System.Windows.Forms.RadioButton
        Me.optPriceType3 = New System.Windows.Forms.RadioButton
        Me.optPriceType2 = New System.Windows.Forms.RadioButton
        Me.cboTimeDeb = New System.Windows.Forms.ComboBox
        Me.tBel = New System.Windows.Forms.TextBox
        Me.txtPat = New System.Windows.Forms.TextBox
        Me.txtDKSFU = New System.Windows.Forms.TextBox
        Me.txtDKdanmark = New System.Windows.Forms.TextBox
        Me.chkFakturerad = New System.Windows.Forms.CheckBox
        Me.txtMoms = New System.Windows.Forms.TextBox
        Me.txtTandTeknik = New System.Windows.Forms.TextBox
        Me.txtDiscount = New System.Windows.Forms.TextBox
        Me.txtMin = New System.Windows.Forms.ComboBox
        Me.lstHon = New System.Windows.Forms.ListBox
        Me.chkBrukFulltHon = New System.Windows.Forms.CheckBox
        Me.lTimetakst = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lblPat = New System.Windows.Forms.Label
        Me.lblDKSFU = New System.Windows.Forms.Label
        Me.lblDKdanmark = New System.Windows.Forms.Label
        Me.lblMoms = New System.Windows.Forms.Label
        Me.lblTandTeknik = New System.Windows.Forms.Label
        Me.lblDiscount = New System.Windows.Forms.Label
        Me.lMin = New System.Windows.Forms.Label
        Me.lblPriceCode = New System.Windows.Forms.Label
        Me.lblInternalCode = New System.Windows.Forms.Label
        Me.lblInsuranceCode = New System.Windows.Forms.Label
        Me.lblTreatmentDate = New System.Windows.Forms.Label
        Me.frameTerapi = New System.Windows.Forms.GroupBox
        Me.txtTerapi = New System.Windows.Forms.TextBox
        Me.frameEndo = New System.Windows.Forms.GroupBox
        Me.tReamer5 = New System.Windows.Forms.TextBox
        Me.tReamer4 = New System.Windows.Forms.TextBox
        Me.lKanal5 = New System.Windows.Forms.Label
        Me.tReamer3 = New System.Windows.Forms.TextBox
        Me.lKanal4 = New System.Windows.Forms.Label
        Me.tReamer2 = New System.Windows.Forms.TextBox
        Me.lKanal3 = New System.Windows.Forms.Label
        Me.tReamer1 = New System.Windows.Forms.TextBox
        Me.lKanal1 = New System.Windows.Forms.Label
        Me.tReamer0 = New System.Windows.Forms.TextBox
        Me.lKanal0 = New System.Windows.Forms.Label
        Me.tReamer6 = New System.Windows.Forms.TextBox
        Me.tRef6 = New System.Windows.Forms.TextBox
        Me.tRef5 = New System.Windows.Forms.TextBox
        Me.tRef4 = New System.Windows.Forms.TextBox
        Me.tRef3 = New System.Windows.Forms.TextBox
        Me.tRef2 = New System.Windows.Forms.TextBox
        Me.tLengde3 = New System.Windows.Forms.TextBox
        Me.tRef1 = New System.Windows.Forms.TextBox
        Me.tRef0 = New System.Windows.Forms.TextBox
        Me.tLengde2 = New System.Windows.Forms.TextBox
        Me.tLengde1 = New System.Windows.Forms.TextBox
        Me.tLengde0 = New System.Windows.Forms.TextBox
        Me._Prognose_1 = New System.Windows.Forms.RadioButton
        Me._Prognose_0 = New System.Windows.Forms.RadioButton
        Me.lLengde = New System.Windows.Forms.Label
        Me.lReamer = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tLengde5 = New System.Windows.Forms.TextBox
        Me.tLengde6 = New System.Windows.Forms.TextBox
        Me.tLengde4 = New System.Windows.Forms.TextBox
        Me.lKanal2 = New System.Windows.Forms.Label
        Me.lKanal6 = New System.Windows.Forms.Label
        Me.frame = New System.Windows.Forms.GroupBox
        Me.TilleggChk = New System.Windows.Forms.CheckBox
        Me._KodeOpt_0 = New System.Windows.Forms.RadioButton
        Me._KodeOpt_1 = New System.Windows.Forms.RadioButton
        Me._KodeOpt_2 = New System.Windows.Forms.RadioButton
        Me._KodeOpt_3 = New System.Windows.Forms.RadioButton
        Me._KodeOpt_4 = New System.Windows.Forms.RadioButton
        Me._KodeOpt_5 = New System.Windows.Forms.RadioButton
        Me._KodeOpt_6 = New System.Windows.Forms.RadioButton
        Me._KodeOpt_7 = New System.Windows.Forms.RadioButton
        Me.DebiteringsFrame = New System.Windows.Forms.GroupBox
        Me.cboDebitering = New System.Windows.Forms.ComboBox
        Me.fraFiKela = New System.Windows.Forms.GroupBox
        Me.chkFiSpecDisease = New System.Windows.Forms.CheckBox
        Me._optFiKela_0 = New System.Windows.Forms.RadioButton
        Me._optFiKela_1 = New System.Windows.Forms.RadioButton
        Me._optFiKela_2 = New System.Windows.Forms.RadioButton
        Me._optFiKela_3 = New System.Windows.Forms.RadioButton
        Me.fraOpeningHours = New System.Windows.Forms.GroupBox
        Me.cboOpeningHours = New System.Windows.Forms.ComboBox
        Me.fraDKdanmark = New System.Windows.Forms.GroupBox
        Me._optDKdanmark_1 = New System.Windows.Forms.RadioButton
        Me._optDKdanmark_2 = New System.Windows.Forms.RadioButton
        Me._optDKdanmark_3 = New System.Windows.Forms.RadioButton
        Me._optDKdanmark_0 = New System.Windows.Forms.RadioButton
        Me.fraDKFordeling = New System.Windows.Forms.GroupBox
        Me._optDKSS_4 = New System.Windows.Forms.RadioButton
        Me._optDKSS_3 = New System.Windows.Forms.RadioButton
        Me._optDKSS_2 = New System.Windows.Forms.RadioButton
        Me._optDKSS_1 = New System.Windows.Forms.RadioButton
        Me.chkDKPat100 = New System.Windows.Forms.CheckBox
        Me.fraNoRefTakst = New System.Windows.Forms.GroupBox
        Me._chk_0 = New System.Windows.Forms.CheckBox
        Me.lblJaw = New System.Windows.Forms.Label
        Me.lTn = New System.Windows.Forms.Label
        Me.TakstVerdiL = New System.Windows.Forms.Label
        Me.lTakst = New System.Windows.Forms.Label
        Me.KodeOpt = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Prognose = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.chk = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.optDKSS = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optDKdanmark = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optFiKela = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.dtpBehDato = New OPUS.UI.General.OpusDateTimePicker
        Me.grdTTekst = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.txtUtskTekst = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.grpTVRSweden = New System.Windows.Forms.GroupBox
        Me.chk65 = New System.Windows.Forms.CheckBox
        Me.chkAb = New System.Windows.Forms.CheckBox
        Me.chkPar9 = New System.Windows.Forms.CheckBox
        Me.chkBarn = New System.Windows.Forms.CheckBox
        Me.chkFK100 = New System.Windows.Forms.CheckBox
        Me.chkPasient100 = New System.Windows.Forms.CheckBox
        Me.chkGaranti = New System.Windows.Forms.CheckBox
        Me.cboTreatmentlist = New OPUS.UI.General.OpusComboBox
        Me.cboPricelist = New OPUS.UI.General.OpusComboBox
        Me.cboInsurancelist = New OPUS.UI.General.OpusComboBox
        Me.lblTreatmentlist = New System.Windows.Forms.Label
        Me.lblPricelist = New System.Windows.Forms.Label
        Me.lblInsurancelist = New System.Windows.Forms.Label
        Me.tTekst = New System.Windows.Forms.TextBox
        Me.frameText = New System.Windows.Forms.GroupBox
        Me.Button1 = New OPUS.UI.General.OpusButton
        Me.cmdAddMaterialRow = New OPUS.UI.General.OpusButton
        Me.cmdRemoveMaterialRow = New OPUS.UI.General.OpusButton
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.fraIsTrygdRef = New System.Windows.Forms.GroupBox
        Me.lblRefIs = New System.Windows.Forms.Label
        Me.lblRefTekstIs = New System.Windows.Forms.Label
        Me.lblHonIs = New System.Windows.Forms.Label
        Me.lblHonTekstIs = New System.Windows.Forms.Label
        Me.lblRefTakstTekstIs = New System.Windows.Forms.Label
        Me.lblRefTakstVerdiIs = New System.Windows.Forms.Label
        Me.chkDirekteIs = New System.Windows.Forms.CheckBox
        Me.cboRefIs = New System.Windows.Forms.ComboBox
        Me.chkTilleggSpesialistIs = New System.Windows.Forms.CheckBox
        Me.cboDekningIs = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.grpSeTVR2008 = New System.Windows.Forms.GroupBox
        Me.grpTVR2008Treatment = New System.Windows.Forms.GroupBox
        Me.txtReferencePrice = New System.Windows.Forms.TextBox
        Me.lblReferencePrice = New System.Windows.Forms.Label
        Me.cmdInfo = New System.Windows.Forms.Button
        Me.cmdToothPosition = New System.Windows.Forms.Button
        Me.cboDiagnose = New OPUS.UI.General.OpusComboBoxWithHorizontalScroll
        Me.lblDiagnose = New System.Windows.Forms.Label
        Me.cboTreatment = New OPUS.UI.General.OpusComboBoxWithHorizontalScroll
        Me.lblTreatment = New System.Windows.Forms.Label
        Me.cboAlternateTreatment = New OPUS.UI.General.OpusComboBox
        Me.lblAlternateTreatment = New System.Windows.Forms.Label
        Me.grpTVR2008Select = New System.Windows.Forms.GroupBox
        Me.optTVR2008 = New System.Windows.Forms.RadioButton
        Me.optTVR2008Child = New System.Windows.Forms.RadioButton
        Me.optTVR2008Subscription = New System.Windows.Forms.RadioButton
        Me.optTVR2008Patient = New System.Windows.Forms.RadioButton
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkCreateTVR2008 = New System.Windows.Forms.CheckBox
        Me.btnReportDeflection = New OPUS.UI.General.OpusButton
        Me.cmdAddFile = New OPUS.UI.General.OpusButton
        Me.chkJournalFinished = New System.Windows.Forms.CheckBox
        Me.cbUseHighRefPrice = New OPUS.UI.General.OpusCheckBox
        Me.grpSfNumber = New OPUS.UI.General.OpusGroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblSFNo = New OPUS.UI.General.OpusLabel
        Me.txtSFNo = New OPUS.UI.General.OpusTextBox
        Me.btnGetDentist = New OPUS.UI.General.OpusButton
        Me.btnGetSpecialist = New OPUS.UI.General.OpusButton
        Me.frameExaminationInterval = New OPUS.UI.General.OpusGroupBox
        Me.optExaminationInterval1Year = New OPUS.UI.General.OpusRadioButton
        Me.optExaminationInterval2Years = New OPUS.UI.General.OpusRadioButton
        Me.grpExaminationPurpose = New OPUS.UI.General.OpusGroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.lblExaminationPurpose = New OPUS.UI.General.OpusLabel
        Me.rbDiseaseYes = New OPUS.UI.General.OpusRadioButton
        Me.rbDiseaseNo = New OPUS.UI.General.OpusRadioButton
        Me.grpSv3Finland = New OPUS.UI.General.OpusGroupBox
        Me.txtSv3Connection = New OPUS.UI.General.OpusTextBox
        Me.btnSv3Connect = New OPUS.UI.General.OpusButton
        Me.optTVR2008Compensation67 = New System.Windows.Forms.RadioButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.framePreDef.SuspendLayout()
        CType(Me.dgvTreatments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraNoTrygdRef.SuspendLayout()
        Me.fraPrescrDate.SuspendLayout()
        Me.HonFrame.SuspendLayout()
        Me.PanelPriceType.SuspendLayout()
        Me.frameEndo.SuspendLayout()
        Me.frame.SuspendLayout()
        Me.DebiteringsFrame.SuspendLayout()
        Me.fraFiKela.SuspendLayout()
        Me.fraOpeningHours.SuspendLayout()
        Me.fraDKdanmark.SuspendLayout()
        Me.fraDKFordeling.SuspendLayout()
        CType(Me.KodeOpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Prognose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optDKSS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optDKdanmark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optFiKela, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTTekst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTVRSweden.SuspendLayout()
        Me.frameText.SuspendLayout()
        Me.fraIsTrygdRef.SuspendLayout()
        Me.grpSeTVR2008.SuspendLayout()
        Me.grpTVR2008Treatment.SuspendLayout()
        Me.grpTVR2008Select.SuspendLayout()
        Me.grpSfNumber.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.frameExaminationInterval.SuspendLayout()
        Me.grpExaminationPurpose.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.grpSv3Finland.SuspendLayout()
        Me.SuspendLayout()
        '
        'framePreDef
        '
        Me.framePreDef.BackColor = System.Drawing.Color.Transparent
        Me.framePreDef.Controls.Add(Me.txtRules)
        Me.framePreDef.Controls.Add(Me.dgvTreatments)
        Me.framePreDef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.framePreDef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.framePreDef.Location = New System.Drawing.Point(3, 154)
        Me.framePreDef.Name = "framePreDef"
        Me.framePreDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.framePreDef.Size = New System.Drawing.Size(490, 232)
        Me.framePreDef.TabIndex = 1
        Me.framePreDef.TabStop = False
        Me.framePreDef.Text = "Forhåndslagrede journaltekster"
        '
        'txtRules
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtRules, True)
        Me.txtRules.BackColor = System.Drawing.Color.Red
        Me.ErrorProvider.SetFieldType(Me.txtRules, OPUS.UI.General.FieldType.GridField)
        Me.txtRules.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRules.Location = New System.Drawing.Point(5, 188)
        Me.ErrorProvider.SetMaxSize(Me.txtRules, 0)
        Me.ErrorProvider.SetMinSize(Me.txtRules, 0)
        Me.txtRules.Multiline = True
        Me.txtRules.Name = "txtRules"
        Me.txtRules.ReadOnly = True
        Me.txtRules.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRules.Size = New System.Drawing.Size(479, 40)
        Me.txtRules.TabIndex = 2
        Me.txtRules.Visible = False
        '
        'dgvTreatments
        '
        Me.dgvTreatments.AllowUserToAddRows = False
        Me.dgvTreatments.AllowUserToDeleteRows = False
        Me.dgvTreatments.AllowUserToOrderColumns = True
        Me.dgvTreatments.AllowUserToResizeColumns = False
        Me.dgvTreatments.AllowUserToResizeRows = False
        Me.dgvTreatments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTreatments.BackgroundColor = System.Drawing.Color.White
        Me.dgvTreatments.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvTreatments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTreatments.ColumnHeadersVisible = False
        Me.dgvTreatments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TreatmentGUID, Me.TreatmentCode, Me.TreatmentText, Me.Price})
        Me.dgvTreatments.Location = New System.Drawing.Point(5, 19)
        Me.dgvTreatments.MultiSelect = False
        Me.dgvTreatments.Name = "dgvTreatments"
        Me.dgvTreatments.ReadOnly = True
        Me.dgvTreatments.RowHeadersVisible = False
        Me.dgvTreatments.RowTemplate.Height = 16
        Me.dgvTreatments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTreatments.ShowEditingIcon = False
        Me.dgvTreatments.Size = New System.Drawing.Size(479, 209)
        Me.dgvTreatments.TabIndex = 1
        '
        'TreatmentGUID
        '
        Me.TreatmentGUID.Frozen = True
        Me.TreatmentGUID.HeaderText = "TreatmentGUID"
        Me.TreatmentGUID.Name = "TreatmentGUID"
        Me.TreatmentGUID.ReadOnly = True
        Me.TreatmentGUID.Visible = False
        '
        'TreatmentCode
        '
        Me.TreatmentCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.TreatmentCode.Frozen = True
        Me.TreatmentCode.HeaderText = "Code"
        Me.TreatmentCode.Name = "TreatmentCode"
        Me.TreatmentCode.ReadOnly = True
        Me.TreatmentCode.Width = 5
        '
        'TreatmentText
        '
        Me.TreatmentText.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TreatmentText.HeaderText = "Text"
        Me.TreatmentText.Name = "TreatmentText"
        Me.TreatmentText.ReadOnly = True
        '
        'Price
        '
        Me.Price.HeaderText = "Price"
        Me.Price.Name = "Price"
        Me.Price.ReadOnly = True
        Me.Price.Width = 50
        '
        '_chk_3
        '
        Me._chk_3.AutoSize = True
        Me._chk_3.BackColor = System.Drawing.Color.Transparent
        Me._chk_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chk_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chk_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk.SetIndex(Me._chk_3, CType(3, Short))
        Me._chk_3.Location = New System.Drawing.Point(675, 482)
        Me._chk_3.Name = "_chk_3"
        Me._chk_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chk_3.Size = New System.Drawing.Size(15, 14)
        Me._chk_3.TabIndex = 153
        Me._chk_3.UseVisualStyleBackColor = False
        Me._chk_3.Visible = False
        '
        'cboBehTime
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboBehTime, True)
        Me.cboBehTime.BackColor = System.Drawing.SystemColors.Window
        Me.cboBehTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.ErrorProvider.SetFieldType(Me.cboBehTime, OPUS.UI.General.FieldType.GridField)
        Me.cboBehTime.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBehTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBehTime.Location = New System.Drawing.Point(916, 498)
        Me.ErrorProvider.SetMaxSize(Me.cboBehTime, 0)
        Me.ErrorProvider.SetMinSize(Me.cboBehTime, 0)
        Me.cboBehTime.Name = "cboBehTime"
        Me.cboBehTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBehTime.Size = New System.Drawing.Size(56, 22)
        Me.cboBehTime.TabIndex = 151
        Me.cboBehTime.Text = "00:00"
        Me.cboBehTime.Visible = False
        '
        'cmdFinnBehTid
        '
        Me.cmdFinnBehTid.BackColor = System.Drawing.Color.Transparent
        Me.cmdFinnBehTid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFinnBehTid.DockingControl = Nothing
        Me.cmdFinnBehTid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFinnBehTid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFinnBehTid.Location = New System.Drawing.Point(971, 497)
        Me.cmdFinnBehTid.Name = "cmdFinnBehTid"
        Me.cmdFinnBehTid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFinnBehTid.Size = New System.Drawing.Size(23, 23)
        Me.cmdFinnBehTid.TabIndex = 150
        Me.cmdFinnBehTid.Text = "..."
        Me.cmdFinnBehTid.UseVisualStyleBackColor = False
        Me.cmdFinnBehTid.Visible = False
        '
        'fraNoTrygdRef
        '
        Me.fraNoTrygdRef.BackColor = System.Drawing.Color.Transparent
        Me.fraNoTrygdRef.Controls.Add(Me.cboTid)
        Me.fraNoTrygdRef.Controls.Add(Me.chkDirekte)
        Me.fraNoTrygdRef.Controls.Add(Me.lblEgen)
        Me.fraNoTrygdRef.Controls.Add(Me.lblHon)
        Me.fraNoTrygdRef.Controls.Add(Me.chkFrikort)
        Me.fraNoTrygdRef.Controls.Add(Me.cboRef)
        Me.fraNoTrygdRef.Controls.Add(Me.chkTilleggSpesialist)
        Me.fraNoTrygdRef.Controls.Add(Me.cboTimeTillegg)
        Me.fraNoTrygdRef.Controls.Add(Me.cmdFinnRefTakst)
        Me.fraNoTrygdRef.Controls.Add(Me.chkNoArbTid)
        Me.fraNoTrygdRef.Controls.Add(Me.cboRefOrto)
        Me.fraNoTrygdRef.Controls.Add(Me.cboDekning)
        Me.fraNoTrygdRef.Controls.Add(Me.Line12)
        Me.fraNoTrygdRef.Controls.Add(Me.Line11)
        Me.fraNoTrygdRef.Controls.Add(Me.Line10)
        Me.fraNoTrygdRef.Controls.Add(Me.Line8)
        Me.fraNoTrygdRef.Controls.Add(Me.Line9)
        Me.fraNoTrygdRef.Controls.Add(Me.lblRefusjon)
        Me.fraNoTrygdRef.Controls.Add(Me.Line7)
        Me.fraNoTrygdRef.Controls.Add(Me.Line6)
        Me.fraNoTrygdRef.Controls.Add(Me.Line5)
        Me.fraNoTrygdRef.Controls.Add(Me.Line4)
        Me.fraNoTrygdRef.Controls.Add(Me.Line3)
        Me.fraNoTrygdRef.Controls.Add(Me.lblHonTekst)
        Me.fraNoTrygdRef.Controls.Add(Me.lblEgenTekst)
        Me.fraNoTrygdRef.Controls.Add(Me.lblRefTakstVerdi)
        Me.fraNoTrygdRef.Controls.Add(Me.lblRef)
        Me.fraNoTrygdRef.Controls.Add(Me.lblRefTakstTekst)
        Me.fraNoTrygdRef.Controls.Add(Me.Line2)
        Me.fraNoTrygdRef.Controls.Add(Me.Line1)
        Me.fraNoTrygdRef.Controls.Add(Me.lblRefTekst)
        Me.fraNoTrygdRef.Controls.Add(Me.lblTakstNr)
        Me.fraNoTrygdRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraNoTrygdRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraNoTrygdRef.Location = New System.Drawing.Point(499, 154)
        Me.fraNoTrygdRef.Name = "fraNoTrygdRef"
        Me.fraNoTrygdRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNoTrygdRef.Size = New System.Drawing.Size(169, 232)
        Me.fraNoTrygdRef.TabIndex = 101
        Me.fraNoTrygdRef.TabStop = False
        Me.fraNoTrygdRef.Text = "Off. dekning"
        Me.fraNoTrygdRef.Visible = False
        '
        'lblCoverageLock
        '
        Me.lblCoverageLock.AutoSize = False
        Me.lblCoverageLock.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.lblCoverageLock.BorderColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(53, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblCoverageLock.ForeColor = System.Drawing.Color.FromArgb(CType(CType(114, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(36, Byte), Integer))
        Me.lblCoverageLock.Name = "lblCoverageLock"
        Me.lblCoverageLock.Padding = New System.Windows.Forms.Padding(4)
        Me.lblCoverageLock.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblCoverageLock.Visible = False
        '
        'btnEeaFillInPersonalia
        '
        Me.btnEeaFillInPersonalia.AutoSize = True
        Me.btnEeaFillInPersonalia.BackColor = System.Drawing.Color.Transparent
        Me.btnEeaFillInPersonalia.DockingControl = Nothing
        Me.btnEeaFillInPersonalia.Name = "btnEeaFillInPersonalia"
        Me.btnEeaFillInPersonalia.UseVisualStyleBackColor = True
        Me.btnEeaFillInPersonalia.Visible = False
        '
        'cboTid
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTid, True)
        Me.cboTid.BackColor = System.Drawing.SystemColors.Window
        Me.cboTid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboTid, OPUS.UI.General.FieldType.GridField)
        Me.cboTid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTid.Location = New System.Drawing.Point(72, 80)
        Me.ErrorProvider.SetMaxSize(Me.cboTid, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTid, 0)
        Me.cboTid.Name = "cboTid"
        Me.cboTid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTid.Size = New System.Drawing.Size(88, 22)
        Me.cboTid.TabIndex = 156
        Me.cboTid.Visible = False
        '
        'chkDirekte
        '
        Me.chkDirekte.BackColor = System.Drawing.Color.Transparent
        Me.chkDirekte.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDirekte.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDirekte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDirekte.Location = New System.Drawing.Point(24, 104)
        Me.chkDirekte.Name = "chkDirekte"
        Me.chkDirekte.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDirekte.Size = New System.Drawing.Size(137, 16)
        Me.chkDirekte.TabIndex = 134
        Me.chkDirekte.Text = "Direkte oppgjør"
        Me.chkDirekte.UseVisualStyleBackColor = False
        '
        'lblEgen
        '
        Me.lblEgen.BackColor = System.Drawing.SystemColors.Control
        Me.lblEgen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEgen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEgen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEgen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEgen.Location = New System.Drawing.Point(112, 154)
        Me.lblEgen.Name = "lblEgen"
        Me.lblEgen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEgen.Size = New System.Drawing.Size(47, 15)
        Me.lblEgen.TabIndex = 138
        Me.lblEgen.Text = "0"
        Me.lblEgen.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHon
        '
        Me.lblHon.BackColor = System.Drawing.SystemColors.Control
        Me.lblHon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHon.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHon.Location = New System.Drawing.Point(8, 154)
        Me.lblHon.Name = "lblHon"
        Me.lblHon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHon.Size = New System.Drawing.Size(47, 15)
        Me.lblHon.TabIndex = 136
        Me.lblHon.Text = "0"
        Me.lblHon.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkFrikort
        '
        Me.chkFrikort.BackColor = System.Drawing.Color.Transparent
        Me.chkFrikort.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFrikort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFrikort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFrikort.Location = New System.Drawing.Point(24, 122)
        Me.chkFrikort.Name = "chkFrikort"
        Me.chkFrikort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFrikort.Size = New System.Drawing.Size(137, 16)
        Me.chkFrikort.TabIndex = 135
        Me.chkFrikort.Text = "Frikort"
        Me.chkFrikort.UseVisualStyleBackColor = False
        Me.chkFrikort.Visible = False
        '
        'cboRef
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboRef, True)
        Me.cboRef.BackColor = System.Drawing.SystemColors.Window
        Me.cboRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRef.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboRef, OPUS.UI.General.FieldType.GridField)
        Me.cboRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRef.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRef.Location = New System.Drawing.Point(72, 80)
        Me.ErrorProvider.SetMaxSize(Me.cboRef, 0)
        Me.ErrorProvider.SetMinSize(Me.cboRef, 0)
        Me.cboRef.Name = "cboRef"
        Me.cboRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRef.Size = New System.Drawing.Size(88, 22)
        Me.cboRef.TabIndex = 133
        Me.cboRef.Visible = False
        '
        'chkTilleggSpesialist
        '
        Me.chkTilleggSpesialist.BackColor = System.Drawing.Color.Transparent
        Me.chkTilleggSpesialist.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTilleggSpesialist.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTilleggSpesialist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTilleggSpesialist.Location = New System.Drawing.Point(24, 188)
        Me.chkTilleggSpesialist.Name = "chkTilleggSpesialist"
        Me.chkTilleggSpesialist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTilleggSpesialist.Size = New System.Drawing.Size(121, 16)
        Me.chkTilleggSpesialist.TabIndex = 140
        Me.chkTilleggSpesialist.Text = "Tillegg for spesialist"
        Me.chkTilleggSpesialist.UseVisualStyleBackColor = False
        Me.chkTilleggSpesialist.Visible = False
        '
        'cboTimeTillegg
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTimeTillegg, True)
        Me.cboTimeTillegg.BackColor = System.Drawing.SystemColors.Window
        Me.cboTimeTillegg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTimeTillegg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboTimeTillegg, OPUS.UI.General.FieldType.GridField)
        Me.cboTimeTillegg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTimeTillegg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTimeTillegg.Location = New System.Drawing.Point(24, 204)
        Me.ErrorProvider.SetMaxSize(Me.cboTimeTillegg, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTimeTillegg, 0)
        Me.cboTimeTillegg.Name = "cboTimeTillegg"
        Me.cboTimeTillegg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTimeTillegg.Size = New System.Drawing.Size(137, 22)
        Me.cboTimeTillegg.TabIndex = 141
        Me.cboTimeTillegg.Visible = False
        '
        'cmdFinnRefTakst
        '
        Me.cmdFinnRefTakst.BackColor = System.Drawing.Color.Transparent
        Me.cmdFinnRefTakst.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFinnRefTakst.DockingControl = Nothing
        Me.cmdFinnRefTakst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFinnRefTakst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFinnRefTakst.Location = New System.Drawing.Point(142, 40)
        Me.cmdFinnRefTakst.Name = "cmdFinnRefTakst"
        Me.cmdFinnRefTakst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFinnRefTakst.Size = New System.Drawing.Size(18, 17)
        Me.cmdFinnRefTakst.TabIndex = 143
        Me.cmdFinnRefTakst.Text = "..."
        Me.cmdFinnRefTakst.UseVisualStyleBackColor = False
        '
        'chkNoArbTid
        '
        Me.chkNoArbTid.BackColor = System.Drawing.Color.Transparent
        Me.chkNoArbTid.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoArbTid.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoArbTid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoArbTid.Location = New System.Drawing.Point(24, 171)
        Me.chkNoArbTid.Name = "chkNoArbTid"
        Me.chkNoArbTid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoArbTid.Size = New System.Drawing.Size(117, 16)
        Me.chkNoArbTid.TabIndex = 139
        Me.chkNoArbTid.Text = "Utenom ord. arb.tid "
        Me.chkNoArbTid.UseVisualStyleBackColor = False
        '
        'cboRefOrto
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboRefOrto, True)
        Me.cboRefOrto.BackColor = System.Drawing.SystemColors.Window
        Me.cboRefOrto.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRefOrto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboRefOrto, OPUS.UI.General.FieldType.GridField)
        Me.cboRefOrto.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRefOrto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRefOrto.Location = New System.Drawing.Point(72, 80)
        Me.ErrorProvider.SetMaxSize(Me.cboRefOrto, 0)
        Me.ErrorProvider.SetMinSize(Me.cboRefOrto, 0)
        Me.cboRefOrto.Name = "cboRefOrto"
        Me.cboRefOrto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRefOrto.Size = New System.Drawing.Size(88, 22)
        Me.cboRefOrto.TabIndex = 142
        Me.cboRefOrto.Visible = False
        '
        'cboDekning
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboDekning, True)
        Me.cboDekning.BackColor = System.Drawing.SystemColors.Window
        Me.cboDekning.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDekning.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDekning.DropDownWidth = 290
        Me.cboDekning.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.cboDekning, OPUS.UI.General.FieldType.GridField)
        Me.cboDekning.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDekning.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDekning.IntegralHeight = False
        Me.cboDekning.Location = New System.Drawing.Point(8, 16)
        Me.ErrorProvider.SetMaxSize(Me.cboDekning, 0)
        Me.ErrorProvider.SetMinSize(Me.cboDekning, 0)
        Me.cboDekning.Name = "cboDekning"
        Me.cboDekning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDekning.Size = New System.Drawing.Size(153, 22)
        Me.cboDekning.TabIndex = 130
        '
        'Line12
        '
        Me.Line12.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line12.Location = New System.Drawing.Point(12, 128)
        Me.Line12.Name = "Line12"
        Me.Line12.Size = New System.Drawing.Size(8, 1)
        Me.Line12.TabIndex = 144
        Me.Line12.Visible = False
        '
        'Line11
        '
        Me.Line11.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line11.Location = New System.Drawing.Point(12, 110)
        Me.Line11.Name = "Line11"
        Me.Line11.Size = New System.Drawing.Size(1, 18)
        Me.Line11.TabIndex = 145
        Me.Line11.Visible = False
        '
        'Line10
        '
        Me.Line10.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line10.Location = New System.Drawing.Point(12, 68)
        Me.Line10.Name = "Line10"
        Me.Line10.Size = New System.Drawing.Size(8, 1)
        Me.Line10.TabIndex = 146
        Me.Line10.Visible = False
        '
        'Line8
        '
        Me.Line8.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line8.Location = New System.Drawing.Point(12, 110)
        Me.Line8.Name = "Line8"
        Me.Line8.Size = New System.Drawing.Size(8, 1)
        Me.Line8.TabIndex = 147
        Me.Line8.Visible = False
        '
        'Line9
        '
        Me.Line9.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line9.Location = New System.Drawing.Point(12, 178)
        Me.Line9.Name = "Line9"
        Me.Line9.Size = New System.Drawing.Size(1, 38)
        Me.Line9.TabIndex = 148
        Me.Line9.Visible = False
        '
        'lblRefusjon
        '
        Me.lblRefusjon.AutoSize = True
        Me.lblRefusjon.BackColor = System.Drawing.Color.Transparent
        Me.lblRefusjon.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefusjon.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefusjon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefusjon.Location = New System.Drawing.Point(23, 84)
        Me.lblRefusjon.Name = "lblRefusjon"
        Me.lblRefusjon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefusjon.Size = New System.Drawing.Size(50, 14)
        Me.lblRefusjon.TabIndex = 148
        Me.lblRefusjon.Text = "Refusjon"
        Me.lblRefusjon.Visible = False
        '
        'Line7
        '
        Me.Line7.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line7.Location = New System.Drawing.Point(12, 91)
        Me.Line7.Name = "Line7"
        Me.Line7.Size = New System.Drawing.Size(8, 1)
        Me.Line7.TabIndex = 149
        Me.Line7.Visible = False
        '
        'Line6
        '
        Me.Line6.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line6.Location = New System.Drawing.Point(12, 177)
        Me.Line6.Name = "Line6"
        Me.Line6.Size = New System.Drawing.Size(8, 1)
        Me.Line6.TabIndex = 150
        '
        'Line5
        '
        Me.Line5.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line5.Location = New System.Drawing.Point(12, 216)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(8, 1)
        Me.Line5.TabIndex = 151
        Me.Line5.Visible = False
        '
        'Line4
        '
        Me.Line4.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line4.Location = New System.Drawing.Point(12, 192)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(8, 1)
        Me.Line4.TabIndex = 152
        Me.Line4.Visible = False
        '
        'Line3
        '
        Me.Line3.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line3.Location = New System.Drawing.Point(12, 172)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(1, 6)
        Me.Line3.TabIndex = 153
        '
        'lblHonTekst
        '
        Me.lblHonTekst.AutoSize = True
        Me.lblHonTekst.BackColor = System.Drawing.Color.Transparent
        Me.lblHonTekst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHonTekst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHonTekst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHonTekst.Location = New System.Drawing.Point(9, 140)
        Me.lblHonTekst.Name = "lblHonTekst"
        Me.lblHonTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHonTekst.Size = New System.Drawing.Size(46, 14)
        Me.lblHonTekst.TabIndex = 147
        Me.lblHonTekst.Text = "Honorar"
        '
        'lblEgenTekst
        '
        Me.lblEgenTekst.AutoSize = True
        Me.lblEgenTekst.BackColor = System.Drawing.Color.Transparent
        Me.lblEgenTekst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEgenTekst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEgenTekst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEgenTekst.Location = New System.Drawing.Point(112, 140)
        Me.lblEgenTekst.Name = "lblEgenTekst"
        Me.lblEgenTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEgenTekst.Size = New System.Drawing.Size(52, 14)
        Me.lblEgenTekst.TabIndex = 145
        Me.lblEgenTekst.Text = "Egenand."
        '
        'lblRefTakstVerdi
        '
        Me.lblRefTakstVerdi.BackColor = System.Drawing.SystemColors.Window
        Me.lblRefTakstVerdi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRefTakstVerdi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefTakstVerdi.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTakstVerdi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefTakstVerdi.Location = New System.Drawing.Point(72, 40)
        Me.lblRefTakstVerdi.Name = "lblRefTakstVerdi"
        Me.lblRefTakstVerdi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefTakstVerdi.Size = New System.Drawing.Size(64, 17)
        Me.lblRefTakstVerdi.TabIndex = 131
        '
        'lblRef
        '
        Me.lblRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblRef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRef.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRef.Location = New System.Drawing.Point(60, 154)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRef.Size = New System.Drawing.Size(47, 15)
        Me.lblRef.TabIndex = 137
        Me.lblRef.Text = "0"
        Me.lblRef.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRefTakstTekst
        '
        Me.lblRefTakstTekst.BackColor = System.Drawing.SystemColors.Window
        Me.lblRefTakstTekst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRefTakstTekst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefTakstTekst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTakstTekst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefTakstTekst.Location = New System.Drawing.Point(24, 60)
        Me.lblRefTakstTekst.Name = "lblRefTakstTekst"
        Me.lblRefTakstTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefTakstTekst.Size = New System.Drawing.Size(134, 17)
        Me.lblRefTakstTekst.TabIndex = 132
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Location = New System.Drawing.Point(12, 40)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(1, 70)
        Me.Line2.TabIndex = 154
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Location = New System.Drawing.Point(12, 49)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(8, 1)
        Me.Line1.TabIndex = 155
        '
        'lblRefTekst
        '
        Me.lblRefTekst.AutoSize = True
        Me.lblRefTekst.BackColor = System.Drawing.Color.Transparent
        Me.lblRefTekst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefTekst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefTekst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRefTekst.Location = New System.Drawing.Point(60, 140)
        Me.lblRefTekst.Name = "lblRefTekst"
        Me.lblRefTekst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefTekst.Size = New System.Drawing.Size(50, 14)
        Me.lblRefTekst.TabIndex = 144
        Me.lblRefTekst.Text = "Refusjon"
        '
        'lblTakstNr
        '
        Me.lblTakstNr.AutoSize = True
        Me.lblTakstNr.BackColor = System.Drawing.Color.Transparent
        Me.lblTakstNr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTakstNr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTakstNr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTakstNr.Location = New System.Drawing.Point(22, 42)
        Me.lblTakstNr.Name = "lblTakstNr"
        Me.lblTakstNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTakstNr.Size = New System.Drawing.Size(52, 14)
        Me.lblTakstNr.TabIndex = 146
        Me.lblTakstNr.Text = "Off. takst"
        '
        'fraPrescrDate
        '
        Me.fraPrescrDate.BackColor = System.Drawing.Color.Transparent
        Me.fraPrescrDate.Controls.Add(Me.cboPrescrDate)
        Me.fraPrescrDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraPrescrDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPrescrDate.Location = New System.Drawing.Point(499, 295)
        Me.fraPrescrDate.Name = "fraPrescrDate"
        Me.fraPrescrDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPrescrDate.Size = New System.Drawing.Size(169, 37)
        Me.fraPrescrDate.TabIndex = 125
        Me.fraPrescrDate.TabStop = False
        Me.fraPrescrDate.Text = "Date of prescription"
        Me.fraPrescrDate.Visible = False
        '
        'cboPrescrDate
        '
        Me.cboPrescrDate.CalendarDimensions = New System.Drawing.Size(3, 2)
        Me.cboPrescrDate.Location = New System.Drawing.Point(8, 16)
        Me.cboPrescrDate.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboPrescrDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboPrescrDate.Name = "cboPrescrDate"
        Me.cboPrescrDate.Size = New System.Drawing.Size(153, 20)
        Me.cboPrescrDate.TabIndex = 126
        '
        'cboJaw
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboJaw, True)
        Me.cboJaw.BackColor = System.Drawing.SystemColors.Window
        Me.cboJaw.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboJaw.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJaw.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.cboJaw, OPUS.UI.General.FieldType.GridField)
        Me.cboJaw.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboJaw.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboJaw.Location = New System.Drawing.Point(849, 192)
        Me.ErrorProvider.SetMaxSize(Me.cboJaw, 0)
        Me.ErrorProvider.SetMinSize(Me.cboJaw, 0)
        Me.cboJaw.Name = "cboJaw"
        Me.cboJaw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboJaw.Size = New System.Drawing.Size(151, 22)
        Me.cboJaw.TabIndex = 123
        Me.cboJaw.Visible = False
        '
        'chkAmountOnlyOnce
        '
        Me.chkAmountOnlyOnce.BackColor = System.Drawing.Color.Transparent
        Me.chkAmountOnlyOnce.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAmountOnlyOnce.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAmountOnlyOnce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAmountOnlyOnce.Location = New System.Drawing.Point(849, 258)
        Me.chkAmountOnlyOnce.Name = "chkAmountOnlyOnce"
        Me.chkAmountOnlyOnce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAmountOnlyOnce.Size = New System.Drawing.Size(151, 18)
        Me.chkAmountOnlyOnce.TabIndex = 124
        Me.chkAmountOnlyOnce.Text = "Belopp endast på en tand"
        Me.chkAmountOnlyOnce.UseVisualStyleBackColor = False
        Me.chkAmountOnlyOnce.Visible = False
        '
        '_chk_2
        '
        Me._chk_2.BackColor = System.Drawing.Color.Transparent
        Me._chk_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chk_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chk_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk.SetIndex(Me._chk_2, CType(2, Short))
        Me._chk_2.Location = New System.Drawing.Point(675, 460)
        Me._chk_2.Name = "_chk_2"
        Me._chk_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chk_2.Size = New System.Drawing.Size(159, 20)
        Me._chk_2.TabIndex = 94
        Me._chk_2.UseVisualStyleBackColor = False
        Me._chk_2.Visible = False
        '
        'chkTVR99
        '
        Me.chkTVR99.BackColor = System.Drawing.Color.Transparent
        Me.chkTVR99.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTVR99.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTVR99.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTVR99.Location = New System.Drawing.Point(849, 277)
        Me.chkTVR99.Name = "chkTVR99"
        Me.chkTVR99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTVR99.Size = New System.Drawing.Size(73, 17)
        Me.chkTVR99.TabIndex = 88
        Me.chkTVR99.Text = "TVR 1999"
        Me.chkTVR99.UseVisualStyleBackColor = False
        Me.chkTVR99.Visible = False
        '
        'chk99
        '
        Me.chk99.BackColor = System.Drawing.Color.Transparent
        Me.chk99.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk99.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk99.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk99.Location = New System.Drawing.Point(849, 239)
        Me.chk99.Name = "chk99"
        Me.chk99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk99.Size = New System.Drawing.Size(137, 18)
        Me.chk99.TabIndex = 85
        Me.chk99.Text = "Åtgærd 99      60% FK"
        Me.chk99.UseVisualStyleBackColor = False
        Me.chk99.Visible = False
        '
        'cboTn
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTn, True)
        Me.cboTn.BackColor = System.Drawing.SystemColors.Window
        Me.cboTn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboTn, OPUS.UI.General.FieldType.GridField)
        Me.cboTn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTn.IntegralHeight = False
        Me.cboTn.Location = New System.Drawing.Point(913, 9)
        Me.ErrorProvider.SetMaxSize(Me.cboTn, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTn, 0)
        Me.cboTn.Name = "cboTn"
        Me.cboTn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTn.Size = New System.Drawing.Size(84, 22)
        Me.cboTn.TabIndex = 73
        Me.cboTn.Visible = False
        '
        'pbTimetakster
        '
        Me.pbTimetakster.BackColor = System.Drawing.Color.Transparent
        Me.pbTimetakster.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbTimetakster.DockingControl = Nothing
        Me.pbTimetakster.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pbTimetakster.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pbTimetakster.Location = New System.Drawing.Point(282, 538)
        Me.pbTimetakster.Name = "pbTimetakster"
        Me.pbTimetakster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pbTimetakster.Size = New System.Drawing.Size(77, 23)
        Me.pbTimetakster.TabIndex = 60
        Me.pbTimetakster.Text = "&Timetakster..."
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
