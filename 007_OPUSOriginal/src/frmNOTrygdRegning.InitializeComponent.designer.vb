Partial Friend Class frmNOTrygdRegning
    Inherits OPUS.UI.General.frmBase

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New OPUS.UI.General.OpusGroupBox
        Me.cboEgenandelDato = New OPUS.UI.General.OpusDateTimePickerNullable
        Me.lblEgenandelDato = New OPUS.UI.General.OpusLabel
        Me.txtForrigeTannlege = New OPUS.UI.General.OpusTextBox
        Me.cmdForrigeTannlege = New OPUS.UI.General.OpusButton
        Me.txtTidlKommune = New OPUS.UI.General.OpusTextBox
        Me.cmdTidlKommune = New OPUS.UI.General.OpusButton
        Me.chkNyPasient = New OPUS.UI.General.OpusCheckBox
        Me.cmdGetICD10 = New OPUS.UI.General.OpusButton
        Me.txtICD10 = New OPUS.UI.General.OpusTextBox
        Me.txtDiagnose = New OPUS.UI.General.OpusTextBox
        Me.txtEgenandelTK = New OPUS.UI.General.OpusTextBox
        Me.cmdGetEgenandelTK = New OPUS.UI.General.OpusButton
        Me.lblForrigeTannlege = New OPUS.UI.General.OpusLabel
        Me.lblICD10 = New OPUS.UI.General.OpusLabel
        Me.lblTidlKommune = New OPUS.UI.General.OpusLabel
        Me.Line4 = New OPUS.UI.General.OpusLabel
        Me.Line12 = New OPUS.UI.General.OpusLabel
        Me.lblDiagnose = New OPUS.UI.General.OpusLabel
        Me.lblEgenandelTK = New OPUS.UI.General.OpusLabel
        Me.Line15 = New OPUS.UI.General.OpusLabel
        Me.Frame4 = New OPUS.UI.General.OpusGroupBox
        Me.txtAnbefaltBeløpTilleggssøknad = New OPUS.UI.General.OpusTextBox
        Me.txtAnbefaltBeløpTilsagn = New OPUS.UI.General.OpusTextBox
        Me.cboDatoVedtakTilsagn = New OPUS.UI.General.OpusDateTimePickerNullable
        Me.cboDatoVedtakTilleggssøknad = New OPUS.UI.General.OpusDateTimePickerNullable
        Me.Line11 = New OPUS.UI.General.OpusLabel
        Me.Label4 = New OPUS.UI.General.OpusLabel
        Me.Line10 = New OPUS.UI.General.OpusLabel
        Me.Label3 = New OPUS.UI.General.OpusLabel
        Me.Label2 = New OPUS.UI.General.OpusLabel
        Me.Line5 = New OPUS.UI.General.OpusLabel
        Me.Line3 = New OPUS.UI.General.OpusLabel
        Me.Label1 = New OPUS.UI.General.OpusLabel
        Me.chkVedtakTilsagn = New OPUS.UI.General.OpusCheckBox
        Me.chkTilleggssøknad = New OPUS.UI.General.OpusCheckBox
        Me.cmdCancel = New OPUS.UI.General.OpusButton
        Me.cmdOK = New OPUS.UI.General.OpusButton
        Me.cmdPrint = New OPUS.UI.General.OpusButton
        Me.Frame3 = New OPUS.UI.General.OpusGroupBox
        Me._optType_15 = New OPUS.UI.General.OpusRadioButton
        Me._optType_14 = New OPUS.UI.General.OpusRadioButton
        Me._optType_1 = New OPUS.UI.General.OpusRadioButton
        Me.Line13 = New OPUS.UI.General.OpusLabel
        Me._chkFrikort_10 = New OPUS.UI.General.OpusCheckBox
        Me._optType_13 = New OPUS.UI.General.OpusRadioButton
        Me.lstDekningsgrad = New OPUS.UI.General.OpusListBox
        Me._optType_2 = New OPUS.UI.General.OpusRadioButton
        Me._optType_3 = New OPUS.UI.General.OpusRadioButton
        Me._optType_4 = New OPUS.UI.General.OpusRadioButton
        Me._optType_5 = New OPUS.UI.General.OpusRadioButton
        Me._optType_6 = New OPUS.UI.General.OpusRadioButton
        Me._optType_8 = New OPUS.UI.General.OpusRadioButton
        Me._optType_7 = New OPUS.UI.General.OpusRadioButton
        Me._chkFrikort_1 = New OPUS.UI.General.OpusCheckBox
        Me._optType_9 = New OPUS.UI.General.OpusRadioButton
        Me._optType_11 = New OPUS.UI.General.OpusRadioButton
        Me._optType_12 = New OPUS.UI.General.OpusRadioButton
        Me._chkFrikort_11 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort_12 = New OPUS.UI.General.OpusCheckBox
        Me._optType_10 = New OPUS.UI.General.OpusRadioButton
        Me._chkFrikort_9 = New OPUS.UI.General.OpusCheckBox
        Me.lblDekningsgrad = New OPUS.UI.General.OpusLabel
        Me.Frame5 = New OPUS.UI.General.OpusGroupBox
        Me.txtRules = New OPUS.UI.General.OpusTextBox
        Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.txtSum2 = New OPUS.UI.General.OpusTextBox
        Me.lstDato = New OPUS.UI.General.OpusListBox
        Me.txtSum3 = New OPUS.UI.General.OpusTextBox
        Me.txtSum4 = New OPUS.UI.General.OpusTextBox
        Me.lblLinjer = New OPUS.UI.General.OpusLabel
        Me.lblSum2 = New OPUS.UI.General.OpusLabel
        Me.lblSum3 = New OPUS.UI.General.OpusLabel
        Me.lblSum4 = New OPUS.UI.General.OpusLabel
        Me.Frame6 = New OPUS.UI.General.OpusGroupBox
        Me.chkTimeMedEnSekretær = New OPUS.UI.General.OpusCheckBox
        Me.chkTimeMedEkstraSekretær = New OPUS.UI.General.OpusCheckBox
        Me.Line7 = New OPUS.UI.General.OpusLabel
        Me.Line6 = New OPUS.UI.General.OpusLabel
        Me.Frame2 = New OPUS.UI.General.OpusGroupBox
        Me.cboBehForm = New OPUS.UI.General.OpusComboBox
        Me.txtSykdomslistepunkt = New OPUS.UI.General.OpusTextBox
        Me.lblSykdomslistepunkt = New OPUS.UI.General.OpusLabel
        Me.lblBehForm = New OPUS.UI.General.OpusLabel
        Me.chkSluttOppgjor = New OPUS.UI.General.OpusCheckBox
        Me.txtBeløpTidligereFakturert = New OPUS.UI.General.OpusTextBox
        Me.chkDeloppgjør = New OPUS.UI.General.OpusCheckBox
        Me.txtDeloppgjørNummer = New OPUS.UI.General.OpusTextBox
        Me.cboDatoForrigeDeloppgjør = New OPUS.UI.General.OpusDateTimePickerNullable
        Me.Line9 = New OPUS.UI.General.OpusLabel
        Me.Line8 = New OPUS.UI.General.OpusLabel
        Me.Line2 = New OPUS.UI.General.OpusLabel
        Me.Line1 = New OPUS.UI.General.OpusLabel
        Me.lblOppgjørNr = New OPUS.UI.General.OpusLabel
        Me.lblFakturaForrigeDeloppgjør = New OPUS.UI.General.OpusLabel
        Me.lblTidligereFakturert = New OPUS.UI.General.OpusLabel
        Me.lblPasAddresse = New OPUS.UI.General.OpusLabel
        Me.lblPasKommune = New OPUS.UI.General.OpusLabel
        Me.lblPasNavn = New OPUS.UI.General.OpusLabel
        Me.lblPasNavnTxt = New OPUS.UI.General.OpusLabel
        Me.lblPasAdresseTxt = New OPUS.UI.General.OpusLabel
        Me.lblPasKommuneTxt = New OPUS.UI.General.OpusLabel
        Me.lblPasPersNrTxt = New OPUS.UI.General.OpusLabel
        Me.lblPasPersNr = New OPUS.UI.General.OpusLabel
        Me.chkFrikort = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.optType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Frame7 = New OPUS.UI.General.OpusGroupBox
        Me._optType08_26 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_28 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_29 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_25 = New OPUS.UI.General.OpusRadioButton
        Me.lstDekningsgrad08F = New OPUS.UI.General.OpusListBox
        Me.lstDekningsgrad08 = New OPUS.UI.General.OpusListBox
        Me._chkFrikort08_24 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_22 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_21 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_20 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_19 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_18 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_16 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_9 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_11 = New OPUS.UI.General.OpusCheckBox
        Me._chkFrikort08_12 = New OPUS.UI.General.OpusCheckBox
        Me._optType08_16 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_24 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_23 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_22 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_5 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_4 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_21 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_20 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_19 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_7 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_18 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_9 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_11 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_12 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_14 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_15 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_17 = New OPUS.UI.General.OpusRadioButton
        Me._optType08_3 = New OPUS.UI.General.OpusRadioButton
        Me.chkFrikort08 = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.optType08 = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Frame8 = New OPUS.UI.General.OpusGroupBox
        Me.dtpHenvisningsDato = New OPUS.UI.General.OpusDateTimePickerNullable
        Me.lblHenvisningsDato = New OPUS.UI.General.OpusLabel
        Me.btnGetDentalHygenistHpr = New OPUS.UI.General.OpusButton
        Me.btGetSpecialistHpr = New OPUS.UI.General.OpusButton
        Me.btnGetDentistHpr = New OPUS.UI.General.OpusButton
        Me.txtHPR = New OPUS.UI.General.OpusTextBox
        Me.OpusLabel2 = New OPUS.UI.General.OpusLabel
        Me._optRettighet_1 = New OPUS.UI.General.OpusRadioButton
        Me._optRettighet_0 = New OPUS.UI.General.OpusRadioButton
        Me.OpusLabel1 = New OPUS.UI.General.OpusLabel
        Me.optRettighet = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.Frame9 = New OPUS.UI.General.OpusGroupBox
        Me._optDirekteGiro_1 = New OPUS.UI.General.OpusRadioButton
        Me._optDirekteGiro_0 = New OPUS.UI.General.OpusRadioButton
        Me.OpusLabel3 = New OPUS.UI.General.OpusLabel
        Me.optDirekteGiro = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.frameYrke = New OPUS.UI.General.OpusGroupBox
        Me.OpusLabel5 = New OPUS.UI.General.OpusLabel
        Me.cboYrkeVedtakDato = New OPUS.UI.General.OpusDateTimePickerNullable
        Me.txtYrkeTenner = New OPUS.UI.General.OpusTextBox
        Me.OpusLabel4 = New OPUS.UI.General.OpusLabel
        Me.gbMerknad = New OPUS.UI.General.OpusGroupBox
        Me.txtMerknad = New OPUS.UI.General.OpusTextBox
        Me.lblGeneralMsgForm = New OPUS.UI.General.OpusLabel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame5.SuspendLayout()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame6.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.chkFrikort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame7.SuspendLayout()
        CType(Me.chkFrikort08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optType08, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame8.SuspendLayout()
        CType(Me.optRettighet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame9.SuspendLayout()
        CType(Me.optDirekteGiro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frameYrke.SuspendLayout()
        Me.gbMerknad.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cboEgenandelDato)
        Me.Frame1.Controls.Add(Me.lblEgenandelDato)
        Me.Frame1.Controls.Add(Me.txtForrigeTannlege)
        Me.Frame1.Controls.Add(Me.cmdForrigeTannlege)
        Me.Frame1.Controls.Add(Me.txtTidlKommune)
        Me.Frame1.Controls.Add(Me.cmdTidlKommune)
        Me.Frame1.Controls.Add(Me.chkNyPasient)
        Me.Frame1.Controls.Add(Me.cmdGetICD10)
        Me.Frame1.Controls.Add(Me.txtICD10)
        Me.Frame1.Controls.Add(Me.txtDiagnose)
        Me.Frame1.Controls.Add(Me.txtEgenandelTK)
        Me.Frame1.Controls.Add(Me.cmdGetEgenandelTK)
        Me.Frame1.Controls.Add(Me.lblForrigeTannlege)
        Me.Frame1.Controls.Add(Me.lblICD10)
        Me.Frame1.Controls.Add(Me.lblTidlKommune)
        Me.Frame1.Controls.Add(Me.Line4)
        Me.Frame1.Controls.Add(Me.Line12)
        Me.Frame1.Controls.Add(Me.lblDiagnose)
        Me.Frame1.Controls.Add(Me.lblEgenandelTK)
        Me.Frame1.Controls.Add(Me.Line15)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(325, 24)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(570, 127)
        Me.Frame1.TabIndex = 53
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Pasient"
        '
        'cboEgenandelDato
        '
        Me.cboEgenandelDato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEgenandelDato.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.cboEgenandelDato.Location = New System.Drawing.Point(8, 98)
        Me.cboEgenandelDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboEgenandelDato.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboEgenandelDato.Name = "cboEgenandelDato"
        Me.cboEgenandelDato.Size = New System.Drawing.Size(86, 23)
        Me.cboEgenandelDato.TabIndex = 98
        Me.cboEgenandelDato.Value = New Date(2006, 10, 27, 15, 36, 25, 684)
        '
        'lblEgenandelDato
        '
        Me.lblEgenandelDato.AutoSize = True
        Me.lblEgenandelDato.BorderColor = System.Drawing.Color.Black
        Me.lblEgenandelDato.BorderWidth = 1
        Me.lblEgenandelDato.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEgenandelDato.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEgenandelDato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEgenandelDato.Location = New System.Drawing.Point(8, 84)
        Me.lblEgenandelDato.Name = "lblEgenandelDato"
        Me.lblEgenandelDato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEgenandelDato.Size = New System.Drawing.Size(78, 16)
        Me.lblEgenandelDato.TabIndex = 109
        Me.lblEgenandelDato.Text = "Dato frikort"
        Me.lblEgenandelDato.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblEgenandelDato.Visible = False
        '
        'txtForrigeTannlege
        '
        Me.txtForrigeTannlege.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtForrigeTannlege, True)
        Me.txtForrigeTannlege.BackColor = System.Drawing.SystemColors.Window
        Me.txtForrigeTannlege.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtForrigeTannlege, OPUS.UI.General.FieldType.Normal)
        Me.txtForrigeTannlege.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtForrigeTannlege.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtForrigeTannlege.Location = New System.Drawing.Point(220, 23)
        Me.txtForrigeTannlege.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtForrigeTannlege, 0)
        Me.ErrorProvider.SetMinSize(Me.txtForrigeTannlege, 0)
        Me.txtForrigeTannlege.Name = "txtForrigeTannlege"
        Me.txtForrigeTannlege.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtForrigeTannlege.Size = New System.Drawing.Size(249, 23)
        Me.txtForrigeTannlege.TabIndex = 91
        '
        'cmdForrigeTannlege
        '
        Me.cmdForrigeTannlege.BackColor = System.Drawing.Color.Transparent
        Me.cmdForrigeTannlege.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdForrigeTannlege.DockingControl = Nothing
        Me.cmdForrigeTannlege.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdForrigeTannlege.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdForrigeTannlege.Location = New System.Drawing.Point(469, 22)
        Me.cmdForrigeTannlege.Name = "cmdForrigeTannlege"
        Me.cmdForrigeTannlege.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdForrigeTannlege.Size = New System.Drawing.Size(22, 22)
        Me.cmdForrigeTannlege.TabIndex = 92
        Me.cmdForrigeTannlege.Text = "..."
        Me.cmdForrigeTannlege.UseVisualStyleBackColor = False
        '
        'txtTidlKommune
        '
        Me.txtTidlKommune.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtTidlKommune, True)
        Me.txtTidlKommune.BackColor = System.Drawing.SystemColors.Window
        Me.txtTidlKommune.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtTidlKommune, OPUS.UI.General.FieldType.Normal)
        Me.txtTidlKommune.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTidlKommune.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTidlKommune.Location = New System.Drawing.Point(60, 23)
        Me.txtTidlKommune.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtTidlKommune, 0)
        Me.ErrorProvider.SetMinSize(Me.txtTidlKommune, 0)
        Me.txtTidlKommune.Name = "txtTidlKommune"
        Me.txtTidlKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTidlKommune.Size = New System.Drawing.Size(124, 23)
        Me.txtTidlKommune.TabIndex = 89
        '
        'cmdTidlKommune
        '
        Me.cmdTidlKommune.BackColor = System.Drawing.Color.Transparent
        Me.cmdTidlKommune.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTidlKommune.DockingControl = Nothing
        Me.cmdTidlKommune.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTidlKommune.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTidlKommune.Location = New System.Drawing.Point(184, 22)
        Me.cmdTidlKommune.Name = "cmdTidlKommune"
        Me.cmdTidlKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTidlKommune.Size = New System.Drawing.Size(22, 22)
        Me.cmdTidlKommune.TabIndex = 90
        Me.cmdTidlKommune.Text = "..."
        Me.cmdTidlKommune.UseVisualStyleBackColor = False
        '
        'chkNyPasient
        '
        Me.chkNyPasient.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNyPasient.DockingControl = Nothing
        Me.chkNyPasient.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNyPasient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNyPasient.Location = New System.Drawing.Point(8, 24)
        Me.chkNyPasient.Name = "chkNyPasient"
        Me.chkNyPasient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNyPasient.Size = New System.Drawing.Size(40, 19)
        Me.chkNyPasient.TabIndex = 88
        Me.chkNyPasient.Text = "Ny"
        Me.chkNyPasient.UseVisualStyleBackColor = False
        '
        'cmdGetICD10
        '
        Me.cmdGetICD10.BackColor = System.Drawing.Color.Transparent
        Me.cmdGetICD10.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetICD10.DockingControl = Nothing
        Me.cmdGetICD10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetICD10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetICD10.Location = New System.Drawing.Point(469, 60)
        Me.cmdGetICD10.Name = "cmdGetICD10"
        Me.cmdGetICD10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetICD10.Size = New System.Drawing.Size(22, 22)
        Me.cmdGetICD10.TabIndex = 95
        Me.cmdGetICD10.Text = "..."
        Me.cmdGetICD10.UseVisualStyleBackColor = False
        '
        'txtICD10
        '
        Me.txtICD10.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtICD10, True)
        Me.txtICD10.BackColor = System.Drawing.SystemColors.Window
        Me.txtICD10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtICD10, OPUS.UI.General.FieldType.Normal)
        Me.txtICD10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtICD10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtICD10.Location = New System.Drawing.Point(410, 61)
        Me.txtICD10.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtICD10, 0)
        Me.ErrorProvider.SetMinSize(Me.txtICD10, 0)
        Me.txtICD10.Name = "txtICD10"
        Me.txtICD10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtICD10.Size = New System.Drawing.Size(59, 23)
        Me.txtICD10.TabIndex = 94
        '
        'txtDiagnose
        '
        Me.txtDiagnose.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDiagnose, True)
        Me.txtDiagnose.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiagnose.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDiagnose, OPUS.UI.General.FieldType.Normal)
        Me.txtDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiagnose.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiagnose.Location = New System.Drawing.Point(8, 61)
        Me.txtDiagnose.MaxLength = 60
        Me.ErrorProvider.SetMaxSize(Me.txtDiagnose, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDiagnose, 0)
        Me.txtDiagnose.Name = "txtDiagnose"
        Me.txtDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiagnose.Size = New System.Drawing.Size(399, 23)
        Me.txtDiagnose.TabIndex = 93
        '
        'txtEgenandelTK
        '
        Me.txtEgenandelTK.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtEgenandelTK, True)
        Me.txtEgenandelTK.BackColor = System.Drawing.SystemColors.Window
        Me.txtEgenandelTK.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtEgenandelTK, OPUS.UI.General.FieldType.Normal)
        Me.txtEgenandelTK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEgenandelTK.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEgenandelTK.Location = New System.Drawing.Point(103, 98)
        Me.txtEgenandelTK.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtEgenandelTK, 0)
        Me.ErrorProvider.SetMinSize(Me.txtEgenandelTK, 0)
        Me.txtEgenandelTK.Name = "txtEgenandelTK"
        Me.txtEgenandelTK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEgenandelTK.Size = New System.Drawing.Size(366, 23)
        Me.txtEgenandelTK.TabIndex = 98
        Me.txtEgenandelTK.Visible = False
        '
        'cmdGetEgenandelTK
        '
        Me.cmdGetEgenandelTK.BackColor = System.Drawing.Color.Transparent
        Me.cmdGetEgenandelTK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGetEgenandelTK.DockingControl = Nothing
        Me.cmdGetEgenandelTK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGetEgenandelTK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGetEgenandelTK.Location = New System.Drawing.Point(469, 97)
        Me.cmdGetEgenandelTK.Name = "cmdGetEgenandelTK"
        Me.cmdGetEgenandelTK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGetEgenandelTK.Size = New System.Drawing.Size(22, 22)
        Me.cmdGetEgenandelTK.TabIndex = 99
        Me.cmdGetEgenandelTK.Text = "..."
        Me.cmdGetEgenandelTK.UseVisualStyleBackColor = False
        Me.cmdGetEgenandelTK.Visible = False
        '
        'lblForrigeTannlege
        '
        Me.lblForrigeTannlege.AutoSize = True
        Me.lblForrigeTannlege.BorderColor = System.Drawing.Color.Black
        Me.lblForrigeTannlege.BorderWidth = 1
        Me.lblForrigeTannlege.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblForrigeTannlege.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForrigeTannlege.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblForrigeTannlege.Location = New System.Drawing.Point(223, 10)
        Me.lblForrigeTannlege.Name = "lblForrigeTannlege"
        Me.lblForrigeTannlege.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblForrigeTannlege.Size = New System.Drawing.Size(199, 16)
        Me.lblForrigeTannlege.TabIndex = 100
        Me.lblForrigeTannlege.Text = "Forrige tannlege/kjeveortoped"
        '
        'lblICD10
        '
        Me.lblICD10.AutoSize = True
        Me.lblICD10.BorderColor = System.Drawing.Color.Black
        Me.lblICD10.BorderWidth = 1
        Me.lblICD10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblICD10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblICD10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblICD10.Location = New System.Drawing.Point(413, 47)
        Me.lblICD10.Name = "lblICD10"
        Me.lblICD10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblICD10.Size = New System.Drawing.Size(52, 16)
        Me.lblICD10.TabIndex = 104
        Me.lblICD10.Text = "ICD-10"
        Me.lblICD10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTidlKommune
        '
        Me.lblTidlKommune.AutoSize = True
        Me.lblTidlKommune.BorderColor = System.Drawing.Color.Black
        Me.lblTidlKommune.BorderWidth = 1
        Me.lblTidlKommune.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTidlKommune.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTidlKommune.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTidlKommune.Location = New System.Drawing.Point(63, 10)
        Me.lblTidlKommune.Name = "lblTidlKommune"
        Me.lblTidlKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTidlKommune.Size = New System.Drawing.Size(143, 16)
        Me.lblTidlKommune.TabIndex = 103
        Me.lblTidlKommune.Text = "Tidligere bokommune"
        '
        'Line4
        '
        Me.Line4.BorderColor = System.Drawing.Color.Black
        Me.Line4.BorderWidth = 1
        Me.Line4.Location = New System.Drawing.Point(45, 32)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(8, 1)
        Me.Line4.TabIndex = 105
        '
        'Line12
        '
        Me.Line12.BorderColor = System.Drawing.Color.Black
        Me.Line12.BorderWidth = 1
        Me.Line12.Location = New System.Drawing.Point(210, 32)
        Me.Line12.Name = "Line12"
        Me.Line12.Size = New System.Drawing.Size(8, 1)
        Me.Line12.TabIndex = 106
        '
        'lblDiagnose
        '
        Me.lblDiagnose.AutoSize = True
        Me.lblDiagnose.BorderColor = System.Drawing.Color.Black
        Me.lblDiagnose.BorderWidth = 1
        Me.lblDiagnose.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiagnose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiagnose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiagnose.Location = New System.Drawing.Point(8, 46)
        Me.lblDiagnose.Name = "lblDiagnose"
        Me.lblDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiagnose.Size = New System.Drawing.Size(68, 16)
        Me.lblDiagnose.TabIndex = 102
        Me.lblDiagnose.Text = "Diagnose"
        Me.lblDiagnose.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEgenandelTK
        '
        Me.lblEgenandelTK.AutoSize = True
        Me.lblEgenandelTK.BorderColor = System.Drawing.Color.Black
        Me.lblEgenandelTK.BorderWidth = 1
        Me.lblEgenandelTK.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEgenandelTK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEgenandelTK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEgenandelTK.Location = New System.Drawing.Point(105, 84)
        Me.lblEgenandelTK.Name = "lblEgenandelTK"
        Me.lblEgenandelTK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEgenandelTK.Size = New System.Drawing.Size(71, 16)
        Me.lblEgenandelTK.TabIndex = 101
        Me.lblEgenandelTK.Text = "Utstedt av"
        Me.lblEgenandelTK.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblEgenandelTK.Visible = False
        '
        'Line15
        '
        Me.Line15.BorderColor = System.Drawing.Color.Black
        Me.Line15.BorderWidth = 1
        Me.Line15.Location = New System.Drawing.Point(152, 128)
        Me.Line15.Name = "Line15"
        Me.Line15.Size = New System.Drawing.Size(8, 1)
        Me.Line15.TabIndex = 107
        Me.Line15.Visible = False
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.txtAnbefaltBeløpTilleggssøknad)
        Me.Frame4.Controls.Add(Me.txtAnbefaltBeløpTilsagn)
        Me.Frame4.Controls.Add(Me.cboDatoVedtakTilsagn)
        Me.Frame4.Controls.Add(Me.cboDatoVedtakTilleggssøknad)
        Me.Frame4.Controls.Add(Me.Line11)
        Me.Frame4.Controls.Add(Me.Label4)
        Me.Frame4.Controls.Add(Me.Line10)
        Me.Frame4.Controls.Add(Me.Label3)
        Me.Frame4.Controls.Add(Me.Label2)
        Me.Frame4.Controls.Add(Me.Line5)
        Me.Frame4.Controls.Add(Me.Line3)
        Me.Frame4.Controls.Add(Me.Label1)
        Me.Frame4.Controls.Add(Me.chkVedtakTilsagn)
        Me.Frame4.Controls.Add(Me.chkTilleggssøknad)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(325, 56)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(570, 57)
        Me.Frame4.TabIndex = 50
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Tilsagn"
        '
        'txtAnbefaltBeløpTilleggssøknad
        '
        Me.txtAnbefaltBeløpTilleggssøknad.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAnbefaltBeløpTilleggssøknad, True)
        Me.txtAnbefaltBeløpTilleggssøknad.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnbefaltBeløpTilleggssøknad.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtAnbefaltBeløpTilleggssøknad, OPUS.UI.General.FieldType.Normal)
        Me.txtAnbefaltBeløpTilleggssøknad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnbefaltBeløpTilleggssøknad.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnbefaltBeløpTilleggssøknad.Location = New System.Drawing.Point(375, 35)
        Me.txtAnbefaltBeløpTilleggssøknad.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtAnbefaltBeløpTilleggssøknad, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAnbefaltBeløpTilleggssøknad, 0)
        Me.txtAnbefaltBeløpTilleggssøknad.Name = "txtAnbefaltBeløpTilleggssøknad"
        Me.txtAnbefaltBeløpTilleggssøknad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnbefaltBeløpTilleggssøknad.Size = New System.Drawing.Size(61, 23)
        Me.txtAnbefaltBeløpTilleggssøknad.TabIndex = 33
        Me.txtAnbefaltBeløpTilleggssøknad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAnbefaltBeløpTilsagn
        '
        Me.txtAnbefaltBeløpTilsagn.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtAnbefaltBeløpTilsagn, True)
        Me.txtAnbefaltBeløpTilsagn.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnbefaltBeløpTilsagn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtAnbefaltBeløpTilsagn, OPUS.UI.General.FieldType.Normal)
        Me.txtAnbefaltBeløpTilsagn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAnbefaltBeløpTilsagn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnbefaltBeløpTilsagn.Location = New System.Drawing.Point(375, 13)
        Me.txtAnbefaltBeløpTilsagn.MaxLength = 20
        Me.ErrorProvider.SetMaxSize(Me.txtAnbefaltBeløpTilsagn, 0)
        Me.ErrorProvider.SetMinSize(Me.txtAnbefaltBeløpTilsagn, 0)
        Me.txtAnbefaltBeløpTilsagn.Name = "txtAnbefaltBeløpTilsagn"
        Me.txtAnbefaltBeløpTilsagn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnbefaltBeløpTilsagn.Size = New System.Drawing.Size(61, 23)
        Me.txtAnbefaltBeløpTilsagn.TabIndex = 30
        Me.txtAnbefaltBeløpTilsagn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboDatoVedtakTilsagn
        '
        Me.cboDatoVedtakTilsagn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDatoVedtakTilsagn.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.cboDatoVedtakTilsagn.Location = New System.Drawing.Point(152, 12)
        Me.cboDatoVedtakTilsagn.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDatoVedtakTilsagn.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDatoVedtakTilsagn.Name = "cboDatoVedtakTilsagn"
        Me.cboDatoVedtakTilsagn.Size = New System.Drawing.Size(84, 23)
        Me.cboDatoVedtakTilsagn.TabIndex = 29
        Me.cboDatoVedtakTilsagn.Value = New Date(2006, 10, 29, 17, 16, 37, 809)
        '
        'cboDatoVedtakTilleggssøknad
        '
        Me.cboDatoVedtakTilleggssøknad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDatoVedtakTilleggssøknad.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.cboDatoVedtakTilleggssøknad.Location = New System.Drawing.Point(152, 34)
        Me.cboDatoVedtakTilleggssøknad.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
        Me.cboDatoVedtakTilleggssøknad.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.cboDatoVedtakTilleggssøknad.Name = "cboDatoVedtakTilleggssøknad"
        Me.cboDatoVedtakTilleggssøknad.Size = New System.Drawing.Size(84, 23)
        Me.cboDatoVedtakTilleggssøknad.TabIndex = 32
        Me.cboDatoVedtakTilleggssøknad.Value = New Date(2006, 10, 29, 17, 16, 37, 809)
        '
        'Line11
        '
        Me.Line11.BorderColor = System.Drawing.Color.Black
        Me.Line11.BorderWidth = 1
        Me.Line11.Location = New System.Drawing.Point(244, 46)
        Me.Line11.Name = "Line11"
        Me.Line11.Size = New System.Drawing.Size(8, 1)
        Me.Line11.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BorderColor = System.Drawing.Color.Black
        Me.Label4.BorderWidth = 1
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(256, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(148, 16)
        Me.Label4.TabIndex = 61
        Me.Label4.Text = "Anbefalt refusjon inntil"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Line10
        '
        Me.Line10.BorderColor = System.Drawing.Color.Black
        Me.Line10.BorderWidth = 1
        Me.Line10.Location = New System.Drawing.Point(244, 23)
        Me.Line10.Name = "Line10"
        Me.Line10.Size = New System.Drawing.Size(8, 1)
        Me.Line10.TabIndex = 62
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BorderColor = System.Drawing.Color.Black
        Me.Label3.BorderWidth = 1
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(256, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(148, 16)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Anbefalt refusjon inntil"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BorderColor = System.Drawing.Color.Black
        Me.Label2.BorderWidth = 1
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(121, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(38, 16)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Dato"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Line5
        '
        Me.Line5.BorderColor = System.Drawing.Color.Black
        Me.Line5.BorderWidth = 1
        Me.Line5.Location = New System.Drawing.Point(109, 45)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(8, 1)
        Me.Line5.TabIndex = 63
        '
        'Line3
        '
        Me.Line3.BorderColor = System.Drawing.Color.Black
        Me.Line3.BorderWidth = 1
        Me.Line3.Location = New System.Drawing.Point(109, 24)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(8, 1)
        Me.Line3.TabIndex = 64
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BorderColor = System.Drawing.Color.Black
        Me.Label1.BorderWidth = 1
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(121, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(38, 16)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "Dato"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkVedtakTilsagn
        '
        Me.chkVedtakTilsagn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkVedtakTilsagn.DockingControl = Nothing
        Me.chkVedtakTilsagn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVedtakTilsagn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkVedtakTilsagn.Location = New System.Drawing.Point(8, 16)
        Me.chkVedtakTilsagn.Name = "chkVedtakTilsagn"
        Me.chkVedtakTilsagn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkVedtakTilsagn.Size = New System.Drawing.Size(107, 17)
        Me.chkVedtakTilsagn.TabIndex = 28
        Me.chkVedtakTilsagn.Text = "Forhåndstilsagn"
        Me.chkVedtakTilsagn.UseVisualStyleBackColor = False
        '
        'chkTilleggssøknad
        '
        Me.chkTilleggssøknad.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTilleggssøknad.DockingControl = Nothing
        Me.chkTilleggssøknad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTilleggssøknad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTilleggssøknad.Location = New System.Drawing.Point(8, 37)
        Me.chkTilleggssøknad.Name = "chkTilleggssøknad"
        Me.chkTilleggssøknad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTilleggssøknad.Size = New System.Drawing.Size(107, 17)
        Me.chkTilleggssøknad.TabIndex = 31
        Me.chkTilleggssøknad.Text = "Tilleggssøknad"
        Me.chkTilleggssøknad.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.DockingControl = Nothing
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(812, 643)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 48
        Me.cmdCancel.Text = "&Lukk"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.Color.Transparent
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.DockingControl = Nothing
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(728, 643)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 47
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.DockingControl = Nothing
        Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(644, 643)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 46
        Me.cmdPrint.Text = "&Skriv ut"
        Me.cmdPrint.UseVisualStyleBackColor = False
        Me.cmdPrint.Visible = False
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me._optType_15)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
#End Region
End Class
