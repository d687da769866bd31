Imports OPUS.Original
Namespace Global.RALLAVIK.Original
Partial Class frmIsTrygdRegning
   Inherits RALLAVIK.UI.General.frmBase

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIsTrygdRegning))
      Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
      Me.Frame1 = New RALLAVIK.UI.General.RallavikGroupBox
      Me.cboEgenandelDato = New RALLAVIK.UI.General.RallavikDateTimePickerNullable
      Me.lblEgenandelDato = New RALLAVIK.UI.General.RallavikLabel
      Me.txtForrigeTannlege = New RALLAVIK.UI.General.RallavikTextBox
      Me.cmdForrigeTannlege = New RALLAVIK.UI.General.RallavikButton
      Me.txtTidlKommune = New RALLAVIK.UI.General.RallavikTextBox
      Me.cmdTidlKommune = New RALLAVIK.UI.General.RallavikButton
      Me.chkNyPasient = New RALLAVIK.UI.General.RallavikCheckBox
      Me.cmdGetICD10 = New RALLAVIK.UI.General.RallavikButton
      Me.txtICD10 = New RALLAVIK.UI.General.RallavikTextBox
      Me.txtDiagnose = New RALLAVIK.UI.General.RallavikTextBox
      Me.txtEgenandelTK = New RALLAVIK.UI.General.RallavikTextBox
      Me.cmdGetEgenandelTK = New RALLAVIK.UI.General.RallavikButton
      Me.lblForrigeTannlege = New RALLAVIK.UI.General.RallavikLabel
      Me.lblICD10 = New RALLAVIK.UI.General.RallavikLabel
      Me.lblTidlKommune = New RALLAVIK.UI.General.RallavikLabel
      Me.Line4 = New RALLAVIK.UI.General.RallavikLabel
      Me.Line12 = New RALLAVIK.UI.General.RallavikLabel
      Me.lblDiagnose = New RALLAVIK.UI.General.RallavikLabel
      Me.lblEgenandelTK = New RALLAVIK.UI.General.RallavikLabel
      Me.Line15 = New RALLAVIK.UI.General.RallavikLabel
      Me.Frame4 = New RALLAVIK.UI.General.RallavikGroupBox
      Me.txtAnbefaltBeløpTilleggssøknad = New RALLAVIK.UI.General.RallavikTextBox
      Me.txtAnbefaltBeløpTilsagn = New RALLAVIK.UI.General.RallavikTextBox
      Me.cboDatoVedtakTilsagn = New RALLAVIK.UI.General.RallavikDateTimePickerNullable
      Me.cboDatoVedtakTilleggssøknad = New RALLAVIK.UI.General.RallavikDateTimePickerNullable
      Me.Line11 = New RALLAVIK.UI.General.RallavikLabel
      Me.Label4 = New RALLAVIK.UI.General.RallavikLabel
      Me.Line10 = New RALLAVIK.UI.General.RallavikLabel
      Me.Label3 = New RALLAVIK.UI.General.RallavikLabel
      Me.Label2 = New RALLAVIK.UI.General.RallavikLabel
      Me.Line5 = New RALLAVIK.UI.General.RallavikLabel
      Me.Line3 = New RALLAVIK.UI.General.RallavikLabel
      Me.Label1 = New RALLAVIK.UI.General.RallavikLabel
      Me.chkVedtakTilsagn = New RALLAVIK.UI.General.RallavikCheckBox
      Me.chkTilleggssøknad = New RALLAVIK.UI.General.RallavikCheckBox
      Me.cmdCancel = New RALLAVIK.UI.General.RallavikButton
      Me.cmdOK = New RALLAVIK.UI.General.RallavikButton
      Me.cmdPrint = New RALLAVIK.UI.General.RallavikButton
      Me.Frame3 = New RALLAVIK.UI.General.RallavikGroupBox
      Me._optTypeOrtho_1 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optTypeOrtho_2 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optTypeOrtho_3 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optTypeOrtho_4 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_1 = New RALLAVIK.UI.General.RallavikRadioButton
      Me.Line13 = New RALLAVIK.UI.General.RallavikLabel
      Me._optType_2 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_3 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_4 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_5 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_6 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_8 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_7 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_9 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_11 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_12 = New RALLAVIK.UI.General.RallavikRadioButton
      Me._optType_10 = New RALLAVIK.UI.General.RallavikRadioButton
      Me.Frame5 = New RALLAVIK.UI.General.RallavikGroupBox
      Me.TDBGrid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
      Me.txtSum2 = New RALLAVIK.UI.General.RallavikTextBox
      Me.txtSum3 = New RALLAVIK.UI.General.RallavikTextBox
      Me.txtSum4 = New RALLAVIK.UI.General.RallavikTextBox
      Me.lblLinjer = New RALLAVIK.UI.General.RallavikLabel
      Me.lblSum2 = New RALLAVIK.UI.General.RallavikLabel
      Me.lblSum3 = New RALLAVIK.UI.General.RallavikLabel
      Me.lblSum4 = New RALLAVIK.UI.General.RallavikLabel
      Me.Frame6 = New RALLAVIK.UI.General.RallavikGroupBox
      Me.chkTimeMedEnSekretær = New RALLAVIK.UI.General.RallavikCheckBox
      Me.chkTimeMedEkstraSekretær = New RALLAVIK.UI.General.RallavikCheckBox
      Me.Line7 = New RALLAVIK.UI.General.RallavikLabel
      Me.Line6 = New RALLAVIK.UI.General.RallavikLabel
      Me.Frame2 = New RALLAVIK.UI.General.RallavikGroupBox
      Me.txtBeløpTidligereFakturert = New RALLAVIK.UI.General.RallavikTextBox
      Me.chkDeloppgjør = New RALLAVIK.UI.General.RallavikCheckBox
      Me.txtDeloppgjørNummer = New RALLAVIK.UI.General.RallavikTextBox
      Me.cboDatoForrigeDeloppgjør = New RALLAVIK.UI.General.RallavikDateTimePickerNullable
      Me.Line9 = New RALLAVIK.UI.General.RallavikLabel
      Me.Line8 = New RALLAVIK.UI.General.RallavikLabel
      Me.Line2 = New RALLAVIK.UI.General.RallavikLabel
      Me.Line1 = New RALLAVIK.UI.General.RallavikLabel
      Me.lblOppgjørNr = New RALLAVIK.UI.General.RallavikLabel
      Me.lblFakturaForrigeDeloppgjør = New RALLAVIK.UI.General.RallavikLabel
      Me.lblTidligereFakturert = New RALLAVIK.UI.General.RallavikLabel
      Me.lblPasAddresse = New RALLAVIK.UI.General.RallavikLabel
      Me.lblPasKommune = New RALLAVIK.UI.General.RallavikLabel
      Me.lblPasNavn = New RALLAVIK.UI.General.RallavikLabel
      Me.lblPasNavnTxt = New RALLAVIK.UI.General.RallavikLabel
      Me.lblPasAdresseTxt = New RALLAVIK.UI.General.RallavikLabel
      Me.lblPasKommuneTxt = New RALLAVIK.UI.General.RallavikLabel
      Me.lblPasPersNrTxt = New RALLAVIK.UI.General.RallavikLabel
      Me.lblPasPersNr = New RALLAVIK.UI.General.RallavikLabel
      Me.optType = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
      Me.optTypeOrtho = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
      CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.Frame1.SuspendLayout()
      Me.Frame4.SuspendLayout()
      Me.Frame3.SuspendLayout()
      Me.Frame5.SuspendLayout()
      CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.Frame6.SuspendLayout()
      Me.Frame2.SuspendLayout()
      CType(Me.optType, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.optTypeOrtho, System.ComponentModel.ISupportInitialize).BeginInit()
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
      Me.Frame1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Frame1.Location = New System.Drawing.Point(228, 90)
      Me.Frame1.Name = "Frame1"
      Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Frame1.Size = New System.Drawing.Size(545, 225)
      Me.Frame1.TabIndex = 53
      Me.Frame1.TabStop = False
      Me.Frame1.Text = "Sjúkling"
      Me.Frame1.Visible = False
      '
      'cboEgenandelDato
      '
      Me.cboEgenandelDato.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cboEgenandelDato.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
      Me.cboEgenandelDato.Location = New System.Drawing.Point(8, 118)
      Me.cboEgenandelDato.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
      Me.cboEgenandelDato.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
      Me.cboEgenandelDato.Name = "cboEgenandelDato"
      Me.cboEgenandelDato.Size = New System.Drawing.Size(86, 20)
      Me.cboEgenandelDato.TabIndex = 98
      Me.cboEgenandelDato.Value = New Date(2006, 10, 27, 15, 36, 25, 684)
      Me.cboEgenandelDato.Visible = False
      '
      'lblEgenandelDato
      '
      Me.lblEgenandelDato.AutoSize = True
      Me.lblEgenandelDato.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblEgenandelDato.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblEgenandelDato.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblEgenandelDato.Location = New System.Drawing.Point(8, 104)
      Me.lblEgenandelDato.Name = "lblEgenandelDato"
      Me.lblEgenandelDato.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblEgenandelDato.Size = New System.Drawing.Size(60, 14)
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
      Me.ErrorProvider.SetFieldType(Me.txtForrigeTannlege, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtForrigeTannlege.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtForrigeTannlege.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtForrigeTannlege.Location = New System.Drawing.Point(220, 23)
      Me.txtForrigeTannlege.MaxLength = 0
      Me.ErrorProvider.SetMaxSize(Me.txtForrigeTannlege, 0)
      Me.ErrorProvider.SetMinSize(Me.txtForrigeTannlege, 0)
      Me.txtForrigeTannlege.Name = "txtForrigeTannlege"
      Me.txtForrigeTannlege.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtForrigeTannlege.Size = New System.Drawing.Size(249, 20)
      Me.txtForrigeTannlege.TabIndex = 91
      Me.txtForrigeTannlege.Visible = False
      '
      'cmdForrigeTannlege
      '
      Me.cmdForrigeTannlege.BackColor = System.Drawing.Color.Transparent
      Me.cmdForrigeTannlege.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdForrigeTannlege.DockingControl = Nothing
      Me.PermissionProvider.SetEntity(Me.cmdForrigeTannlege, RALLAVIK.Main.Entity.None)
      Me.cmdForrigeTannlege.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdForrigeTannlege.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdForrigeTannlege.HasAccess = True
      Me.cmdForrigeTannlege.Location = New System.Drawing.Point(469, 22)
      Me.cmdForrigeTannlege.Name = "cmdForrigeTannlege"
      Me.PermissionProvider.SetPermission(Me.cmdForrigeTannlege, RALLAVIK.Main.Permission.None)
      Me.cmdForrigeTannlege.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdForrigeTannlege.Size = New System.Drawing.Size(22, 22)
      Me.cmdForrigeTannlege.TabIndex = 92
      Me.cmdForrigeTannlege.Text = "..."
      Me.cmdForrigeTannlege.UseVisualStyleBackColor = False
      Me.cmdForrigeTannlege.Visible = False
      '
      'txtTidlKommune
      '
      Me.txtTidlKommune.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtTidlKommune, True)
      Me.txtTidlKommune.BackColor = System.Drawing.SystemColors.Window
      Me.txtTidlKommune.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtTidlKommune, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtTidlKommune.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtTidlKommune.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtTidlKommune.Location = New System.Drawing.Point(60, 23)
      Me.txtTidlKommune.MaxLength = 0
      Me.ErrorProvider.SetMaxSize(Me.txtTidlKommune, 0)
      Me.ErrorProvider.SetMinSize(Me.txtTidlKommune, 0)
      Me.txtTidlKommune.Name = "txtTidlKommune"
      Me.txtTidlKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtTidlKommune.Size = New System.Drawing.Size(124, 20)
      Me.txtTidlKommune.TabIndex = 89
      Me.txtTidlKommune.Visible = False
      '
      'cmdTidlKommune
      '
      Me.cmdTidlKommune.BackColor = System.Drawing.Color.Transparent
      Me.cmdTidlKommune.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdTidlKommune.DockingControl = Nothing
      Me.PermissionProvider.SetEntity(Me.cmdTidlKommune, RALLAVIK.Main.Entity.None)
      Me.cmdTidlKommune.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdTidlKommune.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdTidlKommune.HasAccess = True
      Me.cmdTidlKommune.Location = New System.Drawing.Point(184, 22)
      Me.cmdTidlKommune.Name = "cmdTidlKommune"
      Me.PermissionProvider.SetPermission(Me.cmdTidlKommune, RALLAVIK.Main.Permission.None)
      Me.cmdTidlKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdTidlKommune.Size = New System.Drawing.Size(22, 22)
      Me.cmdTidlKommune.TabIndex = 90
      Me.cmdTidlKommune.Text = "..."
      Me.cmdTidlKommune.UseVisualStyleBackColor = False
      Me.cmdTidlKommune.Visible = False
      '
      'chkNyPasient
      '
      Me.chkNyPasient.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkNyPasient.DockingControl = Nothing
      Me.chkNyPasient.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.chkNyPasient.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkNyPasient.Location = New System.Drawing.Point(8, 24)
      Me.chkNyPasient.Name = "chkNyPasient"
      Me.chkNyPasient.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkNyPasient.Size = New System.Drawing.Size(40, 19)
      Me.chkNyPasient.TabIndex = 88
      Me.chkNyPasient.Text = "Ny"
      Me.chkNyPasient.UseVisualStyleBackColor = False
      Me.chkNyPasient.Visible = False
      '
      'cmdGetICD10
      '
      Me.cmdGetICD10.BackColor = System.Drawing.Color.Transparent
      Me.cmdGetICD10.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdGetICD10.DockingControl = Nothing
      Me.PermissionProvider.SetEntity(Me.cmdGetICD10, RALLAVIK.Main.Entity.None)
      Me.cmdGetICD10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdGetICD10.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdGetICD10.HasAccess = True
      Me.cmdGetICD10.Location = New System.Drawing.Point(469, 71)
      Me.cmdGetICD10.Name = "cmdGetICD10"
      Me.PermissionProvider.SetPermission(Me.cmdGetICD10, RALLAVIK.Main.Permission.None)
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
      Me.ErrorProvider.SetFieldType(Me.txtICD10, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtICD10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtICD10.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtICD10.Location = New System.Drawing.Point(410, 72)
      Me.txtICD10.MaxLength = 20
      Me.ErrorProvider.SetMaxSize(Me.txtICD10, 0)
      Me.ErrorProvider.SetMinSize(Me.txtICD10, 0)
      Me.txtICD10.Name = "txtICD10"
      Me.txtICD10.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtICD10.Size = New System.Drawing.Size(59, 20)
      Me.txtICD10.TabIndex = 94
      '
      'txtDiagnose
      '
      Me.txtDiagnose.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtDiagnose, True)
      Me.txtDiagnose.BackColor = System.Drawing.SystemColors.Window
      Me.txtDiagnose.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtDiagnose, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtDiagnose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtDiagnose.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtDiagnose.Location = New System.Drawing.Point(8, 72)
      Me.txtDiagnose.MaxLength = 60
      Me.ErrorProvider.SetMaxSize(Me.txtDiagnose, 0)
      Me.ErrorProvider.SetMinSize(Me.txtDiagnose, 0)
      Me.txtDiagnose.Name = "txtDiagnose"
      Me.txtDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtDiagnose.Size = New System.Drawing.Size(399, 20)
      Me.txtDiagnose.TabIndex = 93
      '
      'txtEgenandelTK
      '
      Me.txtEgenandelTK.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtEgenandelTK, True)
      Me.txtEgenandelTK.BackColor = System.Drawing.SystemColors.Window
      Me.txtEgenandelTK.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtEgenandelTK, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtEgenandelTK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtEgenandelTK.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtEgenandelTK.Location = New System.Drawing.Point(103, 118)
      Me.txtEgenandelTK.MaxLength = 0
      Me.ErrorProvider.SetMaxSize(Me.txtEgenandelTK, 0)
      Me.ErrorProvider.SetMinSize(Me.txtEgenandelTK, 0)
      Me.txtEgenandelTK.Name = "txtEgenandelTK"
      Me.txtEgenandelTK.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtEgenandelTK.Size = New System.Drawing.Size(366, 20)
      Me.txtEgenandelTK.TabIndex = 98
      Me.txtEgenandelTK.Visible = False
      '
      'cmdGetEgenandelTK
      '
      Me.cmdGetEgenandelTK.BackColor = System.Drawing.Color.Transparent
      Me.cmdGetEgenandelTK.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdGetEgenandelTK.DockingControl = Nothing
      Me.PermissionProvider.SetEntity(Me.cmdGetEgenandelTK, RALLAVIK.Main.Entity.None)
      Me.cmdGetEgenandelTK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdGetEgenandelTK.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdGetEgenandelTK.HasAccess = True
      Me.cmdGetEgenandelTK.Location = New System.Drawing.Point(469, 117)
      Me.cmdGetEgenandelTK.Name = "cmdGetEgenandelTK"
      Me.PermissionProvider.SetPermission(Me.cmdGetEgenandelTK, RALLAVIK.Main.Permission.None)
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
      Me.lblForrigeTannlege.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblForrigeTannlege.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblForrigeTannlege.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblForrigeTannlege.Location = New System.Drawing.Point(223, 10)
      Me.lblForrigeTannlege.Name = "lblForrigeTannlege"
      Me.lblForrigeTannlege.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblForrigeTannlege.Size = New System.Drawing.Size(150, 14)
      Me.lblForrigeTannlege.TabIndex = 100
      Me.lblForrigeTannlege.Text = "Forrige tannlege/kjeveortoped"
      Me.lblForrigeTannlege.Visible = False
      '
      'lblICD10
      '
      Me.lblICD10.AutoSize = True
      Me.lblICD10.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblICD10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblICD10.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblICD10.Location = New System.Drawing.Point(413, 58)
      Me.lblICD10.Name = "lblICD10"
      Me.lblICD10.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblICD10.Size = New System.Drawing.Size(39, 14)
      Me.lblICD10.TabIndex = 104
      Me.lblICD10.Text = "ICD-10"
      Me.lblICD10.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblTidlKommune
      '
      Me.lblTidlKommune.AutoSize = True
      Me.lblTidlKommune.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblTidlKommune.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblTidlKommune.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblTidlKommune.Location = New System.Drawing.Point(63, 10)
      Me.lblTidlKommune.Name = "lblTidlKommune"
      Me.lblTidlKommune.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblTidlKommune.Size = New System.Drawing.Size(107, 14)
      Me.lblTidlKommune.TabIndex = 103
      Me.lblTidlKommune.Text = "Tidligere bokommune"
      Me.lblTidlKommune.Visible = False
      '
      'Line4
      '
      Me.Line4.Location = New System.Drawing.Point(45, 32)
      Me.Line4.Name = "Line4"
      Me.Line4.Size = New System.Drawing.Size(8, 1)
      Me.Line4.TabIndex = 105
      Me.Line4.Visible = False
      '
      'Line12
      '
      Me.Line12.Location = New System.Drawing.Point(210, 32)
      Me.Line12.Name = "Line12"
      Me.Line12.Size = New System.Drawing.Size(8, 1)
      Me.Line12.TabIndex = 106
      Me.Line12.Visible = False
      '
      'lblDiagnose
      '
      Me.lblDiagnose.AutoSize = True
      Me.lblDiagnose.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblDiagnose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblDiagnose.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblDiagnose.Location = New System.Drawing.Point(11, 58)
      Me.lblDiagnose.Name = "lblDiagnose"
      Me.lblDiagnose.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblDiagnose.Size = New System.Drawing.Size(52, 14)
      Me.lblDiagnose.TabIndex = 102
      Me.lblDiagnose.Text = "Diagnose"
      Me.lblDiagnose.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblEgenandelTK
      '
      Me.lblEgenandelTK.AutoSize = True
      Me.lblEgenandelTK.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblEgenandelTK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblEgenandelTK.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblEgenandelTK.Location = New System.Drawing.Point(105, 104)
      Me.lblEgenandelTK.Name = "lblEgenandelTK"
      Me.lblEgenandelTK.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblEgenandelTK.Size = New System.Drawing.Size(56, 14)
      Me.lblEgenandelTK.TabIndex = 101
      Me.lblEgenandelTK.Text = "Utstedt av"
      Me.lblEgenandelTK.TextAlign = System.Drawing.ContentAlignment.TopRight
      Me.lblEgenandelTK.Visible = False
      '
      'Line15
      '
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
      Me.Frame4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Frame4.Location = New System.Drawing.Point(228, 117)
      Me.Frame4.Name = "Frame4"
      Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Frame4.Size = New System.Drawing.Size(545, 57)
      Me.Frame4.TabIndex = 50
      Me.Frame4.TabStop = False
      Me.Frame4.Text = "Tilsagn"
      Me.Frame4.Visible = False
      '
      'txtAnbefaltBeløpTilleggssøknad
      '
      Me.txtAnbefaltBeløpTilleggssøknad.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtAnbefaltBeløpTilleggssøknad, True)
      Me.txtAnbefaltBeløpTilleggssøknad.BackColor = System.Drawing.SystemColors.Window
      Me.txtAnbefaltBeløpTilleggssøknad.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtAnbefaltBeløpTilleggssøknad, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtAnbefaltBeløpTilleggssøknad.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtAnbefaltBeløpTilleggssøknad.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtAnbefaltBeløpTilleggssøknad.Location = New System.Drawing.Point(375, 35)
      Me.txtAnbefaltBeløpTilleggssøknad.MaxLength = 20
      Me.ErrorProvider.SetMaxSize(Me.txtAnbefaltBeløpTilleggssøknad, 0)
      Me.ErrorProvider.SetMinSize(Me.txtAnbefaltBeløpTilleggssøknad, 0)
      Me.txtAnbefaltBeløpTilleggssøknad.Name = "txtAnbefaltBeløpTilleggssøknad"
      Me.txtAnbefaltBeløpTilleggssøknad.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtAnbefaltBeløpTilleggssøknad.Size = New System.Drawing.Size(61, 20)
      Me.txtAnbefaltBeløpTilleggssøknad.TabIndex = 33
      Me.txtAnbefaltBeløpTilleggssøknad.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'txtAnbefaltBeløpTilsagn
      '
      Me.txtAnbefaltBeløpTilsagn.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtAnbefaltBeløpTilsagn, True)
      Me.txtAnbefaltBeløpTilsagn.BackColor = System.Drawing.SystemColors.Window
      Me.txtAnbefaltBeløpTilsagn.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtAnbefaltBeløpTilsagn, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtAnbefaltBeløpTilsagn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtAnbefaltBeløpTilsagn.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtAnbefaltBeløpTilsagn.Location = New System.Drawing.Point(375, 13)
      Me.txtAnbefaltBeløpTilsagn.MaxLength = 20
      Me.ErrorProvider.SetMaxSize(Me.txtAnbefaltBeløpTilsagn, 0)
      Me.ErrorProvider.SetMinSize(Me.txtAnbefaltBeløpTilsagn, 0)
      Me.txtAnbefaltBeløpTilsagn.Name = "txtAnbefaltBeløpTilsagn"
      Me.txtAnbefaltBeløpTilsagn.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtAnbefaltBeløpTilsagn.Size = New System.Drawing.Size(61, 20)
      Me.txtAnbefaltBeløpTilsagn.TabIndex = 30
      Me.txtAnbefaltBeløpTilsagn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'cboDatoVedtakTilsagn
      '
      Me.cboDatoVedtakTilsagn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cboDatoVedtakTilsagn.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
      Me.cboDatoVedtakTilsagn.Location = New System.Drawing.Point(152, 12)
      Me.cboDatoVedtakTilsagn.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
      Me.cboDatoVedtakTilsagn.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
      Me.cboDatoVedtakTilsagn.Name = "cboDatoVedtakTilsagn"
      Me.cboDatoVedtakTilsagn.Size = New System.Drawing.Size(84, 20)
      Me.cboDatoVedtakTilsagn.TabIndex = 29
      Me.cboDatoVedtakTilsagn.Value = New Date(2006, 10, 29, 17, 16, 37, 809)
      '
      'cboDatoVedtakTilleggssøknad
      '
      Me.cboDatoVedtakTilleggssøknad.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cboDatoVedtakTilleggssøknad.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
      Me.cboDatoVedtakTilleggssøknad.Location = New System.Drawing.Point(152, 34)
      Me.cboDatoVedtakTilleggssøknad.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
      Me.cboDatoVedtakTilleggssøknad.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
      Me.cboDatoVedtakTilleggssøknad.Name = "cboDatoVedtakTilleggssøknad"
      Me.cboDatoVedtakTilleggssøknad.Size = New System.Drawing.Size(84, 20)
      Me.cboDatoVedtakTilleggssøknad.TabIndex = 32
      Me.cboDatoVedtakTilleggssøknad.Value = New Date(2006, 10, 29, 17, 16, 37, 809)
      '
      'Line11
      '
      Me.Line11.Location = New System.Drawing.Point(244, 46)
      Me.Line11.Name = "Line11"
      Me.Line11.Size = New System.Drawing.Size(8, 1)
      Me.Line11.TabIndex = 34
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
      Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label4.Location = New System.Drawing.Point(256, 39)
      Me.Label4.Name = "Label4"
      Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Label4.Size = New System.Drawing.Size(115, 14)
      Me.Label4.TabIndex = 61
      Me.Label4.Text = "Anbefalt refusjon inntil"
      Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'Line10
      '
      Me.Line10.Location = New System.Drawing.Point(244, 23)
      Me.Line10.Name = "Line10"
      Me.Line10.Size = New System.Drawing.Size(8, 1)
      Me.Line10.TabIndex = 62
      '
      'Label3
      '
      Me.Label3.AutoSize = True
      Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
      Me.Label3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label3.Location = New System.Drawing.Point(256, 16)
      Me.Label3.Name = "Label3"
      Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Label3.Size = New System.Drawing.Size(115, 14)
      Me.Label3.TabIndex = 60
      Me.Label3.Text = "Anbefalt refusjon inntil"
      Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
      Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label2.Location = New System.Drawing.Point(121, 38)
      Me.Label2.Name = "Label2"
      Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Label2.Size = New System.Drawing.Size(29, 14)
      Me.Label2.TabIndex = 57
      Me.Label2.Text = "Dato"
      Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'Line5
      '
      Me.Line5.Location = New System.Drawing.Point(109, 45)
      Me.Line5.Name = "Line5"
      Me.Line5.Size = New System.Drawing.Size(8, 1)
      Me.Line5.TabIndex = 63
      '
      'Line3
      '
      Me.Line3.Location = New System.Drawing.Point(109, 24)
      Me.Line3.Name = "Line3"
      Me.Line3.Size = New System.Drawing.Size(8, 1)
      Me.Line3.TabIndex = 64
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
      Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Label1.Location = New System.Drawing.Point(121, 16)
      Me.Label1.Name = "Label1"
      Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Label1.Size = New System.Drawing.Size(29, 14)
      Me.Label1.TabIndex = 51
      Me.Label1.Text = "Dato"
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'chkVedtakTilsagn
      '
      Me.chkVedtakTilsagn.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkVedtakTilsagn.DockingControl = Nothing
      Me.chkVedtakTilsagn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
      Me.chkTilleggssøknad.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
      Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
      Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.cmdCancel.DockingControl = Nothing
      Me.PermissionProvider.SetEntity(Me.cmdCancel, RALLAVIK.Main.Entity.None)
      Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdCancel.HasAccess = True
      Me.cmdCancel.Location = New System.Drawing.Point(692, 624)
      Me.cmdCancel.Name = "cmdCancel"
      Me.PermissionProvider.SetPermission(Me.cmdCancel, RALLAVIK.Main.Permission.None)
      Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
      Me.cmdCancel.TabIndex = 48
      Me.cmdCancel.Text = "&Lóka"
      Me.cmdCancel.UseVisualStyleBackColor = False
      '
      'cmdOK
      '
      Me.cmdOK.BackColor = System.Drawing.Color.Transparent
      Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdOK.DockingControl = Nothing
      Me.PermissionProvider.SetEntity(Me.cmdOK, RALLAVIK.Main.Entity.None)
      Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdOK.HasAccess = True
      Me.cmdOK.Location = New System.Drawing.Point(608, 624)
      Me.cmdOK.Name = "cmdOK"
      Me.PermissionProvider.SetPermission(Me.cmdOK, RALLAVIK.Main.Permission.None)
      Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdOK.Size = New System.Drawing.Size(75, 23)
      Me.cmdOK.TabIndex = 47
      Me.cmdOK.Text = "&OK"
      Me.cmdOK.UseVisualStyleBackColor = False
      '
      'cmdPrint
      '
      Me.cmdPrint.BackColor = System.Drawing.Color.Transparent
      Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
      Me.cmdPrint.DockingControl = Nothing
      Me.PermissionProvider.SetEntity(Me.cmdPrint, RALLAVIK.Main.Entity.None)
      Me.cmdPrint.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
      Me.cmdPrint.HasAccess = True
      Me.cmdPrint.Location = New System.Drawing.Point(524, 624)
      Me.cmdPrint.Name = "cmdPrint"
      Me.PermissionProvider.SetPermission(Me.cmdPrint, RALLAVIK.Main.Permission.None)
      Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
      Me.cmdPrint.TabIndex = 46
      Me.cmdPrint.Text = "&Prenta"
      Me.cmdPrint.UseVisualStyleBackColor = False
      Me.cmdPrint.Visible = False
      '
      'Frame3
      '
      Me.Frame3.Controls.Add(Me._optTypeOrtho_1)
      Me.Frame3.Controls.Add(Me._optTypeOrtho_2)
      Me.Frame3.Controls.Add(Me._optTypeOrtho_3)
      Me.Frame3.Controls.Add(Me._optTypeOrtho_4)
      Me.Frame3.Controls.Add(Me._optType_1)
      Me.Frame3.Controls.Add(Me.Line13)
      Me.Frame3.Controls.Add(Me._optType_2)
      Me.Frame3.Controls.Add(Me._optType_3)
      Me.Frame3.Controls.Add(Me._optType_4)
      Me.Frame3.Controls.Add(Me._optType_5)
      Me.Frame3.Controls.Add(Me._optType_6)
      Me.Frame3.Controls.Add(Me._optType_8)
      Me.Frame3.Controls.Add(Me._optType_7)
      Me.Frame3.Controls.Add(Me._optType_9)
      Me.Frame3.Controls.Add(Me._optType_11)
      Me.Frame3.Controls.Add(Me._optType_12)
      Me.Frame3.Controls.Add(Me._optType_10)
      Me.Frame3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Frame3.Location = New System.Drawing.Point(8, 4)
      Me.Frame3.Name = "Frame3"
      Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Frame3.Size = New System.Drawing.Size(214, 289)
      Me.Frame3.TabIndex = 52
      Me.Frame3.TabStop = False
      Me.Frame3.Text = "Endurgreiðslu"
      '
      '_optTypeOrtho_1
      '
      Me._optTypeOrtho_1.BackColor = System.Drawing.Color.Transparent
      Me._optTypeOrtho_1.Cursor = System.Windows.Forms.Cursors.Default
      Me._optTypeOrtho_1.Enabled = False
      Me._optTypeOrtho_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me._optTypeOrtho_1.ForeColor = System.Drawing.SystemColors.ControlText
      Me.optTypeOrtho.SetIndex(Me._optTypeOrtho_1, CType(1, Short))
      Me._optTypeOrtho_1.Location = New System.Drawing.Point(6, 221)
      Me._optTypeOrtho_1.Name = "_optTypeOrtho_1"
      Me._optTypeOrtho_1.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optTypeOrtho_1.Size = New System.Drawing.Size(209, 17)
      Me._optTypeOrtho_1.TabIndex = 109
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
      Me._optTypeOrtho_2.Location = New System.Drawing.Point(6, 237)
      Me._optTypeOrtho_2.Name = "_optTypeOrtho_2"
      Me._optTypeOrtho_2.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optTypeOrtho_2.Size = New System.Drawing.Size(209, 17)
      Me._optTypeOrtho_2.TabIndex = 110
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
      Me._optTypeOrtho_3.Location = New System.Drawing.Point(6, 253)
      Me._optTypeOrtho_3.Name = "_optTypeOrtho_3"
      Me._optTypeOrtho_3.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optTypeOrtho_3.Size = New System.Drawing.Size(209, 17)
      Me._optTypeOrtho_3.TabIndex = 111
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
      Me._optTypeOrtho_4.Location = New System.Drawing.Point(6, 269)
      Me._optTypeOrtho_4.Name = "_optTypeOrtho_4"
      Me._optTypeOrtho_4.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optTypeOrtho_4.Size = New System.Drawing.Size(209, 17)
      Me._optTypeOrtho_4.TabIndex = 112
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
      Me._optType_1.Location = New System.Drawing.Point(6, 22)
      Me._optType_1.Name = "_optType_1"
      Me._optType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_1.Size = New System.Drawing.Size(209, 17)
      Me._optType_1.TabIndex = 78
      Me._optType_1.TabStop = True
      Me._optType_1.Text = "  75%   §2 Barn"
      Me._optType_1.UseVisualStyleBackColor = False
      '
      'Line13
      '
      Me.Line13.Location = New System.Drawing.Point(122, 199)
      Me.Line13.Name = "Line13"
      Me.Line13.Size = New System.Drawing.Size(8, 1)
      Me.Line13.TabIndex = 108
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
      Me._optType_2.Location = New System.Drawing.Point(6, 38)
      Me._optType_2.Name = "_optType_2"
      Me._optType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_2.Size = New System.Drawing.Size(209, 17)
      Me._optType_2.TabIndex = 86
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
      Me._optType_3.Location = New System.Drawing.Point(6, 54)
      Me._optType_3.Name = "_optType_3"
      Me._optType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_3.Size = New System.Drawing.Size(209, 17)
      Me._optType_3.TabIndex = 88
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
      Me._optType_4.Location = New System.Drawing.Point(6, 70)
      Me._optType_4.Name = "_optType_4"
      Me._optType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_4.Size = New System.Drawing.Size(209, 17)
      Me._optType_4.TabIndex = 92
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
      Me._optType_5.Location = New System.Drawing.Point(6, 86)
      Me._optType_5.Name = "_optType_5"
      Me._optType_5.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_5.Size = New System.Drawing.Size(209, 17)
      Me._optType_5.TabIndex = 93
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
      Me._optType_6.Location = New System.Drawing.Point(6, 102)
      Me._optType_6.Name = "_optType_6"
      Me._optType_6.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_6.Size = New System.Drawing.Size(209, 17)
      Me._optType_6.TabIndex = 89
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
      Me._optType_8.Location = New System.Drawing.Point(6, 134)
      Me._optType_8.Name = "_optType_8"
      Me._optType_8.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_8.Size = New System.Drawing.Size(209, 17)
      Me._optType_8.TabIndex = 94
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
      Me._optType_7.Location = New System.Drawing.Point(6, 118)
      Me._optType_7.Name = "_optType_7"
      Me._optType_7.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_7.Size = New System.Drawing.Size(209, 17)
      Me._optType_7.TabIndex = 90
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
      Me._optType_9.Location = New System.Drawing.Point(6, 150)
      Me._optType_9.Name = "_optType_9"
      Me._optType_9.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_9.Size = New System.Drawing.Size(209, 17)
      Me._optType_9.TabIndex = 96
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
      Me._optType_11.Location = New System.Drawing.Point(6, 182)
      Me._optType_11.Name = "_optType_11"
      Me._optType_11.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_11.Size = New System.Drawing.Size(209, 17)
      Me._optType_11.TabIndex = 80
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
      Me._optType_12.Location = New System.Drawing.Point(6, 198)
      Me._optType_12.Name = "_optType_12"
      Me._optType_12.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_12.Size = New System.Drawing.Size(209, 17)
      Me._optType_12.TabIndex = 82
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
      Me._optType_10.Location = New System.Drawing.Point(6, 166)
      Me._optType_10.Name = "_optType_10"
      Me._optType_10.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me._optType_10.Size = New System.Drawing.Size(209, 17)
      Me._optType_10.TabIndex = 84
      Me._optType_10.TabStop = True
      Me._optType_10.Text = "100%   §6 Ónæmisb. meðf. eða sjúkd."
      Me._optType_10.UseVisualStyleBackColor = False
      '
      'Frame5
      '
      Me.Frame5.Controls.Add(Me.TDBGrid)
      Me.Frame5.Controls.Add(Me.txtSum2)
      Me.Frame5.Controls.Add(Me.txtSum3)
      Me.Frame5.Controls.Add(Me.txtSum4)
      Me.Frame5.Controls.Add(Me.lblLinjer)
      Me.Frame5.Controls.Add(Me.lblSum2)
      Me.Frame5.Controls.Add(Me.lblSum3)
      Me.Frame5.Controls.Add(Me.lblSum4)
      Me.Frame5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Frame5.Location = New System.Drawing.Point(8, 294)
      Me.Frame5.Name = "Frame5"
      Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Frame5.Size = New System.Drawing.Size(765, 325)
      Me.Frame5.TabIndex = 49
      Me.Frame5.TabStop = False
      Me.Frame5.Text = "Sunðurliðun"
      '
      'TDBGrid
      '
      Me.TDBGrid.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.TDBGrid.GroupByCaption = "Drag a column header here to group by that column"
      Me.TDBGrid.Images.Add(CType(resources.GetObject("TDBGrid.Images"), System.Drawing.Image))
      Me.TDBGrid.Location = New System.Drawing.Point(8, 16)
      Me.TDBGrid.Name = "TDBGrid"
      Me.TDBGrid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
      Me.TDBGrid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
      Me.TDBGrid.PreviewInfo.ZoomFactor = 75
      Me.TDBGrid.PrintInfo.PageSettings = CType(resources.GetObject("TDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
      Me.TDBGrid.Size = New System.Drawing.Size(749, 281)
      Me.TDBGrid.TabIndex = 86
      Me.TDBGrid.Text = "TDBGrid"
      Me.TDBGrid.PropBag = resources.GetString("TDBGrid.PropBag")
      '
      'txtSum2
      '
      Me.txtSum2.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtSum2, True)
      Me.txtSum2.BackColor = System.Drawing.SystemColors.Window
      Me.txtSum2.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtSum2, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtSum2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtSum2.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtSum2.Location = New System.Drawing.Point(405, 300)
      Me.txtSum2.MaxLength = 20
      Me.ErrorProvider.SetMaxSize(Me.txtSum2, 0)
      Me.ErrorProvider.SetMinSize(Me.txtSum2, 0)
      Me.txtSum2.Name = "txtSum2"
      Me.txtSum2.ReadOnly = True
      Me.txtSum2.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtSum2.Size = New System.Drawing.Size(52, 20)
      Me.txtSum2.TabIndex = 43
      Me.txtSum2.TabStop = False
      Me.txtSum2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'txtSum3
      '
      Me.txtSum3.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtSum3, True)
      Me.txtSum3.BackColor = System.Drawing.SystemColors.Window
      Me.txtSum3.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtSum3, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtSum3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtSum3.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtSum3.Location = New System.Drawing.Point(547, 300)
      Me.txtSum3.MaxLength = 20
      Me.ErrorProvider.SetMaxSize(Me.txtSum3, 0)
      Me.ErrorProvider.SetMinSize(Me.txtSum3, 0)
      Me.txtSum3.Name = "txtSum3"
      Me.txtSum3.ReadOnly = True
      Me.txtSum3.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtSum3.Size = New System.Drawing.Size(52, 20)
      Me.txtSum3.TabIndex = 44
      Me.txtSum3.TabStop = False
      Me.txtSum3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'txtSum4
      '
      Me.txtSum4.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtSum4, True)
      Me.txtSum4.BackColor = System.Drawing.SystemColors.Window
      Me.txtSum4.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtSum4, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtSum4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtSum4.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtSum4.Location = New System.Drawing.Point(704, 300)
      Me.txtSum4.MaxLength = 20
      Me.ErrorProvider.SetMaxSize(Me.txtSum4, 0)
      Me.ErrorProvider.SetMinSize(Me.txtSum4, 0)
      Me.txtSum4.Name = "txtSum4"
      Me.txtSum4.ReadOnly = True
      Me.txtSum4.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtSum4.Size = New System.Drawing.Size(52, 20)
      Me.txtSum4.TabIndex = 45
      Me.txtSum4.TabStop = False
      Me.txtSum4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'lblLinjer
      '
      Me.lblLinjer.AutoSize = True
      Me.lblLinjer.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblLinjer.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblLinjer.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblLinjer.Location = New System.Drawing.Point(16, 304)
      Me.lblLinjer.Name = "lblLinjer"
      Me.lblLinjer.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblLinjer.Size = New System.Drawing.Size(59, 14)
      Me.lblLinjer.TabIndex = 85
      Me.lblLinjer.Text = "Antall linjer"
      '
      'lblSum2
      '
      Me.lblSum2.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblSum2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblSum2.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblSum2.Location = New System.Drawing.Point(314, 303)
      Me.lblSum2.Name = "lblSum2"
      Me.lblSum2.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblSum2.Size = New System.Drawing.Size(90, 14)
      Me.lblSum2.TabIndex = 72
      Me.lblSum2.Text = "Samtals e.gr. TR"
      Me.lblSum2.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblSum3
      '
      Me.lblSum3.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblSum3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblSum3.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblSum3.Location = New System.Drawing.Point(447, 304)
      Me.lblSum3.Name = "lblSum3"
      Me.lblSum3.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblSum3.Size = New System.Drawing.Size(99, 14)
      Me.lblSum3.TabIndex = 71
      Me.lblSum3.Text = "Samtals hlúti sjúk."
      Me.lblSum3.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblSum4
      '
      Me.lblSum4.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblSum4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblSum4.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblSum4.Location = New System.Drawing.Point(600, 304)
      Me.lblSum4.Name = "lblSum4"
      Me.lblSum4.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblSum4.Size = New System.Drawing.Size(102, 14)
      Me.lblSum4.TabIndex = 70
      Me.lblSum4.Text = "Samtals"
      Me.lblSum4.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'Frame6
      '
      Me.Frame6.Controls.Add(Me.chkTimeMedEnSekretær)
      Me.Frame6.Controls.Add(Me.chkTimeMedEkstraSekretær)
      Me.Frame6.Controls.Add(Me.Line7)
      Me.Frame6.Controls.Add(Me.Line6)
      Me.Frame6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Frame6.Location = New System.Drawing.Point(228, 180)
      Me.Frame6.Name = "Frame6"
      Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Frame6.Size = New System.Drawing.Size(179, 113)
      Me.Frame6.TabIndex = 58
      Me.Frame6.TabStop = False
      Me.Frame6.Text = "Timehonorar"
      Me.Frame6.Visible = False
      '
      'chkTimeMedEnSekretær
      '
      Me.chkTimeMedEnSekretær.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkTimeMedEnSekretær.DockingControl = Nothing
      Me.chkTimeMedEnSekretær.Enabled = False
      Me.chkTimeMedEnSekretær.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.chkTimeMedEnSekretær.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkTimeMedEnSekretær.Location = New System.Drawing.Point(8, 16)
      Me.chkTimeMedEnSekretær.Name = "chkTimeMedEnSekretær"
      Me.chkTimeMedEnSekretær.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkTimeMedEnSekretær.Size = New System.Drawing.Size(153, 17)
      Me.chkTimeMedEnSekretær.TabIndex = 34
      Me.chkTimeMedEnSekretær.Text = "Med tannhelsesekretær"
      Me.chkTimeMedEnSekretær.UseVisualStyleBackColor = False
      '
      'chkTimeMedEkstraSekretær
      '
      Me.chkTimeMedEkstraSekretær.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkTimeMedEkstraSekretær.DockingControl = Nothing
      Me.chkTimeMedEkstraSekretær.Enabled = False
      Me.chkTimeMedEkstraSekretær.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.chkTimeMedEkstraSekretær.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkTimeMedEkstraSekretær.Location = New System.Drawing.Point(28, 35)
      Me.chkTimeMedEkstraSekretær.Name = "chkTimeMedEkstraSekretær"
      Me.chkTimeMedEkstraSekretær.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkTimeMedEkstraSekretær.Size = New System.Drawing.Size(153, 17)
      Me.chkTimeMedEkstraSekretær.TabIndex = 35
      Me.chkTimeMedEkstraSekretær.Text = "Ekstra tannhelsesekretær"
      Me.chkTimeMedEkstraSekretær.UseVisualStyleBackColor = False
      '
      'Line7
      '
      Me.Line7.Location = New System.Drawing.Point(15, 44)
      Me.Line7.Name = "Line7"
      Me.Line7.Size = New System.Drawing.Size(8, 1)
      Me.Line7.TabIndex = 36
      '
      'Line6
      '
      Me.Line6.Location = New System.Drawing.Point(15, 36)
      Me.Line6.Name = "Line6"
      Me.Line6.Size = New System.Drawing.Size(1, 8)
      Me.Line6.TabIndex = 37
      '
      'Frame2
      '
      Me.Frame2.Controls.Add(Me.txtBeløpTidligereFakturert)
      Me.Frame2.Controls.Add(Me.chkDeloppgjør)
      Me.Frame2.Controls.Add(Me.txtDeloppgjørNummer)
      Me.Frame2.Controls.Add(Me.cboDatoForrigeDeloppgjør)
      Me.Frame2.Controls.Add(Me.Line9)
      Me.Frame2.Controls.Add(Me.Line8)
      Me.Frame2.Controls.Add(Me.Line2)
      Me.Frame2.Controls.Add(Me.Line1)
      Me.Frame2.Controls.Add(Me.lblOppgjørNr)
      Me.Frame2.Controls.Add(Me.lblFakturaForrigeDeloppgjør)
      Me.Frame2.Controls.Add(Me.lblTidligereFakturert)
      Me.Frame2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
      Me.Frame2.Location = New System.Drawing.Point(414, 180)
      Me.Frame2.Name = "Frame2"
      Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.Frame2.Size = New System.Drawing.Size(359, 113)
      Me.Frame2.TabIndex = 54
      Me.Frame2.TabStop = False
      Me.Frame2.Text = "Oppgjør"
      Me.Frame2.Visible = False
      '
      'txtBeløpTidligereFakturert
      '
      Me.txtBeløpTidligereFakturert.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtBeløpTidligereFakturert, True)
      Me.txtBeløpTidligereFakturert.BackColor = System.Drawing.SystemColors.Window
      Me.txtBeløpTidligereFakturert.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtBeløpTidligereFakturert, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtBeløpTidligereFakturert.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtBeløpTidligereFakturert.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtBeløpTidligereFakturert.Location = New System.Drawing.Point(158, 53)
      Me.txtBeløpTidligereFakturert.MaxLength = 20
      Me.ErrorProvider.SetMaxSize(Me.txtBeløpTidligereFakturert, 0)
      Me.ErrorProvider.SetMinSize(Me.txtBeløpTidligereFakturert, 0)
      Me.txtBeløpTidligereFakturert.Name = "txtBeløpTidligereFakturert"
      Me.txtBeløpTidligereFakturert.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtBeløpTidligereFakturert.Size = New System.Drawing.Size(84, 20)
      Me.txtBeløpTidligereFakturert.TabIndex = 39
      Me.txtBeløpTidligereFakturert.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'chkDeloppgjør
      '
      Me.chkDeloppgjør.Cursor = System.Windows.Forms.Cursors.Default
      Me.chkDeloppgjør.DockingControl = Nothing
      Me.chkDeloppgjør.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.chkDeloppgjør.ForeColor = System.Drawing.SystemColors.ControlText
      Me.chkDeloppgjør.Location = New System.Drawing.Point(8, 15)
      Me.chkDeloppgjør.Name = "chkDeloppgjør"
      Me.chkDeloppgjør.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.chkDeloppgjør.Size = New System.Drawing.Size(81, 17)
      Me.chkDeloppgjør.TabIndex = 36
      Me.chkDeloppgjør.Text = "Deloppgjør"
      Me.chkDeloppgjør.UseVisualStyleBackColor = False
      '
      'txtDeloppgjørNummer
      '
      Me.txtDeloppgjørNummer.AcceptsReturn = True
      Me.ErrorProvider.SetAllowEmpty(Me.txtDeloppgjørNummer, True)
      Me.txtDeloppgjørNummer.BackColor = System.Drawing.SystemColors.Window
      Me.txtDeloppgjørNummer.Cursor = System.Windows.Forms.Cursors.IBeam
      Me.ErrorProvider.SetFieldType(Me.txtDeloppgjørNummer, RALLAVIK.UI.General.FieldType.TextField)
      Me.txtDeloppgjørNummer.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtDeloppgjørNummer.ForeColor = System.Drawing.SystemColors.WindowText
      Me.txtDeloppgjørNummer.Location = New System.Drawing.Point(158, 14)
      Me.txtDeloppgjørNummer.MaxLength = 20
      Me.ErrorProvider.SetMaxSize(Me.txtDeloppgjørNummer, 0)
      Me.ErrorProvider.SetMinSize(Me.txtDeloppgjørNummer, 0)
      Me.txtDeloppgjørNummer.Name = "txtDeloppgjørNummer"
      Me.txtDeloppgjørNummer.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.txtDeloppgjørNummer.Size = New System.Drawing.Size(84, 20)
      Me.txtDeloppgjørNummer.TabIndex = 37
      '
      'cboDatoForrigeDeloppgjør
      '
      Me.cboDatoForrigeDeloppgjør.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.cboDatoForrigeDeloppgjør.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
      Me.cboDatoForrigeDeloppgjør.Location = New System.Drawing.Point(158, 33)
      Me.cboDatoForrigeDeloppgjør.MaxDate = New Date(2050, 12, 31, 0, 0, 0, 0)
      Me.cboDatoForrigeDeloppgjør.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
      Me.cboDatoForrigeDeloppgjør.Name = "cboDatoForrigeDeloppgjør"
      Me.cboDatoForrigeDeloppgjør.Size = New System.Drawing.Size(84, 20)
      Me.cboDatoForrigeDeloppgjør.TabIndex = 38
      Me.cboDatoForrigeDeloppgjør.Value = New Date(2006, 10, 29, 17, 16, 37, 903)
      '
      'Line9
      '
      Me.Line9.Location = New System.Drawing.Point(15, 64)
      Me.Line9.Name = "Line9"
      Me.Line9.Size = New System.Drawing.Size(13, 1)
      Me.Line9.TabIndex = 40
      '
      'Line8
      '
      Me.Line8.Location = New System.Drawing.Point(15, 36)
      Me.Line8.Name = "Line8"
      Me.Line8.Size = New System.Drawing.Size(1, 28)
      Me.Line8.TabIndex = 60
      '
      'Line2
      '
      Me.Line2.Location = New System.Drawing.Point(15, 44)
      Me.Line2.Name = "Line2"
      Me.Line2.Size = New System.Drawing.Size(17, 1)
      Me.Line2.TabIndex = 61
      '
      'Line1
      '
      Me.Line1.Location = New System.Drawing.Point(88, 24)
      Me.Line1.Name = "Line1"
      Me.Line1.Size = New System.Drawing.Size(8, 1)
      Me.Line1.TabIndex = 62
      '
      'lblOppgjørNr
      '
      Me.lblOppgjørNr.AutoSize = True
      Me.lblOppgjørNr.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblOppgjørNr.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblOppgjørNr.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblOppgjørNr.Location = New System.Drawing.Point(106, 17)
      Me.lblOppgjørNr.Name = "lblOppgjørNr"
      Me.lblOppgjørNr.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblOppgjørNr.Size = New System.Drawing.Size(46, 14)
      Me.lblOppgjørNr.TabIndex = 56
      Me.lblOppgjørNr.Text = "Nummer"
      Me.lblOppgjørNr.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblFakturaForrigeDeloppgjør
      '
      Me.lblFakturaForrigeDeloppgjør.AutoSize = True
      Me.lblFakturaForrigeDeloppgjør.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblFakturaForrigeDeloppgjør.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblFakturaForrigeDeloppgjør.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblFakturaForrigeDeloppgjør.Location = New System.Drawing.Point(38, 36)
      Me.lblFakturaForrigeDeloppgjør.Name = "lblFakturaForrigeDeloppgjør"
      Me.lblFakturaForrigeDeloppgjør.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblFakturaForrigeDeloppgjør.Size = New System.Drawing.Size(117, 14)
      Me.lblFakturaForrigeDeloppgjør.TabIndex = 55
      Me.lblFakturaForrigeDeloppgjør.Text = "Dato forrige deloppgjør"
      Me.lblFakturaForrigeDeloppgjør.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblTidligereFakturert
      '
      Me.lblTidligereFakturert.AutoSize = True
      Me.lblTidligereFakturert.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblTidligereFakturert.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblTidligereFakturert.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblTidligereFakturert.Location = New System.Drawing.Point(33, 56)
      Me.lblTidligereFakturert.Name = "lblTidligereFakturert"
      Me.lblTidligereFakturert.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblTidligereFakturert.Size = New System.Drawing.Size(121, 14)
      Me.lblTidligereFakturert.TabIndex = 59
      Me.lblTidligereFakturert.Text = "Sum tidligere deloppgjør"
      Me.lblTidligereFakturert.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblPasAddresse
      '
      Me.lblPasAddresse.AutoSize = True
      Me.lblPasAddresse.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblPasAddresse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblPasAddresse.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblPasAddresse.Location = New System.Drawing.Point(228, 48)
      Me.lblPasAddresse.Name = "lblPasAddresse"
      Me.lblPasAddresse.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblPasAddresse.Size = New System.Drawing.Size(53, 14)
      Me.lblPasAddresse.TabIndex = 69
      Me.lblPasAddresse.Text = "Lögheimili"
      Me.lblPasAddresse.TextAlign = System.Drawing.ContentAlignment.TopRight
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
      Me.lblPasKommune.Size = New System.Drawing.Size(61, 14)
      Me.lblPasKommune.TabIndex = 68
      Me.lblPasKommune.Text = "Sveitarfélag"
      Me.lblPasKommune.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblPasNavn
      '
      Me.lblPasNavn.AutoSize = True
      Me.lblPasNavn.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblPasNavn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblPasNavn.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblPasNavn.Location = New System.Drawing.Point(231, 16)
      Me.lblPasNavn.Name = "lblPasNavn"
      Me.lblPasNavn.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblPasNavn.Size = New System.Drawing.Size(45, 14)
      Me.lblPasNavn.TabIndex = 67
      Me.lblPasNavn.Text = "Sjúkling"
      Me.lblPasNavn.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'lblPasNavnTxt
      '
      Me.lblPasNavnTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.lblPasNavnTxt.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblPasNavnTxt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblPasNavnTxt.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblPasNavnTxt.Location = New System.Drawing.Point(228, 28)
      Me.lblPasNavnTxt.Name = "lblPasNavnTxt"
      Me.lblPasNavnTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblPasNavnTxt.Size = New System.Drawing.Size(292, 19)
      Me.lblPasNavnTxt.TabIndex = 66
      '
      'lblPasAdresseTxt
      '
      Me.lblPasAdresseTxt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.lblPasAdresseTxt.Cursor = System.Windows.Forms.Cursors.Default
      Me.lblPasAdresseTxt.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblPasAdresseTxt.ForeColor = System.Drawing.SystemColors.ControlText
      Me.lblPasAdresseTxt.Location = New System.Drawing.Point(228, 60)
      Me.lblPasAdresseTxt.Name = "lblPasAdresseTxt"
      Me.lblPasAdresseTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.lblPasAdresseTxt.Size = New System.Drawing.Size(292, 19)
      Me.lblPasAdresseTxt.TabIndex = 65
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
      Me.lblPasKommuneTxt.TabIndex = 64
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
      Me.lblPasPersNrTxt.TabIndex = 63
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
      Me.lblPasPersNr.TabIndex = 62
      Me.lblPasPersNr.Text = "Kennitala"
      Me.lblPasPersNr.TextAlign = System.Drawing.ContentAlignment.TopRight
      '
      'frmIsTrygdRegning
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.SystemColors.Control
      Me.CancelButton = Me.cmdCancel
      Me.ClientSize = New System.Drawing.Size(782, 653)
      Me.Controls.Add(Me.lblPasKommuneTxt)
      Me.Controls.Add(Me.lblPasAdresseTxt)
      Me.Controls.Add(Me.Frame4)
      Me.Controls.Add(Me.cmdCancel)
      Me.Controls.Add(Me.cmdOK)
      Me.Controls.Add(Me.cmdPrint)
      Me.Controls.Add(Me.Frame3)
      Me.Controls.Add(Me.Frame5)
      Me.Controls.Add(Me.Frame6)
      Me.Controls.Add(Me.Frame2)
      Me.Controls.Add(Me.lblPasAddresse)
      Me.Controls.Add(Me.lblPasKommune)
      Me.Controls.Add(Me.lblPasPersNrTxt)
      Me.Controls.Add(Me.lblPasPersNr)
      Me.Controls.Add(Me.Frame1)
      Me.Controls.Add(Me.lblPasNavnTxt)
      Me.Controls.Add(Me.lblPasNavn)
      Me.Cursor = System.Windows.Forms.Cursors.Default
      Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Location = New System.Drawing.Point(3, 29)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmIsTrygdRegning"
      Me.RightToLeft = System.Windows.Forms.RightToLeft.No
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "Uppgjör TR"
      CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
      Me.Frame1.ResumeLayout(False)
      Me.Frame1.PerformLayout()
      Me.Frame4.ResumeLayout(False)
      Me.Frame4.PerformLayout()
      Me.Frame3.ResumeLayout(False)
      Me.Frame5.ResumeLayout(False)
      Me.Frame5.PerformLayout()
      CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
      Me.Frame6.ResumeLayout(False)
      Me.Frame2.ResumeLayout(False)
      Me.Frame2.PerformLayout()
      CType(Me.optType, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.optTypeOrtho, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
#End Region
End Class
End Namespace
