Partial Friend Class frmIsTrygdSoknad
	Inherits OPUS.UI.General.frmBase
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIsTrygdSoknad))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkPasientSamtykke = New OPUS.UI.General.OpusCheckBox()
        Me.Frame17 = New OPUS.UI.General.OpusGroupBox()
        Me.cboDatoVedtakTilsagn = New OPUS.UI.General.OpusDateTimePickerNullable()
        Me.Line3 = New OPUS.UI.General.OpusLabel()
        Me.Label1 = New OPUS.UI.General.OpusLabel()
        Me.chkVedtakTilsagn = New OPUS.UI.General.OpusCheckBox()
        Me.SSTab1 = New OPUS.UI.General.OpusTabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox()
        Me.txtBegrunnelse = New OPUS.UI.General.OpusTextBox()
        Me.cmdForrigeTannlege = New OPUS.UI.General.OpusButton()
        Me.chkNyPasient = New OPUS.UI.General.OpusCheckBox()
        Me.cmdGetICD10 = New OPUS.UI.General.OpusButton()
        Me.txtICD10 = New OPUS.UI.General.OpusTextBox()
        Me.txtDiagnose = New OPUS.UI.General.OpusTextBox()
        Me.txtForrigeTannlege = New OPUS.UI.General.OpusTextBox()
        Me.dtDatoSistFerdig = New OPUS.UI.General.OpusDateTimePickerNullable()
        Me.lblBegrunnelse = New OPUS.UI.General.OpusLabel()
        Me.lblICD10 = New OPUS.UI.General.OpusLabel()
        Me.Line12 = New OPUS.UI.General.OpusLabel()
        Me.lblDiagnose = New OPUS.UI.General.OpusLabel()
        Me.lblForrigeTannlege = New OPUS.UI.General.OpusLabel()
        Me.chkDatoSistFerdig = New OPUS.UI.General.OpusCheckBox()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.Frame2 = New OPUS.UI.General.OpusGroupBox()
        Me.chkHjemmesykepleie = New OPUS.UI.General.OpusCheckBox()
        Me.txtAnmerkninger = New OPUS.UI.General.OpusTextBox()
        Me.cboTannhelse = New OPUS.UI.General.OpusComboBox()
        Me.chkMedfodtLidelse = New OPUS.UI.General.OpusCheckBox()
        Me.cboMunnhygiene = New OPUS.UI.General.OpusComboBox()
        Me.Label2 = New OPUS.UI.General.OpusLabel()
        Me.lblTannhelseFørSykdom = New OPUS.UI.General.OpusLabel()
        Me.lblMunnhygiene = New OPUS.UI.General.OpusLabel()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.Frame3 = New OPUS.UI.General.OpusGroupBox()
        Me.txtBehAlternativer = New OPUS.UI.General.OpusTextBox()
        Me.Frame4 = New OPUS.UI.General.OpusGroupBox()
        Me.txtVedlegg = New OPUS.UI.General.OpusTextBox()
        Me._chkVedlegg_0 = New OPUS.UI.General.OpusCheckBox()
        Me._chkVedlegg_2 = New OPUS.UI.General.OpusCheckBox()
        Me._chkVedlegg_3 = New OPUS.UI.General.OpusCheckBox()
        Me._chkVedlegg_1 = New OPUS.UI.General.OpusCheckBox()
        Me.lblAndreVedlegg = New OPUS.UI.General.OpusLabel()
        Me.SSTab2 = New OPUS.UI.General.OpusTabControl()
        Me._SSTab2_TabPage0 = New System.Windows.Forms.TabPage()
        Me.Frame10 = New OPUS.UI.General.OpusGroupBox()
        Me.txtBeskrivelse = New OPUS.UI.General.OpusTextBox()
        Me.dtDatoSkade = New OPUS.UI.General.OpusDateTimePickerNullable()
        Me.lblBeskrivelse = New OPUS.UI.General.OpusLabel()
        Me.lblDatoSkade = New OPUS.UI.General.OpusLabel()
        Me._SSTab2_TabPage1 = New System.Windows.Forms.TabPage()
        Me.Frame11 = New OPUS.UI.General.OpusGroupBox()
        Me.txtTilstandVedUS = New OPUS.UI.General.OpusTextBox()
        Me.lblTilstand = New OPUS.UI.General.OpusLabel()
        Me._SSTab2_TabPage2 = New System.Windows.Forms.TabPage()
        Me.Frame12 = New OPUS.UI.General.OpusGroupBox()
        Me.txtDefekt = New OPUS.UI.General.OpusTextBox()
        Me.txtEndo = New OPUS.UI.General.OpusTextBox()
        Me.chkDefekt = New OPUS.UI.General.OpusCheckBox()
        Me.chkEndo = New OPUS.UI.General.OpusCheckBox()
        Me._SSTab2_TabPage3 = New System.Windows.Forms.TabPage()
        Me.Frame13 = New OPUS.UI.General.OpusGroupBox()
        Me.txtTannforhold = New OPUS.UI.General.OpusTextBox()
        Me.lblTannforhold = New OPUS.UI.General.OpusLabel()
        Me._SSTab2_TabPage4 = New System.Windows.Forms.TabPage()
        Me.SSTab3 = New OPUS.UI.General.OpusTabControl()
        Me._SSTab3_TabPage0 = New System.Windows.Forms.TabPage()
        Me.Frame7 = New OPUS.UI.General.OpusGroupBox()
        Me.txtKonsBeh = New OPUS.UI.General.OpusTextBox()
        Me.lblKonsBeh = New OPUS.UI.General.OpusLabel()
        Me._SSTab3_TabPage1 = New System.Windows.Forms.TabPage()
        Me.Frame8 = New OPUS.UI.General.OpusGroupBox()
        Me.txtProtetikk = New OPUS.UI.General.OpusTextBox()
        Me.lblProtetikk = New OPUS.UI.General.OpusLabel()
        Me._SSTab3_TabPage2 = New System.Windows.Forms.TabPage()
        Me.Frame9 = New OPUS.UI.General.OpusGroupBox()
        Me.txtKroneBro = New OPUS.UI.General.OpusTextBox()
        Me.lblKroneBro = New OPUS.UI.General.OpusLabel()
        Me._SSTab3_TabPage3 = New System.Windows.Forms.TabPage()
        Me.Frame15 = New OPUS.UI.General.OpusGroupBox()
        Me.txtKjeveskader = New OPUS.UI.General.OpusTextBox()
        Me.lblKjeveskader = New OPUS.UI.General.OpusLabel()
        Me._SSTab3_TabPage4 = New System.Windows.Forms.TabPage()
        Me.Frame16 = New OPUS.UI.General.OpusGroupBox()
        Me.txtOppgave = New OPUS.UI.General.OpusTextBox()
        Me._SSTab3_TabPage5 = New System.Windows.Forms.TabPage()
        Me.Frame19 = New OPUS.UI.General.OpusGroupBox()
        Me.txtMerknader = New OPUS.UI.General.OpusTextBox()
        Me._SSTab2_TabPage5 = New System.Windows.Forms.TabPage()
        Me.Frame14 = New OPUS.UI.General.OpusGroupBox()
        Me.txtFremtidigBeh = New OPUS.UI.General.OpusTextBox()
        Me.lblFremtidgBeh = New OPUS.UI.General.OpusLabel()
        Me.Frame5 = New OPUS.UI.General.OpusGroupBox()
        Me.txtSum2 = New OPUS.UI.General.OpusTextBox()
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.txtSum4 = New OPUS.UI.General.OpusTextBox()
        Me.txtSum3 = New OPUS.UI.General.OpusTextBox()
        Me.lblLinjer = New OPUS.UI.General.OpusLabel()
        Me.lblSum4 = New OPUS.UI.General.OpusLabel()
        Me.lblSum3 = New OPUS.UI.General.OpusLabel()
        Me.lblSum2 = New OPUS.UI.General.OpusLabel()
        Me.Frame0 = New OPUS.UI.General.OpusGroupBox()
        Me._optTypeOrtho_1 = New OPUS.UI.General.OpusRadioButton()
        Me._optTypeOrtho_2 = New OPUS.UI.General.OpusRadioButton()
        Me._optTypeOrtho_3 = New OPUS.UI.General.OpusRadioButton()
        Me._optTypeOrtho_4 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_1 = New OPUS.UI.General.OpusRadioButton()
        Me.Line13 = New OPUS.UI.General.OpusLabel()
        Me._optType_2 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_3 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_4 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_5 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_6 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_8 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_7 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_9 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_11 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_12 = New OPUS.UI.General.OpusRadioButton()
        Me._optType_10 = New OPUS.UI.General.OpusRadioButton()
        Me.cmdPrint = New OPUS.UI.General.OpusButton()
        Me.cmdOK = New OPUS.UI.General.OpusButton()
        Me.cmdCancel = New OPUS.UI.General.OpusButton()
        Me.Frame6 = New OPUS.UI.General.OpusGroupBox()
        Me.Picture3 = New OPUS.UI.General.OpusPanel()
        Me._optPlanlagtUtfort_1 = New OPUS.UI.General.OpusRadioButton()
        Me._optPlanlagtUtfort_0 = New OPUS.UI.General.OpusRadioButton()
        Me.lblPasPersNr = New OPUS.UI.General.OpusLabel()
        Me.lblPasPersNrTxt = New OPUS.UI.General.OpusLabel()
        Me.lblPasKommuneTxt = New OPUS.UI.General.OpusLabel()
        Me.lblPasAdresseTxt = New OPUS.UI.General.OpusLabel()
        Me.lblPasNavnTxt = New OPUS.UI.General.OpusLabel()
        Me.lblPasNavn = New OPUS.UI.General.OpusLabel()
        Me.lblPasKommune = New OPUS.UI.General.OpusLabel()
        Me.lblPasAddresse = New OPUS.UI.General.OpusLabel()
        Me.chkFrikort = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.chkVedlegg = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.optPlanlagtUtfort = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optTypeOrtho = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Frame18 = New OPUS.UI.General.OpusGroupBox()
        Me.cboSkjemaType = New OPUS.UI.General.OpusComboBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame17.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.SSTab2.SuspendLayout()
        Me._SSTab2_TabPage0.SuspendLayout()
        Me.Frame10.SuspendLayout()
        Me._SSTab2_TabPage1.SuspendLayout()
        Me.Frame11.SuspendLayout()
        Me._SSTab2_TabPage2.SuspendLayout()
        Me.Frame12.SuspendLayout()
        Me._SSTab2_TabPage3.SuspendLayout()
        Me.Frame13.SuspendLayout()
        Me._SSTab2_TabPage4.SuspendLayout()
        Me.SSTab3.SuspendLayout()
        Me._SSTab3_TabPage0.SuspendLayout()
        Me.Frame7.SuspendLayout()
        Me._SSTab3_TabPage1.SuspendLayout()
        Me.Frame8.SuspendLayout()
        Me._SSTab3_TabPage2.SuspendLayout()
        Me.Frame9.SuspendLayout()
        Me._SSTab3_TabPage3.SuspendLayout()
        Me.Frame15.SuspendLayout()
        Me._SSTab3_TabPage4.SuspendLayout()
        Me.Frame16.SuspendLayout()
        Me._SSTab3_TabPage5.SuspendLayout()
        Me.Frame19.SuspendLayout()
        Me._SSTab2_TabPage5.SuspendLayout()
        Me.Frame14.SuspendLayout()
        Me.Frame5.SuspendLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame0.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me.Picture3.SuspendLayout()
        CType(Me.chkFrikort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkVedlegg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optPlanlagtUtfort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optTypeOrtho, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame18.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkPasientSamtykke
        '
        Me.chkPasientSamtykke.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPasientSamtykke.DockingControl = Nothing
        Me.chkPasientSamtykke.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPasientSamtykke.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPasientSamtykke.Location = New System.Drawing.Point(123, 625)
        Me.chkPasientSamtykke.Name = "chkPasientSamtykke"
        Me.chkPasientSamtykke.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPasientSamtykke.Size = New System.Drawing.Size(395, 17)
        Me.chkPasientSamtykke.TabIndex = 53
        Me.chkPasientSamtykke.Text = "Pasienten samtykker i at kopi av vedtak kan sendes til behandler"
        Me.chkPasientSamtykke.UseVisualStyleBackColor = False
        '
        'Frame17
        '
        Me.Frame17.Controls.Add(Me.cboDatoVedtakTilsagn)
        Me.Frame17.Controls.Add(Me.Line3)
        Me.Frame17.Controls.Add(Me.Label1)
        Me.Frame17.Controls.Add(Me.chkVedtakTilsagn)
        Me.Frame17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame17.Location = New System.Drawing.Point(229, 239)
        Me.Frame17.Name = "Frame17"
        Me.Frame17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame17.Size = New System.Drawing.Size(205, 34)
        Me.Frame17.TabIndex = 97
        Me.Frame17.TabStop = False
        Me.Frame17.Text = "Tilsagn"
        '
        'cboDatoVedtakTilsagn
        '
        Me.cboDatoVedtakTilsagn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDatoVedtakTilsagn.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.cboDatoVedtakTilsagn.Location = New System.Drawing.Point(115, 11)
        Me.cboDatoVedtakTilsagn.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDatoVedtakTilsagn.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDatoVedtakTilsagn.Name = "cboDatoVedtakTilsagn"
        Me.cboDatoVedtakTilsagn.Size = New System.Drawing.Size(85, 20)
        Me.cboDatoVedtakTilsagn.TabIndex = 14
        Me.cboDatoVedtakTilsagn.Value = New Date(2006, 10, 29, 16, 53, 18, 544)
        '
        'Line3
        '
        Me.Line3.Location = New System.Drawing.Point(64, 23)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(8, 1)
        Me.Line3.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(80, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(29, 14)
        Me.Label1.TabIndex = 98
        Me.Label1.Text = "Dato"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkVedtakTilsagn
        '
        Me.chkVedtakTilsagn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVedtakTilsagn.DockingControl = Nothing
        Me.chkVedtakTilsagn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVedtakTilsagn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVedtakTilsagn.Location = New System.Drawing.Point(8, 14)
        Me.chkVedtakTilsagn.Name = "chkVedtakTilsagn"
        Me.chkVedtakTilsagn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVedtakTilsagn.Size = New System.Drawing.Size(64, 17)
        Me.chkVedtakTilsagn.TabIndex = 13
        Me.chkVedtakTilsagn.Text = "Tilsagn"
        Me.chkVedtakTilsagn.UseVisualStyleBackColor = False
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(229, 12)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(544, 221)
        Me.SSTab1.TabIndex = 17
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._SSTab1_TabPage0.Controls.Add(Me.Frame1)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(536, 195)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Greining"
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.txtBegrunnelse)
        Me.Frame1.Controls.Add(Me.cmdForrigeTannlege)
        Me.Frame1.Controls.Add(Me.chkNyPasient)
        Me.Frame1.Controls.Add(Me.cmdGetICD10)
        Me.Frame1.Controls.Add(Me.txtICD10)
        Me.Frame1.Controls.Add(Me.txtDiagnose)
        Me.Frame1.Controls.Add(Me.txtForrigeTannlege)
        Me.Frame1.Controls.Add(Me.dtDatoSistFerdig)
        Me.Frame1.Controls.Add(Me.lblBegrunnelse)
        Me.Frame1.Controls.Add(Me.lblICD10)
        Me.Frame1.Controls.Add(Me.Line12)
        Me.Frame1.Controls.Add(Me.lblDiagnose)
        Me.Frame1.Controls.Add(Me.lblForrigeTannlege)
        Me.Frame1.Controls.Add(Me.chkDatoSistFerdig)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(0, 3)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(549, 189)
        Me.Frame1.TabIndex = 66
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Greining/sjúkrasaga"
        '
        'txtBegrunnelse
        '
        Me.txtBegrunnelse.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtBegrunnelse, True)
        Me.txtBegrunnelse.BackColor = System.Drawing.SystemColors.Window
        Me.txtBegrunnelse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtBegrunnelse, OPUS.UI.General.FieldType.TextBox)
        Me.txtBegrunnelse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBegrunnelse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBegrunnelse.Location = New System.Drawing.Point(7, 61)
        Me.txtBegrunnelse.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtBegrunnelse, 0)
        Me.ErrorProvider.SetMinSize(Me.txtBegrunnelse, 0)
        Me.txtBegrunnelse.Multiline = True
        Me.txtBegrunnelse.Name = "txtBegrunnelse"
        Me.txtBegrunnelse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBegrunnelse.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBegrunnelse.Size = New System.Drawing.Size(531, 63)
        Me.txtBegrunnelse.TabIndex = 21
        '
        'cmdForrigeTannlege
        '
        Me.cmdForrigeTannlege.BackColor = System.Drawing.Color.Transparent
        Me.cmdForrigeTannlege.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdForrigeTannlege.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdForrigeTannlege, OPUS.Main.Entity.TrygdeSoknad)
        Me.cmdForrigeTannlege.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdForrigeTannlege.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdForrigeTannlege.HasAccess = True
        Me.cmdForrigeTannlege.Location = New System.Drawing.Point(517, 130)
        Me.cmdForrigeTannlege.Name = "cmdForrigeTannlege"
        Me.PermissionProvider.SetPermission(Me.cmdForrigeTannlege, OPUS.Main.Permission.Edit)
        Me.cmdForrigeTannlege.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdForrigeTannlege.Size = New System.Drawing.Size(22, 22)
        Me.cmdForrigeTannlege.TabIndex = 24
        Me.cmdForrigeTannlege.Text = "..."
        Me.cmdForrigeTannlege.UseVisualStyleBackColor = False
        '
        'chkNyPasient
        '
        Me.chkNyPasient.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNyPasient.DockingControl = Nothing
        Me.chkNyPasient.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNyPasient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNyPasient.Location = New System.Drawing.Point(7, 134)
        Me.chkNyPasient.Name = "chkNyPasient"
        Me.chkNyPasient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNyPasient.Size = New System.Drawing.Size(80, 17)
        Me.chkNyPasient.TabIndex = 22
        Me.chkNyPasient.Text = "Ny pasient"
        Me.chkNyPasient.UseVisualStyleBackColor = False
        '
        'cmdGetICD10
        '
        Me.cmdGetICD10.BackColor = System.Drawing.Color.Transparent
        Me.cmdGetICD10.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetICD10.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdGetICD10, OPUS.Main.Entity.TrygdeSoknad)
        Me.cmdGetICD10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetICD10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetICD10.HasAccess = True
        Me.cmdGetICD10.Location = New System.Drawing.Point(517, 26)
        Me.cmdGetICD10.Name = "cmdGetICD10"
        Me.PermissionProvider.SetPermission(Me.cmdGetICD10, OPUS.Main.Permission.Edit)
        Me.cmdGetICD10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetICD10.Size = New System.Drawing.Size(22, 22)
        Me.cmdGetICD10.TabIndex = 20
        Me.cmdGetICD10.Text = "..."
        Me.cmdGetICD10.UseVisualStyleBackColor = False
        '
        'txtICD10
        '
        Me.txtICD10.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtICD10, True)
        Me.txtICD10.BackColor = System.Drawing.SystemColors.Window
        Me.txtICD10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtICD10, OPUS.UI.General.FieldType.TextBox)
        Me.txtICD10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICD10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtICD10.Location = New System.Drawing.Point(456, 27)
        Me.txtICD10.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtICD10, 0)
        Me.ErrorProvider.SetMinSize(Me.txtICD10, 0)
        Me.txtICD10.Name = "txtICD10"
        Me.txtICD10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtICD10.Size = New System.Drawing.Size(60, 20)
        Me.txtICD10.TabIndex = 19
        '
        'txtDiagnose
        '
        Me.txtDiagnose.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDiagnose, True)
        Me.txtDiagnose.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiagnose.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDiagnose, OPUS.UI.General.FieldType.TextBox)
        Me.txtDiagnose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiagnose.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiagnose.Location = New System.Drawing.Point(7, 27)
        Me.txtDiagnose.MaxLength = 60
        Me.ErrorProvider.SetMaxSize(Me.txtDiagnose, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDiagnose, 0)
        Me.txtDiagnose.Name = "txtDiagnose"
        Me.txtDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiagnose.Size = New System.Drawing.Size(443, 20)
        Me.txtDiagnose.TabIndex = 18
        '
        'txtForrigeTannlege
        '
        Me.txtForrigeTannlege.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtForrigeTannlege, True)
        Me.txtForrigeTannlege.BackColor = System.Drawing.SystemColors.Window
        Me.txtForrigeTannlege.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtForrigeTannlege, OPUS.UI.General.FieldType.TextBox)
        Me.txtForrigeTannlege.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForrigeTannlege.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtForrigeTannlege.Location = New System.Drawing.Point(188, 131)
        Me.txtForrigeTannlege.MaxLength = 50
        Me.ErrorProvider.SetMaxSize(Me.txtForrigeTannlege, 0)
        Me.ErrorProvider.SetMinSize(Me.txtForrigeTannlege, 0)
        Me.txtForrigeTannlege.Name = "txtForrigeTannlege"
        Me.txtForrigeTannlege.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtForrigeTannlege.Size = New System.Drawing.Size(328, 20)
        Me.txtForrigeTannlege.TabIndex = 23
        '
        'dtDatoSistFerdig
        '
        Me.dtDatoSistFerdig.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtDatoSistFerdig.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtDatoSistFerdig.Location = New System.Drawing.Point(229, 156)
        Me.dtDatoSistFerdig.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtDatoSistFerdig.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtDatoSistFerdig.Name = "dtDatoSistFerdig"
        Me.dtDatoSistFerdig.Size = New System.Drawing.Size(85, 20)
        Me.dtDatoSistFerdig.TabIndex = 26
        Me.dtDatoSistFerdig.Value = New Date(2006, 10, 29, 16, 53, 18, 528)
        Me.dtDatoSistFerdig.Visible = False
        '
        'lblBegrunnelse
        '
        Me.lblBegrunnelse.AutoSize = True
        Me.lblBegrunnelse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBegrunnelse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBegrunnelse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBegrunnelse.Location = New System.Drawing.Point(11, 47)
        Me.lblBegrunnelse.Name = "lblBegrunnelse"
        Me.lblBegrunnelse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBegrunnelse.Size = New System.Drawing.Size(46, 14)
        Me.lblBegrunnelse.TabIndex = 105
        Me.lblBegrunnelse.Text = "Ástæða"
        Me.lblBegrunnelse.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblICD10
        '
        Me.lblICD10.AutoSize = True
        Me.lblICD10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblICD10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblICD10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblICD10.Location = New System.Drawing.Point(455, 13)
        Me.lblICD10.Name = "lblICD10"
        Me.lblICD10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblICD10.Size = New System.Drawing.Size(39, 14)
        Me.lblICD10.TabIndex = 104
        Me.lblICD10.Text = "ICD-10"
        Me.lblICD10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Line12
        '
        Me.Line12.Location = New System.Drawing.Point(88, 142)
        Me.Line12.Name = "Line12"
        Me.Line12.Size = New System.Drawing.Size(8, 1)
        Me.Line12.TabIndex = 106
        '
        'lblDiagnose
        '
        Me.lblDiagnose.AutoSize = True
        Me.lblDiagnose.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiagnose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiagnose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiagnose.Location = New System.Drawing.Point(11, 13)
        Me.lblDiagnose.Name = "lblDiagnose"
        Me.lblDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiagnose.Size = New System.Drawing.Size(47, 14)
        Me.lblDiagnose.TabIndex = 103
        Me.lblDiagnose.Text = "Greining"
        Me.lblDiagnose.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblForrigeTannlege
        '
        Me.lblForrigeTannlege.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForrigeTannlege.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForrigeTannlege.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForrigeTannlege.Location = New System.Drawing.Point(102, 135)
        Me.lblForrigeTannlege.Name = "lblForrigeTannlege"
        Me.lblForrigeTannlege.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForrigeTannlege.Size = New System.Drawing.Size(85, 14)
        Me.lblForrigeTannlege.TabIndex = 102
        Me.lblForrigeTannlege.Text = "Forrige tannlege"
        '
        'chkDatoSistFerdig
        '
        Me.chkDatoSistFerdig.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDatoSistFerdig.DockingControl = Nothing
        Me.chkDatoSistFerdig.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDatoSistFerdig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDatoSistFerdig.Location = New System.Drawing.Point(7, 159)
        Me.chkDatoSistFerdig.Name = "chkDatoSistFerdig"
        Me.chkDatoSistFerdig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDatoSistFerdig.Size = New System.Drawing.Size(225, 17)
        Me.chkDatoSistFerdig.TabIndex = 25
        Me.chkDatoSistFerdig.Text = "Sist ferdigbehandlet før denne søknaden"
        Me.chkDatoSistFerdig.UseVisualStyleBackColor = False
        Me.chkDatoSistFerdig.Visible = False
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.Frame2)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(536, 195)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Staða"
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.chkHjemmesykepleie)
        Me.Frame2.Controls.Add(Me.txtAnmerkninger)
        Me.Frame2.Controls.Add(Me.cboTannhelse)
        Me.Frame2.Controls.Add(Me.chkMedfodtLidelse)
        Me.Frame2.Controls.Add(Me.cboMunnhygiene)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Controls.Add(Me.lblTannhelseFørSykdom)
        Me.Frame2.Controls.Add(Me.lblMunnhygiene)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(0, 3)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(549, 189)
        Me.Frame2.TabIndex = 70
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Staða"
        '
        'chkHjemmesykepleie
        '
        Me.chkHjemmesykepleie.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHjemmesykepleie.DockingControl = Nothing
        Me.chkHjemmesykepleie.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHjemmesykepleie.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHjemmesykepleie.Location = New System.Drawing.Point(8, 168)
        Me.chkHjemmesykepleie.Name = "chkHjemmesykepleie"
        Me.chkHjemmesykepleie.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHjemmesykepleie.Size = New System.Drawing.Size(281, 17)
        Me.chkHjemmesykepleie.TabIndex = 31
        Me.chkHjemmesykepleie.Text = "Pasienten er tilknyttet hjemmesykepleien"
        Me.chkHjemmesykepleie.UseVisualStyleBackColor = False
        '
        'txtAnmerkninger
        '
        Me.txtAnmerkninger.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAnmerkninger, True)
        Me.txtAnmerkninger.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnmerkninger.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtAnmerkninger, OPUS.UI.General.FieldType.TextBox)
        Me.txtAnmerkninger.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnmerkninger.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnmerkninger.Location = New System.Drawing.Point(8, 60)
        Me.txtAnmerkninger.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtAnmerkninger, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAnmerkninger, 0)
        Me.txtAnmerkninger.Multiline = True
        Me.txtAnmerkninger.Name = "txtAnmerkninger"
        Me.txtAnmerkninger.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnmerkninger.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAnmerkninger.Size = New System.Drawing.Size(531, 105)
        Me.txtAnmerkninger.TabIndex = 30
        '
        'cboTannhelse
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTannhelse, True)
        Me.cboTannhelse.BackColor = System.Drawing.SystemColors.Window
        Me.cboTannhelse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTannhelse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboTannhelse, OPUS.UI.General.FieldType.TextBox)
        Me.cboTannhelse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTannhelse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTannhelse.Location = New System.Drawing.Point(151, 18)
        Me.ErrorProvider.SetMaxSize(Me.cboTannhelse, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTannhelse, 0)
        Me.cboTannhelse.Name = "cboTannhelse"
        Me.cboTannhelse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTannhelse.Size = New System.Drawing.Size(77, 22)
        Me.cboTannhelse.TabIndex = 27
        '
        'chkMedfodtLidelse
        '
        Me.chkMedfodtLidelse.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMedfodtLidelse.DockingControl = Nothing
        Me.chkMedfodtLidelse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMedfodtLidelse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMedfodtLidelse.Location = New System.Drawing.Point(234, 20)
        Me.chkMedfodtLidelse.Name = "chkMedfodtLidelse"
        Me.chkMedfodtLidelse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMedfodtLidelse.Size = New System.Drawing.Size(98, 17)
        Me.chkMedfodtLidelse.TabIndex = 28
        Me.chkMedfodtLidelse.Text = "Medfødt lidelse"
        Me.chkMedfodtLidelse.UseVisualStyleBackColor = False
        '
        'cboMunnhygiene
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboMunnhygiene, True)
        Me.cboMunnhygiene.BackColor = System.Drawing.SystemColors.Window
        Me.cboMunnhygiene.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMunnhygiene.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.cboMunnhygiene, OPUS.UI.General.FieldType.TextBox)
        Me.cboMunnhygiene.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMunnhygiene.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMunnhygiene.Items.AddRange(New Object() {"Meget god"})
        Me.cboMunnhygiene.Location = New System.Drawing.Point(409, 18)
        Me.ErrorProvider.SetMaxSize(Me.cboMunnhygiene, 0)
        Me.ErrorProvider.SetMinSize(Me.cboMunnhygiene, 0)
        Me.cboMunnhygiene.Name = "cboMunnhygiene"
        Me.cboMunnhygiene.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMunnhygiene.Size = New System.Drawing.Size(77, 22)
        Me.cboMunnhygiene.TabIndex = 29
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(464, 14)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "Anmerkninger (generelle og lokale periodontale forhold, okklusjonsforhold, kjeveled" & _
    "dsprobl. o.l.)"
        '
        'lblTannhelseFørSykdom
        '
        Me.lblTannhelseFørSykdom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTannhelseFørSykdom.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTannhelseFørSykdom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTannhelseFørSykdom.Location = New System.Drawing.Point(12, 21)
        Me.lblTannhelseFørSykdom.Name = "lblTannhelseFørSykdom"
        Me.lblTannhelseFørSykdom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTannhelseFørSykdom.Size = New System.Drawing.Size(137, 14)
        Me.lblTannhelseFørSykdom.TabIndex = 72
        Me.lblTannhelseFørSykdom.Text = "Gen. tannhelse før sykdom"
        Me.lblTannhelseFørSykdom.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblMunnhygiene
        '
        Me.lblMunnhygiene.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMunnhygiene.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMunnhygiene.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMunnhygiene.Location = New System.Drawing.Point(338, 21)
        Me.lblMunnhygiene.Name = "lblMunnhygiene"
        Me.lblMunnhygiene.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMunnhygiene.Size = New System.Drawing.Size(71, 14)
        Me.lblMunnhygiene.TabIndex = 71
        Me.lblMunnhygiene.Text = "Munnhygiene"
        Me.lblMunnhygiene.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me.Frame3)
        Me._SSTab1_TabPage2.Controls.Add(Me.Frame4)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(536, 195)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Meðferð/kostnaðaráætlun"
        Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.txtBehAlternativer)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(0, 3)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(549, 117)
        Me.Frame3.TabIndex = 67
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Meðferð/kostnaðaráætlun"
        '
        'txtBehAlternativer
        '
        Me.txtBehAlternativer.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtBehAlternativer, True)
        Me.txtBehAlternativer.BackColor = System.Drawing.SystemColors.Window
        Me.txtBehAlternativer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtBehAlternativer, OPUS.UI.General.FieldType.TextBox)
        Me.txtBehAlternativer.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBehAlternativer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBehAlternativer.Location = New System.Drawing.Point(8, 16)
        Me.txtBehAlternativer.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtBehAlternativer, 0)
        Me.ErrorProvider.SetMinSize(Me.txtBehAlternativer, 0)
        Me.txtBehAlternativer.Multiline = True
        Me.txtBehAlternativer.Name = "txtBehAlternativer"
        Me.txtBehAlternativer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBehAlternativer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBehAlternativer.Size = New System.Drawing.Size(531, 93)
        Me.txtBehAlternativer.TabIndex = 32
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.txtVedlegg)
        Me.Frame4.Controls.Add(Me._chkVedlegg_0)
        Me.Frame4.Controls.Add(Me._chkVedlegg_2)
        Me.Frame4.Controls.Add(Me._chkVedlegg_3)
        Me.Frame4.Controls.Add(Me._chkVedlegg_1)
        Me.Frame4.Controls.Add(Me.lblAndreVedlegg)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(0, 121)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(549, 69)
        Me.Frame4.TabIndex = 68
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Vedlegg fra tannlegen"
        '
        'txtVedlegg
        '
        Me.txtVedlegg.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtVedlegg, True)
        Me.txtVedlegg.BackColor = System.Drawing.SystemColors.Window
        Me.txtVedlegg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtVedlegg, OPUS.UI.General.FieldType.TextBox)
        Me.txtVedlegg.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVedlegg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVedlegg.Location = New System.Drawing.Point(88, 40)
        Me.txtVedlegg.MaxLength = 80
        Me.ErrorProvider.SetMaxSize(Me.txtVedlegg, 0)
        Me.ErrorProvider.SetMinSize(Me.txtVedlegg, 0)
        Me.txtVedlegg.Name = "txtVedlegg"
        Me.txtVedlegg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVedlegg.Size = New System.Drawing.Size(453, 20)
        Me.txtVedlegg.TabIndex = 37
        '
        '_chkVedlegg_0
        '
        Me._chkVedlegg_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkVedlegg_0.DockingControl = Nothing
        Me._chkVedlegg_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkVedlegg_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVedlegg.SetIndex(Me._chkVedlegg_0, CType(0, Short))
        Me._chkVedlegg_0.Location = New System.Drawing.Point(8, 16)
        Me._chkVedlegg_0.Name = "_chkVedlegg_0"
        Me._chkVedlegg_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkVedlegg_0.Size = New System.Drawing.Size(93, 17)
        Me._chkVedlegg_0.TabIndex = 33
        Me._chkVedlegg_0.Text = "Røntgenbilder"
        Me._chkVedlegg_0.UseVisualStyleBackColor = False
        '
        '_chkVedlegg_2
        '
        Me._chkVedlegg_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkVedlegg_2.DockingControl = Nothing
        Me._chkVedlegg_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkVedlegg_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVedlegg.SetIndex(Me._chkVedlegg_2, CType(2, Short))
        Me._chkVedlegg_2.Location = New System.Drawing.Point(260, 16)
        Me._chkVedlegg_2.Name = "_chkVedlegg_2"
        Me._chkVedlegg_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkVedlegg_2.Size = New System.Drawing.Size(164, 17)
        Me._chkVedlegg_2.TabIndex = 35
        Me._chkVedlegg_2.Text = "Lege-/tannlegeerklæring"
        Me._chkVedlegg_2.UseVisualStyleBackColor = False
        '
        '_chkVedlegg_3
        '
        Me._chkVedlegg_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkVedlegg_3.DockingControl = Nothing
        Me._chkVedlegg_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkVedlegg_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVedlegg.SetIndex(Me._chkVedlegg_3, CType(3, Short))
        Me._chkVedlegg_3.Location = New System.Drawing.Point(430, 16)
        Me._chkVedlegg_3.Name = "_chkVedlegg_3"
        Me._chkVedlegg_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkVedlegg_3.Size = New System.Drawing.Size(71, 17)
        Me._chkVedlegg_3.TabIndex = 36
        Me._chkVedlegg_3.Text = "Fotos"
        Me._chkVedlegg_3.UseVisualStyleBackColor = False
        '
        '_chkVedlegg_1
        '
        Me._chkVedlegg_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkVedlegg_1.DockingControl = Nothing
        Me._chkVedlegg_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._chkVedlegg_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVedlegg.SetIndex(Me._chkVedlegg_1, CType(1, Short))
        Me._chkVedlegg_1.Location = New System.Drawing.Point(136, 16)
        Me._chkVedlegg_1.Name = "_chkVedlegg_1"
        Me._chkVedlegg_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkVedlegg_1.Size = New System.Drawing.Size(105, 17)
        Me._chkVedlegg_1.TabIndex = 34
        Me._chkVedlegg_1.Text = "Studiemodeller"
        Me._chkVedlegg_1.UseVisualStyleBackColor = False
        '
        'lblAndreVedlegg
        '
        Me.lblAndreVedlegg.AutoSize = True
        Me.lblAndreVedlegg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAndreVedlegg.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAndreVedlegg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAndreVedlegg.Location = New System.Drawing.Point(7, 43)
        Me.lblAndreVedlegg.Name = "lblAndreVedlegg"
        Me.lblAndreVedlegg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAndreVedlegg.Size = New System.Drawing.Size(78, 14)
        Me.lblAndreVedlegg.TabIndex = 69
        Me.lblAndreVedlegg.Text = "Andre vedlegg"
        Me.lblAndreVedlegg.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SSTab2
        '
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage0)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage1)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage2)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage3)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage4)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage5)
        Me.SSTab2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab2.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab2.Location = New System.Drawing.Point(229, 12)
        Me.SSTab2.Name = "SSTab2"
        Me.SSTab2.SelectedIndex = 0
        Me.SSTab2.Size = New System.Drawing.Size(544, 221)
        Me.SSTab2.TabIndex = 38
        Me.SSTab2.Visible = False
        '
        '_SSTab2_TabPage0
        '
        Me._SSTab2_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._SSTab2_TabPage0.Controls.Add(Me.Frame10)
        Me._SSTab2_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage0.Name = "_SSTab2_TabPage0"
        Me._SSTab2_TabPage0.Size = New System.Drawing.Size(536, 195)
        Me._SSTab2_TabPage0.TabIndex = 0
        Me._SSTab2_TabPage0.Text = "Slys"
        Me._SSTab2_TabPage0.UseVisualStyleBackColor = True
        '
        'Frame10
        '
        Me.Frame10.Controls.Add(Me.txtBeskrivelse)
        Me.Frame10.Controls.Add(Me.dtDatoSkade)
        Me.Frame10.Controls.Add(Me.lblBeskrivelse)
        Me.Frame10.Controls.Add(Me.lblDatoSkade)
        Me.Frame10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame10.Location = New System.Drawing.Point(3, 3)
        Me.Frame10.Name = "Frame10"
        Me.Frame10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame10.Size = New System.Drawing.Size(549, 189)
        Me.Frame10.TabIndex = 78
        Me.Frame10.TabStop = False
        Me.Frame10.Text = "Opplysninger om skaden"
        '
        'txtBeskrivelse
        '
        Me.txtBeskrivelse.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtBeskrivelse, True)
        Me.txtBeskrivelse.BackColor = System.Drawing.SystemColors.Window
        Me.txtBeskrivelse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtBeskrivelse, OPUS.UI.General.FieldType.TextBox)
        Me.txtBeskrivelse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBeskrivelse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBeskrivelse.Location = New System.Drawing.Point(8, 50)
        Me.txtBeskrivelse.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtBeskrivelse, 0)
        Me.ErrorProvider.SetMinSize(Me.txtBeskrivelse, 0)
        Me.txtBeskrivelse.Multiline = True
        Me.txtBeskrivelse.Name = "txtBeskrivelse"
        Me.txtBeskrivelse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBeskrivelse.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBeskrivelse.Size = New System.Drawing.Size(531, 131)
        Me.txtBeskrivelse.TabIndex = 40
        '
        'dtDatoSkade
        '
        Me.dtDatoSkade.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtDatoSkade.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtDatoSkade.Location = New System.Drawing.Point(68, 16)
        Me.dtDatoSkade.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.dtDatoSkade.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtDatoSkade.Name = "dtDatoSkade"
        Me.dtDatoSkade.Size = New System.Drawing.Size(85, 20)
        Me.dtDatoSkade.TabIndex = 39
        Me.dtDatoSkade.Value = New Date(2006, 10, 29, 16, 53, 18, 544)
        '
        'lblBeskrivelse
        '
        Me.lblBeskrivelse.AutoSize = True
        Me.lblBeskrivelse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBeskrivelse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBeskrivelse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBeskrivelse.Location = New System.Drawing.Point(12, 36)
        Me.lblBeskrivelse.Name = "lblBeskrivelse"
        Me.lblBeskrivelse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBeskrivelse.Size = New System.Drawing.Size(255, 14)
        Me.lblBeskrivelse.TabIndex = 80
        Me.lblBeskrivelse.Text = "Beskrivelse av hvordan skaden antas å ha oppstått"
        '
        'lblDatoSkade
        '
        Me.lblDatoSkade.AutoSize = True
        Me.lblDatoSkade.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatoSkade.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDatoSkade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatoSkade.Location = New System.Drawing.Point(12, 20)
        Me.lblDatoSkade.Name = "lblDatoSkade"
        Me.lblDatoSkade.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatoSkade.Size = New System.Drawing.Size(58, 14)
        Me.lblDatoSkade.TabIndex = 79
        Me.lblDatoSkade.Text = "Skadedato"
        Me.lblDatoSkade.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_SSTab2_TabPage1
        '
        Me._SSTab2_TabPage1.BackColor = System.Drawing.Color.Transparent
        Me._SSTab2_TabPage1.Controls.Add(Me.Frame11)
        Me._SSTab2_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage1.Name = "_SSTab2_TabPage1"
        Me._SSTab2_TabPage1.Size = New System.Drawing.Size(536, 195)
        Me._SSTab2_TabPage1.TabIndex = 1
        Me._SSTab2_TabPage1.Text = "Ástand vid skoðun"
        Me._SSTab2_TabPage1.UseVisualStyleBackColor = True
        '
        'Frame11
        '
        Me.Frame11.Controls.Add(Me.txtTilstandVedUS)
        Me.Frame11.Controls.Add(Me.lblTilstand)
        Me.Frame11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame11.Location = New System.Drawing.Point(3, 3)
        Me.Frame11.Name = "Frame11"
        Me.Frame11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame11.Size = New System.Drawing.Size(549, 189)
        Me.Frame11.TabIndex = 81
        Me.Frame11.TabStop = False
        Me.Frame11.Text = "Opplysninger om tilstand ved første undersøkelse"
        '
        'txtTilstandVedUS
        '
        Me.txtTilstandVedUS.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtTilstandVedUS, True)
        Me.txtTilstandVedUS.BackColor = System.Drawing.SystemColors.Window
        Me.txtTilstandVedUS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtTilstandVedUS, OPUS.UI.General.FieldType.TextBox)
        Me.txtTilstandVedUS.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTilstandVedUS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTilstandVedUS.Location = New System.Drawing.Point(8, 32)
        Me.txtTilstandVedUS.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtTilstandVedUS, 0)
        Me.ErrorProvider.SetMinSize(Me.txtTilstandVedUS, 0)
        Me.txtTilstandVedUS.Multiline = True
        Me.txtTilstandVedUS.Name = "txtTilstandVedUS"
        Me.txtTilstandVedUS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTilstandVedUS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTilstandVedUS.Size = New System.Drawing.Size(531, 149)
        Me.txtTilstandVedUS.TabIndex = 41
        '
        'lblTilstand
        '
        Me.lblTilstand.AutoSize = True
        Me.lblTilstand.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTilstand.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTilstand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTilstand.Location = New System.Drawing.Point(12, 16)
        Me.lblTilstand.Name = "lblTilstand"
        Me.lblTilstand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTilstand.Size = New System.Drawing.Size(337, 14)
        Me.lblTilstand.TabIndex = 82
        Me.lblTilstand.Text = "Beskrivelse av de skadde tennenes tilstand ved første undersøkelse"
        '
        '_SSTab2_TabPage2
        '
        Me._SSTab2_TabPage2.BackColor = System.Drawing.Color.Transparent
        Me._SSTab2_TabPage2.Controls.Add(Me.Frame12)
        Me._SSTab2_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage2.Name = "_SSTab2_TabPage2"
        Me._SSTab2_TabPage2.Size = New System.Drawing.Size(536, 195)
        Me._SSTab2_TabPage2.TabIndex = 2
        Me._SSTab2_TabPage2.Text = "Ástand fyrir slysið"
        Me._SSTab2_TabPage2.UseVisualStyleBackColor = True
        '
        'Frame12
        '
        Me.Frame12.Controls.Add(Me.txtDefekt)
        Me.Frame12.Controls.Add(Me.txtEndo)
        Me.Frame12.Controls.Add(Me.chkDefekt)
        Me.Frame12.Controls.Add(Me.chkEndo)
        Me.Frame12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame12.Location = New System.Drawing.Point(3, 3)
        Me.Frame12.Name = "Frame12"
        Me.Frame12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame12.Size = New System.Drawing.Size(549, 189)
        Me.Frame12.TabIndex = 83
        Me.Frame12.TabStop = False
        Me.Frame12.Text = "Tennenes tilstand før skaden"
        '
        'txtDefekt
        '
        Me.txtDefekt.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDefekt, True)
        Me.txtDefekt.BackColor = System.Drawing.SystemColors.Window
        Me.txtDefekt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDefekt, OPUS.UI.General.FieldType.TextBox)
        Me.txtDefekt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDefekt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDefekt.Location = New System.Drawing.Point(8, 32)
        Me.txtDefekt.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDefekt, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDefekt, 0)
        Me.txtDefekt.Multiline = True
        Me.txtDefekt.Name = "txtDefekt"
        Me.txtDefekt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDefekt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDefekt.Size = New System.Drawing.Size(531, 65)
        Me.txtDefekt.TabIndex = 43
        '
        'txtEndo
        '
        Me.txtEndo.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtEndo, True)
        Me.txtEndo.BackColor = System.Drawing.SystemColors.Window
        Me.txtEndo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtEndo, OPUS.UI.General.FieldType.TextBox)
        Me.txtEndo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEndo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEndo.Location = New System.Drawing.Point(8, 117)
        Me.txtEndo.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtEndo, 0)
        Me.ErrorProvider.SetMinSize(Me.txtEndo, 0)
        Me.txtEndo.Multiline = True
        Me.txtEndo.Name = "txtEndo"
        Me.txtEndo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEndo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtEndo.Size = New System.Drawing.Size(531, 65)
        Me.txtEndo.TabIndex = 45
        '
        'chkDefekt
        '
        Me.chkDefekt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDefekt.DockingControl = Nothing
        Me.chkDefekt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDefekt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDefekt.Location = New System.Drawing.Point(8, 16)
        Me.chkDefekt.Name = "chkDefekt"
        Me.chkDefekt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDefekt.Size = New System.Drawing.Size(457, 17)
        Me.chkDefekt.TabIndex = 42
        Me.chkDefekt.Text = "Var de skadde tennene defekte fra før på grunn av karies eller sykdom i familien?"
        Me.chkDefekt.UseVisualStyleBackColor = False
        '
        'chkEndo
        '
        Me.chkEndo.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEndo.DockingControl = Nothing
        Me.chkEndo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEndo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEndo.Location = New System.Drawing.Point(8, 101)
        Me.chkEndo.Name = "chkEndo"
        Me.chkEndo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEndo.Size = New System.Drawing.Size(457, 17)
        Me.chkEndo.TabIndex = 44
        Me.chkEndo.Text = "Var de skadde tennene tidligere rotbehandlet eller protetisk behandlet?"
        Me.chkEndo.UseVisualStyleBackColor = False
        '
        '_SSTab2_TabPage3
        '
        Me._SSTab2_TabPage3.BackColor = System.Drawing.Color.Transparent
        Me._SSTab2_TabPage3.Controls.Add(Me.Frame13)
        Me._SSTab2_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage3.Name = "_SSTab2_TabPage3"
        Me._SSTab2_TabPage3.Size = New System.Drawing.Size(536, 195)
        Me._SSTab2_TabPage3.TabIndex = 3
        Me._SSTab2_TabPage3.Text = "Ved større beh."
        Me._SSTab2_TabPage3.UseVisualStyleBackColor = True
        '
        'Frame13
        '
        Me.Frame13.Controls.Add(Me.txtTannforhold)
        Me.Frame13.Controls.Add(Me.lblTannforhold)
        Me.Frame13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame13.Location = New System.Drawing.Point(3, 3)
        Me.Frame13.Name = "Frame13"
        Me.Frame13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame13.Size = New System.Drawing.Size(549, 189)
        Me.Frame13.TabIndex = 84
        Me.Frame13.TabStop = False
        Me.Frame13.Text = "Ved forslag til større behandlinger"
        '
        'txtTannforhold
        '
        Me.txtTannforhold.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtTannforhold, True)
        Me.txtTannforhold.BackColor = System.Drawing.SystemColors.Window
        Me.txtTannforhold.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtTannforhold, OPUS.UI.General.FieldType.TextBox)
        Me.txtTannforhold.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTannforhold.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTannforhold.Location = New System.Drawing.Point(8, 32)
        Me.txtTannforhold.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtTannforhold, 0)
        Me.ErrorProvider.SetMinSize(Me.txtTannforhold, 0)
        Me.txtTannforhold.Multiline = True
        Me.txtTannforhold.Name = "txtTannforhold"
        Me.txtTannforhold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTannforhold.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTannforhold.Size = New System.Drawing.Size(531, 149)
        Me.txtTannforhold.TabIndex = 46
        '
        'lblTannforhold
        '
        Me.lblTannforhold.AutoSize = True
        Me.lblTannforhold.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTannforhold.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTannforhold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTannforhold.Location = New System.Drawing.Point(13, 16)
        Me.lblTannforhold.Name = "lblTannforhold"
        Me.lblTannforhold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTannforhold.Size = New System.Drawing.Size(442, 14)
        Me.lblTannforhold.TabIndex = 85
        Me.lblTannforhold.Text = "Nærmere beskrivelse av tannforholdene i sin helhet, bittforholdene og støttevevets" & _
    " tilstand"
        '
        '_SSTab2_TabPage4
        '
        Me._SSTab2_TabPage4.BackColor = System.Drawing.Color.Transparent
        Me._SSTab2_TabPage4.Controls.Add(Me.SSTab3)
        Me._SSTab2_TabPage4.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage4.Name = "_SSTab2_TabPage4"
        Me._SSTab2_TabPage4.Size = New System.Drawing.Size(536, 195)
        Me._SSTab2_TabPage4.TabIndex = 4
        Me._SSTab2_TabPage4.Text = "Beh.forslag"
        Me._SSTab2_TabPage4.UseVisualStyleBackColor = True
        '
        'SSTab3
        '
        Me.SSTab3.Controls.Add(Me._SSTab3_TabPage0)
        Me.SSTab3.Controls.Add(Me._SSTab3_TabPage1)
        Me.SSTab3.Controls.Add(Me._SSTab3_TabPage2)
        Me.SSTab3.Controls.Add(Me._SSTab3_TabPage3)
        Me.SSTab3.Controls.Add(Me._SSTab3_TabPage4)
        Me.SSTab3.Controls.Add(Me._SSTab3_TabPage5)
        Me.SSTab3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab3.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab3.Location = New System.Drawing.Point(3, 3)
        Me.SSTab3.Name = "SSTab3"
        Me.SSTab3.SelectedIndex = 0
        Me.SSTab3.Size = New System.Drawing.Size(543, 185)
        Me.SSTab3.TabIndex = 101
        '
        '_SSTab3_TabPage0
        '
        Me._SSTab3_TabPage0.BackColor = System.Drawing.Color.Transparent
        Me._SSTab3_TabPage0.Controls.Add(Me.Frame7)
        Me._SSTab3_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab3_TabPage0.Name = "_SSTab3_TabPage0"
        Me._SSTab3_TabPage0.Size = New System.Drawing.Size(535, 159)
        Me._SSTab3_TabPage0.TabIndex = 0
        Me._SSTab3_TabPage0.Text = "Kons. beh."
        Me._SSTab3_TabPage0.UseVisualStyleBackColor = True
        '
        'Frame7
        '
        Me.Frame7.Controls.Add(Me.txtKonsBeh)
        Me.Frame7.Controls.Add(Me.lblKonsBeh)
        Me.Frame7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame7.Location = New System.Drawing.Point(3, 3)
        Me.Frame7.Name = "Frame7"
        Me.Frame7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame7.Size = New System.Drawing.Size(529, 153)
        Me.Frame7.TabIndex = 113
        Me.Frame7.TabStop = False
        Me.Frame7.Text = "Konserverende behandling"
        '
        'txtKonsBeh
        '
        Me.txtKonsBeh.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtKonsBeh, True)
        Me.txtKonsBeh.BackColor = System.Drawing.SystemColors.Window
        Me.txtKonsBeh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtKonsBeh, OPUS.UI.General.FieldType.TextBox)
        Me.txtKonsBeh.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKonsBeh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKonsBeh.Location = New System.Drawing.Point(8, 32)
        Me.txtKonsBeh.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtKonsBeh, 0)
        Me.ErrorProvider.SetMinSize(Me.txtKonsBeh, 0)
        Me.txtKonsBeh.Multiline = True
        Me.txtKonsBeh.Name = "txtKonsBeh"
        Me.txtKonsBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKonsBeh.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtKonsBeh.Size = New System.Drawing.Size(515, 113)
        Me.txtKonsBeh.TabIndex = 114
        '
        'lblKonsBeh
        '
        Me.lblKonsBeh.AutoSize = True
        Me.lblKonsBeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKonsBeh.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKonsBeh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKonsBeh.Location = New System.Drawing.Point(13, 16)
        Me.lblKonsBeh.Name = "lblKonsBeh"
        Me.lblKonsBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKonsBeh.Size = New System.Drawing.Size(454, 14)
        Me.lblKonsBeh.TabIndex = 115
        Me.lblKonsBeh.Text = "Angi for hver enkelt tann med opplysninger om omfanget og om materialer som foresl" & _
    "ås brukt"
        '
        '_SSTab3_TabPage1
        '
        Me._SSTab3_TabPage1.BackColor = System.Drawing.Color.Transparent
        Me._SSTab3_TabPage1.Controls.Add(Me.Frame8)
        Me._SSTab3_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab3_TabPage1.Name = "_SSTab3_TabPage1"
        Me._SSTab3_TabPage1.Size = New System.Drawing.Size(535, 159)
        Me._SSTab3_TabPage1.TabIndex = 1
        Me._SSTab3_TabPage1.Text = "Plateprot. beh."
        Me._SSTab3_TabPage1.UseVisualStyleBackColor = True
        '
        'Frame8
        '
        Me.Frame8.Controls.Add(Me.txtProtetikk)
        Me.Frame8.Controls.Add(Me.lblProtetikk)
        Me.Frame8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame8.Location = New System.Drawing.Point(3, 3)
        Me.Frame8.Name = "Frame8"
        Me.Frame8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame8.Size = New System.Drawing.Size(529, 153)
        Me.Frame8.TabIndex = 110
        Me.Frame8.TabStop = False
        Me.Frame8.Text = "Plateprotetisk behandling"
        '
        'txtProtetikk
        '
        Me.txtProtetikk.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtProtetikk, True)
        Me.txtProtetikk.BackColor = System.Drawing.SystemColors.Window
        Me.txtProtetikk.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtProtetikk, OPUS.UI.General.FieldType.TextBox)
        Me.txtProtetikk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProtetikk.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProtetikk.Location = New System.Drawing.Point(8, 32)
        Me.txtProtetikk.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtProtetikk, 0)
        Me.ErrorProvider.SetMinSize(Me.txtProtetikk, 0)
        Me.txtProtetikk.Multiline = True
        Me.txtProtetikk.Name = "txtProtetikk"
        Me.txtProtetikk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProtetikk.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProtetikk.Size = New System.Drawing.Size(515, 113)
        Me.txtProtetikk.TabIndex = 111
        '
        'lblProtetikk
        '
        Me.lblProtetikk.AutoSize = True
        Me.lblProtetikk.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProtetikk.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProtetikk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProtetikk.Location = New System.Drawing.Point(13, 16)
        Me.lblProtetikk.Name = "lblProtetikk"
        Me.lblProtetikk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProtetikk.Size = New System.Drawing.Size(382, 14)
        Me.lblProtetikk.TabIndex = 112
        Me.lblProtetikk.Text = "Beskriv reparasjonen eller protesens omfang og materialer som foreslås brukt"
        '
        '_SSTab3_TabPage2
        '
        Me._SSTab3_TabPage2.BackColor = System.Drawing.Color.Transparent
        Me._SSTab3_TabPage2.Controls.Add(Me.Frame9)
        Me._SSTab3_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab3_TabPage2.Name = "_SSTab3_TabPage2"
        Me._SSTab3_TabPage2.Size = New System.Drawing.Size(535, 159)
        Me._SSTab3_TabPage2.TabIndex = 2
        Me._SSTab3_TabPage2.Text = "Krone-/broprot. arbeid"
        Me._SSTab3_TabPage2.UseVisualStyleBackColor = True
        '
        'Frame9
        '
        Me.Frame9.Controls.Add(Me.txtKroneBro)
        Me.Frame9.Controls.Add(Me.lblKroneBro)
        Me.Frame9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame9.Location = New System.Drawing.Point(3, 3)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame9.Size = New System.Drawing.Size(529, 153)
        Me.Frame9.TabIndex = 107
        Me.Frame9.TabStop = False
        Me.Frame9.Text = "Krone- eller broprotetisk arbeid"
        '
        'txtKroneBro
        '
        Me.txtKroneBro.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtKroneBro, True)
        Me.txtKroneBro.BackColor = System.Drawing.SystemColors.Window
        Me.txtKroneBro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtKroneBro, OPUS.UI.General.FieldType.TextBox)
        Me.txtKroneBro.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKroneBro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKroneBro.Location = New System.Drawing.Point(8, 32)
        Me.txtKroneBro.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtKroneBro, 0)
        Me.ErrorProvider.SetMinSize(Me.txtKroneBro, 0)
        Me.txtKroneBro.Multiline = True
        Me.txtKroneBro.Name = "txtKroneBro"
        Me.txtKroneBro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKroneBro.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtKroneBro.Size = New System.Drawing.Size(515, 113)
        Me.txtKroneBro.TabIndex = 108
        '
        'lblKroneBro
        '
        Me.lblKroneBro.AutoSize = True
        Me.lblKroneBro.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKroneBro.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKroneBro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKroneBro.Location = New System.Drawing.Point(13, 16)
        Me.lblKroneBro.Name = "lblKroneBro"
        Me.lblKroneBro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKroneBro.Size = New System.Drawing.Size(413, 14)
        Me.lblKroneBro.TabIndex = 109
        Me.lblKroneBro.Text = "Arbeidets art angis for hver tann med opplysninger om materialer som foreslås brukt"
        '
        '_SSTab3_TabPage3
        '
        Me._SSTab3_TabPage3.BackColor = System.Drawing.Color.Transparent
        Me._SSTab3_TabPage3.Controls.Add(Me.Frame15)
        Me._SSTab3_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._SSTab3_TabPage3.Name = "_SSTab3_TabPage3"
        Me._SSTab3_TabPage3.Size = New System.Drawing.Size(535, 159)
        Me._SSTab3_TabPage3.TabIndex = 3
        Me._SSTab3_TabPage3.Text = "Kjeveskader"
        Me._SSTab3_TabPage3.UseVisualStyleBackColor = True
        '
        'Frame15
        '
        Me.Frame15.Controls.Add(Me.txtKjeveskader)
        Me.Frame15.Controls.Add(Me.lblKjeveskader)
        Me.Frame15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame15.Location = New System.Drawing.Point(3, 3)
        Me.Frame15.Name = "Frame15"
        Me.Frame15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame15.Size = New System.Drawing.Size(529, 153)
        Me.Frame15.TabIndex = 104
        Me.Frame15.TabStop = False
        Me.Frame15.Text = "Kjeveskader"
        '
        'txtKjeveskader
        '
        Me.txtKjeveskader.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtKjeveskader, True)
        Me.txtKjeveskader.BackColor = System.Drawing.SystemColors.Window
        Me.txtKjeveskader.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtKjeveskader, OPUS.UI.General.FieldType.TextBox)
        Me.txtKjeveskader.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKjeveskader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKjeveskader.Location = New System.Drawing.Point(8, 32)
        Me.txtKjeveskader.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtKjeveskader, 0)
        Me.ErrorProvider.SetMinSize(Me.txtKjeveskader, 0)
        Me.txtKjeveskader.Multiline = True
        Me.txtKjeveskader.Name = "txtKjeveskader"
        Me.txtKjeveskader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKjeveskader.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtKjeveskader.Size = New System.Drawing.Size(515, 113)
        Me.txtKjeveskader.TabIndex = 105
        '
        'lblKjeveskader
        '
        Me.lblKjeveskader.AutoSize = True
        Me.lblKjeveskader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKjeveskader.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKjeveskader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKjeveskader.Location = New System.Drawing.Point(13, 16)
        Me.lblKjeveskader.Name = "lblKjeveskader"
        Me.lblKjeveskader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKjeveskader.Size = New System.Drawing.Size(210, 14)
        Me.lblKjeveskader.TabIndex = 106
        Me.lblKjeveskader.Text = "Beskriv skaden og behandlingen nærmere"
        '
        '_SSTab3_TabPage4
        '
        Me._SSTab3_TabPage4.BackColor = System.Drawing.Color.Transparent
        Me._SSTab3_TabPage4.Controls.Add(Me.Frame16)
        Me._SSTab3_TabPage4.Location = New System.Drawing.Point(4, 22)
        Me._SSTab3_TabPage4.Name = "_SSTab3_TabPage4"
        Me._SSTab3_TabPage4.Size = New System.Drawing.Size(535, 159)
        Me._SSTab3_TabPage4.TabIndex = 4
        Me._SSTab3_TabPage4.Text = "Oppgave over utgifter"
        Me._SSTab3_TabPage4.UseVisualStyleBackColor = True
        '
        'Frame16
        '
        Me.Frame16.Controls.Add(Me.txtOppgave)
        Me.Frame16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame16.Location = New System.Drawing.Point(3, 3)
        Me.Frame16.Name = "Frame16"
        Me.Frame16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame16.Size = New System.Drawing.Size(529, 153)
        Me.Frame16.TabIndex = 102
        Me.Frame16.TabStop = False
        Me.Frame16.Text = "Spesifisert oppgave over utgiftene ved den foreslåtte behandlingen"
        '
        'txtOppgave
        '
        Me.txtOppgave.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtOppgave, True)
        Me.txtOppgave.BackColor = System.Drawing.SystemColors.Window
        Me.txtOppgave.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtOppgave, OPUS.UI.General.FieldType.TextBox)
        Me.txtOppgave.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOppgave.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOppgave.Location = New System.Drawing.Point(8, 32)
        Me.txtOppgave.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtOppgave, 0)
        Me.ErrorProvider.SetMinSize(Me.txtOppgave, 0)
        Me.txtOppgave.Multiline = True
        Me.txtOppgave.Name = "txtOppgave"
        Me.txtOppgave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOppgave.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOppgave.Size = New System.Drawing.Size(515, 113)
        Me.txtOppgave.TabIndex = 103
        '
        '_SSTab3_TabPage5
        '
        Me._SSTab3_TabPage5.BackColor = System.Drawing.Color.Transparent
        Me._SSTab3_TabPage5.Controls.Add(Me.Frame19)
        Me._SSTab3_TabPage5.Location = New System.Drawing.Point(4, 22)
        Me._SSTab3_TabPage5.Name = "_SSTab3_TabPage5"
        Me._SSTab3_TabPage5.Size = New System.Drawing.Size(535, 159)
        Me._SSTab3_TabPage5.TabIndex = 5
        Me._SSTab3_TabPage5.Text = "Vedlegg"
        Me._SSTab3_TabPage5.UseVisualStyleBackColor = True
        '
        'Frame19
        '
        Me.Frame19.Controls.Add(Me.txtMerknader)
        Me.Frame19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame19.Location = New System.Drawing.Point(3, 3)
        Me.Frame19.Name = "Frame19"
        Me.Frame19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame19.Size = New System.Drawing.Size(529, 153)
        Me.Frame19.TabIndex = 116
        Me.Frame19.TabStop = False
        Me.Frame19.Text = "Merknader til behandlingsplan/kostnadsoverslag"
        '
        'txtMerknader
        '
        Me.txtMerknader.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtMerknader, True)
        Me.txtMerknader.BackColor = System.Drawing.SystemColors.Window
        Me.txtMerknader.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtMerknader, OPUS.UI.General.FieldType.TextBox)
        Me.txtMerknader.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMerknader.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMerknader.Location = New System.Drawing.Point(8, 32)
        Me.txtMerknader.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtMerknader, 0)
        Me.ErrorProvider.SetMinSize(Me.txtMerknader, 0)
        Me.txtMerknader.Multiline = True
        Me.txtMerknader.Name = "txtMerknader"
        Me.txtMerknader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMerknader.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMerknader.Size = New System.Drawing.Size(515, 113)
        Me.txtMerknader.TabIndex = 117
        '
        '_SSTab2_TabPage5
        '
        Me._SSTab2_TabPage5.BackColor = System.Drawing.Color.Transparent
        Me._SSTab2_TabPage5.Controls.Add(Me.Frame14)
        Me._SSTab2_TabPage5.Location = New System.Drawing.Point(4, 22)
        Me._SSTab2_TabPage5.Name = "_SSTab2_TabPage5"
        Me._SSTab2_TabPage5.Size = New System.Drawing.Size(536, 195)
        Me._SSTab2_TabPage5.TabIndex = 5
        Me._SSTab2_TabPage5.Text = "Fremtidige beh."
        Me._SSTab2_TabPage5.UseVisualStyleBackColor = True
        '
        'Frame14
        '
        Me.Frame14.Controls.Add(Me.txtFremtidigBeh)
        Me.Frame14.Controls.Add(Me.lblFremtidgBeh)
        Me.Frame14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame14.Location = New System.Drawing.Point(3, 3)
        Me.Frame14.Name = "Frame14"
        Me.Frame14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame14.Size = New System.Drawing.Size(549, 189)
        Me.Frame14.TabIndex = 94
        Me.Frame14.TabStop = False
        Me.Frame14.Text = "Forslag til fremtidige behandlinger"
        '
        'txtFremtidigBeh
        '
        Me.txtFremtidigBeh.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtFremtidigBeh, True)
        Me.txtFremtidigBeh.BackColor = System.Drawing.SystemColors.Window
        Me.txtFremtidigBeh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtFremtidigBeh, OPUS.UI.General.FieldType.TextBox)
        Me.txtFremtidigBeh.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFremtidigBeh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFremtidigBeh.Location = New System.Drawing.Point(8, 32)
        Me.txtFremtidigBeh.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtFremtidigBeh, 0)
        Me.ErrorProvider.SetMinSize(Me.txtFremtidigBeh, 0)
        Me.txtFremtidigBeh.Multiline = True
        Me.txtFremtidigBeh.Name = "txtFremtidigBeh"
        Me.txtFremtidigBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFremtidigBeh.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFremtidigBeh.Size = New System.Drawing.Size(531, 149)
        Me.txtFremtidigBeh.TabIndex = 95
        '
        'lblFremtidgBeh
        '
        Me.lblFremtidgBeh.AutoSize = True
        Me.lblFremtidgBeh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFremtidgBeh.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFremtidgBeh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFremtidgBeh.Location = New System.Drawing.Point(12, 16)
        Me.lblFremtidgBeh.Name = "lblFremtidgBeh"
        Me.lblFremtidgBeh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFremtidgBeh.Size = New System.Drawing.Size(386, 14)
        Me.lblFremtidgBeh.TabIndex = 96
        Me.lblFremtidgBeh.Text = "Oppgi hva slags behandlinger, og når det antas at det blir aktuelt å utføre disse"
        '
        'Frame5
        '
        Me.Frame5.Controls.Add(Me.txtSum2)
        Me.Frame5.Controls.Add(Me.TDBGrid)
        Me.Frame5.Controls.Add(Me.txtSum4)
        Me.Frame5.Controls.Add(Me.txtSum3)
        Me.Frame5.Controls.Add(Me.lblLinjer)
        Me.Frame5.Controls.Add(Me.lblSum4)
        Me.Frame5.Controls.Add(Me.lblSum3)
        Me.Frame5.Controls.Add(Me.lblSum2)
        Me.Frame5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(8, 294)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(765, 325)
        Me.Frame5.TabIndex = 74
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Meðferð-/kostnaðaráætlun"
        '
        'txtSum2
        '
        Me.txtSum2.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSum2, True)
        Me.txtSum2.BackColor = System.Drawing.SystemColors.Window
        Me.txtSum2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSum2, OPUS.UI.General.FieldType.TextBox)
        Me.txtSum2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSum2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSum2.Location = New System.Drawing.Point(407, 296)
        Me.txtSum2.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtSum2, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSum2, 0)
        Me.txtSum2.Name = "txtSum2"
        Me.txtSum2.ReadOnly = True
        Me.txtSum2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSum2.Size = New System.Drawing.Size(52, 20)
        Me.txtSum2.TabIndex = 50
        Me.txtSum2.TabStop = False
        Me.txtSum2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TDBGrid
        '
        Me.TDBGrid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
        Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
        Me.TDBGrid.Location = New System.Drawing.Point(8, 12)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.TDBGrid.PreviewInfo.ZoomFactor = 75
        Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.TDBGrid.Size = New System.Drawing.Size(749, 281)
        Me.TDBGrid.TabIndex = 100
        Me.TDBGrid.Text = "TDBGrid"
        Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
        '
        'txtSum4
        '
        Me.txtSum4.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSum4, True)
        Me.txtSum4.BackColor = System.Drawing.SystemColors.Window
        Me.txtSum4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSum4, OPUS.UI.General.FieldType.TextBox)
        Me.txtSum4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSum4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSum4.Location = New System.Drawing.Point(704, 296)
        Me.txtSum4.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtSum4, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSum4, 0)
        Me.txtSum4.Name = "txtSum4"
        Me.txtSum4.ReadOnly = True
        Me.txtSum4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSum4.Size = New System.Drawing.Size(52, 20)
        Me.txtSum4.TabIndex = 52
        Me.txtSum4.TabStop = False
        Me.txtSum4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSum3
        '
        Me.txtSum3.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtSum3, True)
        Me.txtSum3.BackColor = System.Drawing.SystemColors.Window
        Me.txtSum3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtSum3, OPUS.UI.General.FieldType.TextBox)
        Me.txtSum3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSum3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSum3.Location = New System.Drawing.Point(547, 296)
        Me.txtSum3.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtSum3, 0)
        Me.ErrorProvider.SetMinSize(Me.txtSum3, 0)
        Me.txtSum3.Name = "txtSum3"
        Me.txtSum3.ReadOnly = True
        Me.txtSum3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSum3.Size = New System.Drawing.Size(52, 20)
        Me.txtSum3.TabIndex = 51
        Me.txtSum3.TabStop = False
        Me.txtSum3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLinjer
        '
        Me.lblLinjer.AutoSize = True
        Me.lblLinjer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLinjer.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinjer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLinjer.Location = New System.Drawing.Point(16, 300)
        Me.lblLinjer.Name = "lblLinjer"
        Me.lblLinjer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLinjer.Size = New System.Drawing.Size(59, 14)
        Me.lblLinjer.TabIndex = 99
        Me.lblLinjer.Text = "Antall linjer"
        '
        'lblSum4
        '
        Me.lblSum4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSum4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSum4.Location = New System.Drawing.Point(605, 300)
        Me.lblSum4.Name = "lblSum4"
        Me.lblSum4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSum4.Size = New System.Drawing.Size(98, 14)
        Me.lblSum4.TabIndex = 77
        Me.lblSum4.Text = "Samtals"
        Me.lblSum4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSum3
        '
        Me.lblSum3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSum3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSum3.Location = New System.Drawing.Point(441, 300)
        Me.lblSum3.Name = "lblSum3"
        Me.lblSum3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSum3.Size = New System.Drawing.Size(104, 14)
        Me.lblSum3.TabIndex = 76
        Me.lblSum3.Text = "Samtals t.smiði"
        Me.lblSum3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSum2
        '
        Me.lblSum2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSum2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSum2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSum2.Location = New System.Drawing.Point(297, 300)
        Me.lblSum2.Name = "lblSum2"
        Me.lblSum2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSum2.Size = New System.Drawing.Size(108, 14)
        Me.lblSum2.TabIndex = 75
        Me.lblSum2.Text = "Samtals áætlun"
        Me.lblSum2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frame0
        '
        Me.Frame0.Controls.Add(Me._optTypeOrtho_1)
        Me.Frame0.Controls.Add(Me._optTypeOrtho_2)
        Me.Frame0.Controls.Add(Me._optTypeOrtho_3)
        Me.Frame0.Controls.Add(Me._optTypeOrtho_4)
        Me.Frame0.Controls.Add(Me._optType_1)
        Me.Frame0.Controls.Add(Me.Line13)
        Me.Frame0.Controls.Add(Me._optType_2)
        Me.Frame0.Controls.Add(Me._optType_3)
        Me.Frame0.Controls.Add(Me._optType_4)
        Me.Frame0.Controls.Add(Me._optType_5)
        Me.Frame0.Controls.Add(Me._optType_6)
        Me.Frame0.Controls.Add(Me._optType_8)
        Me.Frame0.Controls.Add(Me._optType_7)
        Me.Frame0.Controls.Add(Me._optType_9)
        Me.Frame0.Controls.Add(Me._optType_11)
        Me.Frame0.Controls.Add(Me._optType_12)
        Me.Frame0.Controls.Add(Me._optType_10)
        Me.Frame0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame0.Location = New System.Drawing.Point(8, 2)
        Me.Frame0.Name = "Frame0"
        Me.Frame0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame0.Size = New System.Drawing.Size(214, 289)
        Me.Frame0.TabIndex = 57
        Me.Frame0.TabStop = False
        Me.Frame0.Text = "Endurgreiðdslu TR"
        '
        '_optTypeOrtho_1
        '
        Me._optTypeOrtho_1.BackColor = System.Drawing.Color.Transparent
        Me._optTypeOrtho_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTypeOrtho_1.Enabled = False
        Me._optTypeOrtho_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optTypeOrtho_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTypeOrtho.SetIndex(Me._optTypeOrtho_1, CType(1, Short))
        Me._optTypeOrtho_1.Location = New System.Drawing.Point(5, 218)
        Me._optTypeOrtho_1.Name = "_optTypeOrtho_1"
        Me._optTypeOrtho_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTypeOrtho_1.Size = New System.Drawing.Size(209, 17)
        Me._optTypeOrtho_1.TabIndex = 122
        Me._optTypeOrtho_1.TabStop = True
        Me._optTypeOrtho_1.Text = "          §11 Styrkur vegna tannréttinga"
        Me._optTypeOrtho_1.UseVisualStyleBackColor = False
        '
        '_optTypeOrtho_2
        '
        Me._optTypeOrtho_2.BackColor = System.Drawing.Color.Transparent
        Me._optTypeOrtho_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTypeOrtho_2.Enabled = False
        Me._optTypeOrtho_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optTypeOrtho_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTypeOrtho.SetIndex(Me._optTypeOrtho_2, CType(2, Short))
        Me._optTypeOrtho_2.Location = New System.Drawing.Point(5, 234)
        Me._optTypeOrtho_2.Name = "_optTypeOrtho_2"
        Me._optTypeOrtho_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTypeOrtho_2.Size = New System.Drawing.Size(209, 17)
        Me._optTypeOrtho_2.TabIndex = 123
        Me._optTypeOrtho_2.TabStop = True
        Me._optTypeOrtho_2.Text = "  95% §10.1 Skarð i vör eða gómi"
        Me._optTypeOrtho_2.UseVisualStyleBackColor = False
        '
        '_optTypeOrtho_3
        '
        Me._optTypeOrtho_3.BackColor = System.Drawing.Color.Transparent
        Me._optTypeOrtho_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTypeOrtho_3.Enabled = False
        Me._optTypeOrtho_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optTypeOrtho_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTypeOrtho.SetIndex(Me._optTypeOrtho_3, CType(3, Short))
        Me._optTypeOrtho_3.Location = New System.Drawing.Point(5, 250)
        Me._optTypeOrtho_3.Name = "_optTypeOrtho_3"
        Me._optTypeOrtho_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTypeOrtho_3.Size = New System.Drawing.Size(209, 17)
        Me._optTypeOrtho_3.TabIndex = 124
        Me._optTypeOrtho_3.TabStop = True
        Me._optTypeOrtho_3.Text = "  95% §10.2 Meðfædd vöntun"
        Me._optTypeOrtho_3.UseVisualStyleBackColor = False
        '
        '_optTypeOrtho_4
        '
        Me._optTypeOrtho_4.BackColor = System.Drawing.Color.Transparent
        Me._optTypeOrtho_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTypeOrtho_4.Enabled = False
        Me._optTypeOrtho_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optTypeOrtho_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTypeOrtho.SetIndex(Me._optTypeOrtho_4, CType(4, Short))
        Me._optTypeOrtho_4.Location = New System.Drawing.Point(5, 266)
        Me._optTypeOrtho_4.Name = "_optTypeOrtho_4"
        Me._optTypeOrtho_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTypeOrtho_4.Size = New System.Drawing.Size(209, 17)
        Me._optTypeOrtho_4.TabIndex = 125
        Me._optTypeOrtho_4.TabStop = True
        Me._optTypeOrtho_4.Text = "  95% §10.3 Önnur alvarleg tilvik"
        Me._optTypeOrtho_4.UseVisualStyleBackColor = False
        '
        '_optType_1
        '
        Me._optType_1.BackColor = System.Drawing.Color.Transparent
        Me._optType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_1.Enabled = False
        Me._optType_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_1, CType(1, Short))
        Me._optType_1.Location = New System.Drawing.Point(5, 19)
        Me._optType_1.Name = "_optType_1"
        Me._optType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_1.Size = New System.Drawing.Size(209, 17)
        Me._optType_1.TabIndex = 109
        Me._optType_1.TabStop = True
        Me._optType_1.Text = "  75%   §2 Barn"
        Me._optType_1.UseVisualStyleBackColor = False
        '
        'Line13
        '
        Me.Line13.Location = New System.Drawing.Point(121, 196)
        Me.Line13.Name = "Line13"
        Me.Line13.Size = New System.Drawing.Size(8, 1)
        Me.Line13.TabIndex = 121
        Me.Line13.Visible = False
        '
        '_optType_2
        '
        Me._optType_2.BackColor = System.Drawing.Color.Transparent
        Me._optType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_2.Enabled = False
        Me._optType_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_2, CType(2, Short))
        Me._optType_2.Location = New System.Drawing.Point(5, 35)
        Me._optType_2.Name = "_optType_2"
        Me._optType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_2.Size = New System.Drawing.Size(209, 17)
        Me._optType_2.TabIndex = 113
        Me._optType_2.TabStop = True
        Me._optType_2.Text = "  90%   §8 Barn m. ummönnarbætur"
        Me._optType_2.UseVisualStyleBackColor = False
        '
        '_optType_3
        '
        Me._optType_3.BackColor = System.Drawing.Color.Transparent
        Me._optType_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_3.Enabled = False
        Me._optType_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_3, CType(3, Short))
        Me._optType_3.Location = New System.Drawing.Point(5, 51)
        Me._optType_3.Name = "_optType_3"
        Me._optType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_3.Size = New System.Drawing.Size(209, 17)
        Me._optType_3.TabIndex = 114
        Me._optType_3.TabStop = True
        Me._optType_3.Text = "  90%   §8 Sjuklingur á sambýli"
        Me._optType_3.UseVisualStyleBackColor = False
        '
        '_optType_4
        '
        Me._optType_4.BackColor = System.Drawing.Color.Transparent
        Me._optType_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_4.Enabled = False
        Me._optType_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_4, CType(4, Short))
        Me._optType_4.Location = New System.Drawing.Point(5, 67)
        Me._optType_4.Name = "_optType_4"
        Me._optType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_4.Size = New System.Drawing.Size(209, 17)
        Me._optType_4.TabIndex = 117
        Me._optType_4.TabStop = True
        Me._optType_4.Text = "  50%   §2 Örorkulífeyrisþegi"
        Me._optType_4.UseVisualStyleBackColor = False
        '
        '_optType_5
        '
        Me._optType_5.BackColor = System.Drawing.Color.Transparent
        Me._optType_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_5.Enabled = False
        Me._optType_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_5, CType(5, Short))
        Me._optType_5.Location = New System.Drawing.Point(5, 83)
        Me._optType_5.Name = "_optType_5"
        Me._optType_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_5.Size = New System.Drawing.Size(209, 17)
        Me._optType_5.TabIndex = 118
        Me._optType_5.TabStop = True
        Me._optType_5.Text = "  50%   §2 Ellilifeyrisþegi"
        Me._optType_5.UseVisualStyleBackColor = False
        '
        '_optType_6
        '
        Me._optType_6.BackColor = System.Drawing.Color.Transparent
        Me._optType_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_6.Enabled = False
        Me._optType_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_6, CType(6, Short))
        Me._optType_6.Location = New System.Drawing.Point(5, 99)
        Me._optType_6.Name = "_optType_6"
        Me._optType_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_6.Size = New System.Drawing.Size(209, 17)
        Me._optType_6.TabIndex = 115
        Me._optType_6.TabStop = True
        Me._optType_6.Text = "  75%   §2 Örorkulíf. með tr.bætur"
        Me._optType_6.UseVisualStyleBackColor = False
        '
        '_optType_8
        '
        Me._optType_8.BackColor = System.Drawing.Color.Transparent
        Me._optType_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_8.Enabled = False
        Me._optType_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_8, CType(8, Short))
        Me._optType_8.Location = New System.Drawing.Point(5, 131)
        Me._optType_8.Name = "_optType_8"
        Me._optType_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_8.Size = New System.Drawing.Size(209, 17)
        Me._optType_8.TabIndex = 119
        Me._optType_8.TabStop = True
        Me._optType_8.Text = "100%   §2 Örorkulíf. á stofnun"
        Me._optType_8.UseVisualStyleBackColor = False
        '
        '_optType_7
        '
        Me._optType_7.BackColor = System.Drawing.Color.Transparent
        Me._optType_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_7.Enabled = False
        Me._optType_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_7, CType(7, Short))
        Me._optType_7.Location = New System.Drawing.Point(5, 115)
        Me._optType_7.Name = "_optType_7"
        Me._optType_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_7.Size = New System.Drawing.Size(209, 17)
        Me._optType_7.TabIndex = 116
        Me._optType_7.TabStop = True
        Me._optType_7.Text = "  75%   §2 Ellilíf. með tr.bætur"
        Me._optType_7.UseVisualStyleBackColor = False
        '
        '_optType_9
        '
        Me._optType_9.BackColor = System.Drawing.Color.Transparent
        Me._optType_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_9.Enabled = False
        Me._optType_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_9, CType(9, Short))
        Me._optType_9.Location = New System.Drawing.Point(5, 147)
        Me._optType_9.Name = "_optType_9"
        Me._optType_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_9.Size = New System.Drawing.Size(209, 17)
        Me._optType_9.TabIndex = 120
        Me._optType_9.TabStop = True
        Me._optType_9.Text = "100%   §2 Ellilíf. á stofnun"
        Me._optType_9.UseVisualStyleBackColor = False
        '
        '_optType_11
        '
        Me._optType_11.BackColor = System.Drawing.Color.Transparent
        Me._optType_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_11.Enabled = False
        Me._optType_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_11, CType(11, Short))
        Me._optType_11.Location = New System.Drawing.Point(5, 179)
        Me._optType_11.Name = "_optType_11"
        Me._optType_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_11.Size = New System.Drawing.Size(209, 17)
        Me._optType_11.TabIndex = 110
        Me._optType_11.TabStop = True
        Me._optType_11.Text = "  80%   §9 Fæðingargalla eða sjúkd."
        Me._optType_11.UseVisualStyleBackColor = False
        '
        '_optType_12
        '
        Me._optType_12.BackColor = System.Drawing.Color.Transparent
        Me._optType_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_12.Enabled = False
        Me._optType_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_12, CType(12, Short))
        Me._optType_12.Location = New System.Drawing.Point(5, 195)
        Me._optType_12.Name = "_optType_12"
        Me._optType_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_12.Size = New System.Drawing.Size(209, 17)
        Me._optType_12.TabIndex = 111
        Me._optType_12.TabStop = True
        Me._optType_12.Text = "  80% §12 Slysaatburðar"
        Me._optType_12.UseVisualStyleBackColor = False
        '
        '_optType_10
        '
        Me._optType_10.BackColor = System.Drawing.Color.Transparent
        Me._optType_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_10.Enabled = False
        Me._optType_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optType_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optType.SetIndex(Me._optType_10, CType(10, Short))
        Me._optType_10.Location = New System.Drawing.Point(5, 163)
        Me._optType_10.Name = "_optType_10"
        Me._optType_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optType_10.Size = New System.Drawing.Size(209, 17)
        Me._optType_10.TabIndex = 112
        Me._optType_10.TabStop = True
        Me._optType_10.Text = "100%   §6 Ónæmisb. meðf. eða sjúkd."
        Me._optType_10.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdPrint, OPUS.Main.Entity.TrygdeSoknad)
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.HasAccess = True
        Me.cmdPrint.Location = New System.Drawing.Point(524, 621)
        Me.cmdPrint.Name = "cmdPrint"
        Me.PermissionProvider.SetPermission(Me.cmdPrint, OPUS.Main.Permission.Edit)
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 54
        Me.cmdPrint.Text = "&Prenta"
        Me.cmdPrint.UseVisualStyleBackColor = False
        Me.cmdPrint.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdOK, OPUS.Main.Entity.TrygdeSoknad)
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.HasAccess = True
        Me.cmdOK.Location = New System.Drawing.Point(608, 621)
        Me.cmdOK.Name = "cmdOK"
        Me.PermissionProvider.SetPermission(Me.cmdOK, OPUS.Main.Permission.Edit)
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 55
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.PermissionProvider.SetEntity(Me.cmdCancel, OPUS.Main.Entity.TrygdeSoknad)
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.HasAccess = True
        Me.cmdCancel.Location = New System.Drawing.Point(692, 621)
        Me.cmdCancel.Name = "cmdCancel"
        Me.PermissionProvider.SetPermission(Me.cmdCancel, OPUS.Main.Permission.Edit)
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 56
        Me.cmdCancel.Text = "&Lóka"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'Frame6
        '
        Me.Frame6.Controls.Add(Me.Picture3)
        Me.Frame6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(8, 100)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(205, 57)
        Me.Frame6.TabIndex = 92
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "Status behandling"
        Me.Frame6.Visible = False
        '
        'Picture3
        '
        Me.Picture3.BackColor = System.Drawing.Color.Transparent
        Me.Picture3.Controls.Add(Me._optPlanlagtUtfort_1)
        Me.Picture3.Controls.Add(Me._optPlanlagtUtfort_0)
        Me.Picture3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Picture3.Location = New System.Drawing.Point(8, 16)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture3.Size = New System.Drawing.Size(141, 33)
        Me.Picture3.TabIndex = 93
        Me.Picture3.TabStop = True
        '
        '_optPlanlagtUtfort_1
        '
        Me._optPlanlagtUtfort_1.BackColor = System.Drawing.Color.Transparent
        Me._optPlanlagtUtfort_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPlanlagtUtfort_1.Enabled = False
        Me._optPlanlagtUtfort_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optPlanlagtUtfort_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPlanlagtUtfort.SetIndex(Me._optPlanlagtUtfort_1, CType(1, Short))
        Me._optPlanlagtUtfort_1.Location = New System.Drawing.Point(0, 16)
        Me._optPlanlagtUtfort_1.Name = "_optPlanlagtUtfort_1"
        Me._optPlanlagtUtfort_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPlanlagtUtfort_1.Size = New System.Drawing.Size(141, 15)
        Me._optPlanlagtUtfort_1.TabIndex = 16
        Me._optPlanlagtUtfort_1.TabStop = True
        Me._optPlanlagtUtfort_1.Text = "Utført"
        Me._optPlanlagtUtfort_1.UseVisualStyleBackColor = False
        '
        '_optPlanlagtUtfort_0
        '
        Me._optPlanlagtUtfort_0.BackColor = System.Drawing.Color.Transparent
        Me._optPlanlagtUtfort_0.Checked = True
        Me._optPlanlagtUtfort_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPlanlagtUtfort_0.Enabled = False
        Me._optPlanlagtUtfort_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optPlanlagtUtfort_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPlanlagtUtfort.SetIndex(Me._optPlanlagtUtfort_0, CType(0, Short))
        Me._optPlanlagtUtfort_0.Location = New System.Drawing.Point(0, 0)
        Me._optPlanlagtUtfort_0.Name = "_optPlanlagtUtfort_0"
        Me._optPlanlagtUtfort_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPlanlagtUtfort_0.Size = New System.Drawing.Size(141, 15)
        Me._optPlanlagtUtfort_0.TabIndex = 15
        Me._optPlanlagtUtfort_0.TabStop = True
        Me._optPlanlagtUtfort_0.Text = "Planlagt"
        Me._optPlanlagtUtfort_0.UseVisualStyleBackColor = False
        '
        'lblPasPersNr
        '
        Me.lblPasPersNr.AutoSize = True
        Me.lblPasPersNr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasPersNr.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasPersNr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPasPersNr.Location = New System.Drawing.Point(523, 16)
        Me.lblPasPersNr.Name = "lblPasPersNr"
        Me.lblPasPersNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasPersNr.Size = New System.Drawing.Size(51, 14)
        Me.lblPasPersNr.TabIndex = 65
        Me.lblPasPersNr.Text = "Personnr"
        Me.lblPasPersNr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPasPersNrTxt
        '
        Me.lblPasPersNrTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPasPersNrTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasPersNrTxt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasPersNrTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPasPersNrTxt.Location = New System.Drawing.Point(520, 28)
        Me.lblPasPersNrTxt.Name = "lblPasPersNrTxt"
        Me.lblPasPersNrTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasPersNrTxt.Size = New System.Drawing.Size(124, 19)
        Me.lblPasPersNrTxt.TabIndex = 64
        '
        'lblPasKommuneTxt
        '
        Me.lblPasKommuneTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPasKommuneTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasKommuneTxt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasKommuneTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPasKommuneTxt.Location = New System.Drawing.Point(520, 60)
        Me.lblPasKommuneTxt.Name = "lblPasKommuneTxt"
        Me.lblPasKommuneTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasKommuneTxt.Size = New System.Drawing.Size(124, 19)
        Me.lblPasKommuneTxt.TabIndex = 63
        '
        'lblPasAdresseTxt
        '
        Me.lblPasAdresseTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPasAdresseTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasAdresseTxt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasAdresseTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPasAdresseTxt.Location = New System.Drawing.Point(234, 60)
        Me.lblPasAdresseTxt.Name = "lblPasAdresseTxt"
        Me.lblPasAdresseTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasAdresseTxt.Size = New System.Drawing.Size(282, 19)
        Me.lblPasAdresseTxt.TabIndex = 62
        '
        'lblPasNavnTxt
        '
        Me.lblPasNavnTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPasNavnTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasNavnTxt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasNavnTxt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPasNavnTxt.Location = New System.Drawing.Point(234, 28)
        Me.lblPasNavnTxt.Name = "lblPasNavnTxt"
        Me.lblPasNavnTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasNavnTxt.Size = New System.Drawing.Size(282, 19)
        Me.lblPasNavnTxt.TabIndex = 61
        '
        'lblPasNavn
        '
        Me.lblPasNavn.AutoSize = True
        Me.lblPasNavn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasNavn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasNavn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPasNavn.Location = New System.Drawing.Point(237, 16)
        Me.lblPasNavn.Name = "lblPasNavn"
        Me.lblPasNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasNavn.Size = New System.Drawing.Size(32, 14)
        Me.lblPasNavn.TabIndex = 60
        Me.lblPasNavn.Text = "Navn"
        Me.lblPasNavn.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPasKommune
        '
        Me.lblPasKommune.AutoSize = True
        Me.lblPasKommune.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasKommune.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasKommune.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPasKommune.Location = New System.Drawing.Point(520, 48)
        Me.lblPasKommune.Name = "lblPasKommune"
        Me.lblPasKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasKommune.Size = New System.Drawing.Size(65, 14)
        Me.lblPasKommune.TabIndex = 59
        Me.lblPasKommune.Text = "Bokommune"
        Me.lblPasKommune.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPasAddresse
        '
        Me.lblPasAddresse.AutoSize = True
        Me.lblPasAddresse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPasAddresse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasAddresse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPasAddresse.Location = New System.Drawing.Point(231, 48)
        Me.lblPasAddresse.Name = "lblPasAddresse"
        Me.lblPasAddresse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPasAddresse.Size = New System.Drawing.Size(49, 14)
        Me.lblPasAddresse.TabIndex = 58
        Me.lblPasAddresse.Text = "Adresse"
        Me.lblPasAddresse.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Frame18
        '
        Me.Frame18.Controls.Add(Me.cboSkjemaType)
        Me.Frame18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame18.Location = New System.Drawing.Point(452, 239)
        Me.Frame18.Name = "Frame18"
        Me.Frame18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame18.Size = New System.Drawing.Size(205, 38)
        Me.Frame18.TabIndex = 101
        Me.Frame18.TabStop = False
        Me.Frame18.Text = "Umsókn"
        '
        'cboSkjemaType
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboSkjemaType, True)
        Me.cboSkjemaType.BackColor = System.Drawing.SystemColors.Window
        Me.cboSkjemaType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSkjemaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSkjemaType.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.cboSkjemaType, OPUS.UI.General.FieldType.TextBox)
        Me.cboSkjemaType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSkjemaType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSkjemaType.Location = New System.Drawing.Point(7, 13)
        Me.ErrorProvider.SetMaxSize(Me.cboSkjemaType, 0)
        Me.ErrorProvider.SetMinSize(Me.cboSkjemaType, 0)
        Me.cboSkjemaType.Name = "cboSkjemaType"
        Me.cboSkjemaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSkjemaType.Size = New System.Drawing.Size(193, 22)
        Me.cboSkjemaType.TabIndex = 12
        '
        'frmIsTrygdSoknad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(781, 651)
        Me.Controls.Add(Me.Frame18)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.Frame0)
        Me.Controls.Add(Me.chkPasientSamtykke)
        Me.Controls.Add(Me.Frame17)
        Me.Controls.Add(Me.Frame5)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Frame6)
        Me.Controls.Add(Me.SSTab2)
        Me.Controls.Add(Me.lblPasKommuneTxt)
        Me.Controls.Add(Me.lblPasAdresseTxt)
        Me.Controls.Add(Me.lblPasNavnTxt)
        Me.Controls.Add(Me.lblPasKommune)
        Me.Controls.Add(Me.lblPasAddresse)
        Me.Controls.Add(Me.lblPasPersNr)
        Me.Controls.Add(Me.lblPasNavn)
        Me.Controls.Add(Me.lblPasPersNrTxt)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(55, 99)
        Me.Name = "frmIsTrygdSoknad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Umsókn TR"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame17.ResumeLayout(False)
        Me.Frame17.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.SSTab2.ResumeLayout(False)
        Me._SSTab2_TabPage0.ResumeLayout(False)
        Me.Frame10.ResumeLayout(False)
        Me.Frame10.PerformLayout()
        Me._SSTab2_TabPage1.ResumeLayout(False)
        Me.Frame11.ResumeLayout(False)
        Me.Frame11.PerformLayout()
        Me._SSTab2_TabPage2.ResumeLayout(False)
        Me.Frame12.ResumeLayout(False)
        Me.Frame12.PerformLayout()
        Me._SSTab2_TabPage3.ResumeLayout(False)
        Me.Frame13.ResumeLayout(False)
        Me.Frame13.PerformLayout()
        Me._SSTab2_TabPage4.ResumeLayout(False)
        Me.SSTab3.ResumeLayout(False)
        Me._SSTab3_TabPage0.ResumeLayout(False)
        Me.Frame7.ResumeLayout(False)
        Me.Frame7.PerformLayout()
        Me._SSTab3_TabPage1.ResumeLayout(False)
        Me.Frame8.ResumeLayout(False)
        Me.Frame8.PerformLayout()
        Me._SSTab3_TabPage2.ResumeLayout(False)
        Me.Frame9.ResumeLayout(False)
        Me.Frame9.PerformLayout()
        Me._SSTab3_TabPage3.ResumeLayout(False)
        Me.Frame15.ResumeLayout(False)
        Me.Frame15.PerformLayout()
        Me._SSTab3_TabPage4.ResumeLayout(False)
        Me.Frame16.ResumeLayout(False)
        Me.Frame16.PerformLayout()
        Me._SSTab3_TabPage5.ResumeLayout(False)
        Me.Frame19.ResumeLayout(False)
        Me.Frame19.PerformLayout()
        Me._SSTab2_TabPage5.ResumeLayout(False)
        Me.Frame14.ResumeLayout(False)
        Me.Frame14.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame0.ResumeLayout(False)
        Me.Frame6.ResumeLayout(False)
        Me.Picture3.ResumeLayout(False)
        CType(Me.chkFrikort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkVedlegg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optPlanlagtUtfort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optTypeOrtho, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame18.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region 
End Class
