Partial Class frmEndreJrBel
    Inherits OPUS.UI.General.frmBase
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEndreJrBel))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtTandTeknik = New OPUS.UI.General.OpusTextBox
        Me.txtMin = New OPUS.UI.General.OpusComboBox
        Me.TidsdebOpt = New OPUS.UI.General.OpusRadioButton
        Me.EgenOpt = New OPUS.UI.General.OpusRadioButton
        Me.LavOpt = New OPUS.UI.General.OpusRadioButton
        Me.MiddelsOpt = New OPUS.UI.General.OpusRadioButton
        Me.HøyOpt = New OPUS.UI.General.OpusRadioButton
        Me.lstHon = New OPUS.UI.General.OpusListBox
        Me.txtPrice = New OPUS.UI.General.OpusTextBox
        Me.AvbrytPB = New OPUS.UI.General.OpusButton
        Me.OKPB = New OPUS.UI.General.OpusButton
        Me.lblTandTeknik = New OPUS.UI.General.OpusLabel
        Me._lbl_2 = New OPUS.UI.General.OpusLabel
        Me.lMin = New OPUS.UI.General.OpusLabel
        Me.lTimetakst = New OPUS.UI.General.OpusLabel
        Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblPriceType1 = New System.Windows.Forms.Label
        Me.lblPriceType4 = New System.Windows.Forms.Label
        Me.lblPriceType3 = New System.Windows.Forms.Label
        Me.lblPriceType2 = New System.Windows.Forms.Label
        Me.lblInsurancelist = New System.Windows.Forms.Label
        Me.lblPricelist = New System.Windows.Forms.Label
        Me.cboInsurancelist = New OPUS.UI.General.OpusComboBox
        Me.cboPricelist = New OPUS.UI.General.OpusComboBox
        Me.txtDKSFU = New System.Windows.Forms.TextBox
        Me.lblKela = New System.Windows.Forms.Label
        Me.txtReferencePrice = New System.Windows.Forms.TextBox
        Me.lblReferencePrice = New System.Windows.Forms.Label
        Me.cmdInfo = New System.Windows.Forms.Button
        Me.cboDiagnose = New OPUS.UI.General.OpusComboBox
        Me.lblDiagnose = New System.Windows.Forms.Label
        Me.cboTreatment = New OPUS.UI.General.OpusComboBox
        Me.lblTreatment = New System.Windows.Forms.Label
        Me.cboAlternateTreatment = New OPUS.UI.General.OpusComboBox
        Me.lblAlternateTreatment = New System.Windows.Forms.Label
        Me.optTVR2008 = New System.Windows.Forms.RadioButton
        Me.optTVR2008Child = New System.Windows.Forms.RadioButton
        Me.optTVR2008Patient = New System.Windows.Forms.RadioButton
        Me.optTVR2008Subscription = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optTVR2008Compensation67 = New System.Windows.Forms.RadioButton
        Me.cbUseHighRefPrice = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTandTeknik
        '
        Me.txtTandTeknik.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtTandTeknik, True)
        Me.txtTandTeknik.BackColor = System.Drawing.SystemColors.Window
        Me.txtTandTeknik.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtTandTeknik, OPUS.UI.General.FieldType.TextBox)
        Me.txtTandTeknik.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTandTeknik.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTandTeknik.Location = New System.Drawing.Point(526, 103)
        Me.txtTandTeknik.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtTandTeknik, 0)
        Me.ErrorProvider.SetMinSize(Me.txtTandTeknik, 0)
        Me.txtTandTeknik.Name = "txtTandTeknik"
        Me.txtTandTeknik.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTandTeknik.Size = New System.Drawing.Size(53, 20)
        Me.txtTandTeknik.TabIndex = 13
        Me.txtTandTeknik.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTandTeknik.Visible = False
        '
        'txtMin
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtMin, True)
        Me.txtMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ErrorProvider.SetFieldType(Me.txtMin, OPUS.UI.General.FieldType.TextBox)
        Me.txtMin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.IntegralHeight = False
        Me.txtMin.Location = New System.Drawing.Point(492, 58)
        Me.ErrorProvider.SetMaxSize(Me.txtMin, 0)
        Me.ErrorProvider.SetMinSize(Me.txtMin, 0)
        Me.txtMin.Name = "txtMin"
        Me.txtMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMin.Size = New System.Drawing.Size(53, 22)
        Me.txtMin.TabIndex = 12
        Me.txtMin.Visible = False
        '
        'TidsdebOpt
        '
        Me.TidsdebOpt.BackColor = System.Drawing.Color.Transparent
        Me.TidsdebOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.TidsdebOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TidsdebOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TidsdebOpt.Location = New System.Drawing.Point(8, 43)
        Me.TidsdebOpt.Name = "TidsdebOpt"
        Me.TidsdebOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TidsdebOpt.Size = New System.Drawing.Size(77, 21)
        Me.TidsdebOpt.TabIndex = 8
        Me.TidsdebOpt.Text = "Tidsdeb."
        Me.TidsdebOpt.UseVisualStyleBackColor = False
        '
        'EgenOpt
        '
        Me.EgenOpt.BackColor = System.Drawing.Color.Transparent
        Me.EgenOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.EgenOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EgenOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EgenOpt.Location = New System.Drawing.Point(8, 138)
        Me.EgenOpt.Name = "EgenOpt"
        Me.EgenOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EgenOpt.Size = New System.Drawing.Size(77, 21)
        Me.EgenOpt.TabIndex = 7
        Me.EgenOpt.Text = "Egen"
        Me.EgenOpt.UseVisualStyleBackColor = False
        '
        'LavOpt
        '
        Me.LavOpt.BackColor = System.Drawing.Color.Transparent
        Me.LavOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.LavOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LavOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LavOpt.Location = New System.Drawing.Point(8, 114)
        Me.LavOpt.Name = "LavOpt"
        Me.LavOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LavOpt.Size = New System.Drawing.Size(77, 21)
        Me.LavOpt.TabIndex = 6
        Me.LavOpt.Text = "Lav"
        Me.LavOpt.UseVisualStyleBackColor = False
        '
        'MiddelsOpt
        '
        Me.MiddelsOpt.BackColor = System.Drawing.Color.Transparent
        Me.MiddelsOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.MiddelsOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MiddelsOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MiddelsOpt.Location = New System.Drawing.Point(8, 90)
        Me.MiddelsOpt.Name = "MiddelsOpt"
        Me.MiddelsOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MiddelsOpt.Size = New System.Drawing.Size(77, 21)
        Me.MiddelsOpt.TabIndex = 5
        Me.MiddelsOpt.Text = "Middels"
        Me.MiddelsOpt.UseVisualStyleBackColor = False
        '
        'HøyOpt
        '
        Me.HøyOpt.BackColor = System.Drawing.Color.Transparent
        Me.HøyOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.HøyOpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HøyOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.HøyOpt.Location = New System.Drawing.Point(8, 67)
        Me.HøyOpt.Name = "HøyOpt"
        Me.HøyOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HøyOpt.Size = New System.Drawing.Size(77, 21)
        Me.HøyOpt.TabIndex = 4
        Me.HøyOpt.Text = "Høy"
        Me.HøyOpt.UseVisualStyleBackColor = False
        '
        'lstHon
        '
        Me.lstHon.BackColor = System.Drawing.SystemColors.Window
        Me.lstHon.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstHon.Enabled = False
        Me.lstHon.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstHon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstHon.ItemHeight = 14
        Me.lstHon.Location = New System.Drawing.Point(127, 57)
        Me.lstHon.Name = "lstHon"
        Me.lstHon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstHon.Size = New System.Drawing.Size(364, 144)
        Me.lstHon.TabIndex = 3
        '
        'txtPrice
        '
        Me.txtPrice.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtPrice, True)
        Me.txtPrice.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtPrice, OPUS.UI.General.FieldType.TextBox)
        Me.txtPrice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrice.Location = New System.Drawing.Point(526, 141)
        Me.txtPrice.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtPrice, 0)
        Me.ErrorProvider.SetMinSize(Me.txtPrice, 0)
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrice.Size = New System.Drawing.Size(53, 20)
        Me.txtPrice.TabIndex = 0
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AvbrytPB
        '
        Me.AvbrytPB.BackColor = System.Drawing.Color.Transparent
        Me.AvbrytPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.AvbrytPB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.AvbrytPB.DockingControl = Nothing
        Me.AvbrytPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AvbrytPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AvbrytPB.Location = New System.Drawing.Point(690, 214)
        Me.AvbrytPB.Name = "AvbrytPB"
        Me.AvbrytPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AvbrytPB.Size = New System.Drawing.Size(75, 23)
        Me.AvbrytPB.TabIndex = 2
        Me.AvbrytPB.Text = "&Avbryt"
        Me.AvbrytPB.UseVisualStyleBackColor = False
        '
        'OKPB
        '
        Me.OKPB.BackColor = System.Drawing.Color.Transparent
        Me.OKPB.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKPB.DockingControl = Nothing
        Me.OKPB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKPB.Location = New System.Drawing.Point(609, 214)
        Me.OKPB.Name = "OKPB"
        Me.OKPB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKPB.Size = New System.Drawing.Size(75, 23)
        Me.OKPB.TabIndex = 1
        Me.OKPB.Text = "&OK"
        Me.OKPB.UseVisualStyleBackColor = False
        '
        'lblTandTeknik
        '
        Me.lblTandTeknik.AutoSize = True
        Me.lblTandTeknik.BorderColor = System.Drawing.Color.Black
        Me.lblTandTeknik.BorderWidth = 1
        Me.lblTandTeknik.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTandTeknik.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTandTeknik.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblTandTeknik.Location = New System.Drawing.Point(491, 86)
        Me.lblTandTeknik.Name = "lblTandTeknik"
        Me.lblTandTeknik.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTandTeknik.Size = New System.Drawing.Size(87, 14)
        Me.lblTandTeknik.TabIndex = 14
        Me.lblTandTeknik.Text = "Varav tandteknik"
        Me.lblTandTeknik.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTandTeknik.Visible = False
        '
        '_lbl_2
        '
        Me._lbl_2.AutoSize = True
        Me._lbl_2.BorderColor = System.Drawing.Color.Black
        Me._lbl_2.BorderWidth = 1
        Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl.SetIndex(Me._lbl_2, CType(2, Short))
        Me._lbl_2.Location = New System.Drawing.Point(494, 124)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(34, 14)
        Me._lbl_2.TabIndex = 11
        Me._lbl_2.Text = "Beløp"
        Me._lbl_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lMin
        '
        Me.lMin.AutoSize = True
        Me.lMin.BorderColor = System.Drawing.Color.Black
        Me.lMin.BorderWidth = 1
        Me.lMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lMin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lMin.Location = New System.Drawing.Point(494, 43)
        Me.lMin.Name = "lMin"
        Me.lMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lMin.Size = New System.Drawing.Size(45, 14)
        Me.lMin.TabIndex = 10
        Me.lMin.Text = "Minutter"
        Me.lMin.Visible = False
        '
        'lTimetakst
        '
        Me.lTimetakst.AutoSize = True
        Me.lTimetakst.BorderColor = System.Drawing.Color.Black
        Me.lTimetakst.BorderWidth = 1
        Me.lTimetakst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lTimetakst.Enabled = False
        Me.lTimetakst.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lTimetakst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lTimetakst.Location = New System.Drawing.Point(130, 42)
        Me.lTimetakst.Name = "lTimetakst"
        Me.lTimetakst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lTimetakst.Size = New System.Drawing.Size(52, 14)
        Me.lTimetakst.TabIndex = 9
        Me.lTimetakst.Text = "Timetakst"
        '
        'lblPriceType1
        '
        Me.lblPriceType1.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType1.Location = New System.Drawing.Point(68, 67)
        Me.lblPriceType1.Name = "lblPriceType1"
        Me.lblPriceType1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType1.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType1.TabIndex = 38
        Me.lblPriceType1.Text = "0"
        Me.lblPriceType1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPriceType4
        '
        Me.lblPriceType4.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType4.Location = New System.Drawing.Point(68, 138)
        Me.lblPriceType4.Name = "lblPriceType4"
        Me.lblPriceType4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType4.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType4.TabIndex = 41
        Me.lblPriceType4.Text = "0"
        Me.lblPriceType4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPriceType3
        '
        Me.lblPriceType3.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType3.Location = New System.Drawing.Point(68, 114)
        Me.lblPriceType3.Name = "lblPriceType3"
        Me.lblPriceType3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType3.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType3.TabIndex = 40
        Me.lblPriceType3.Text = "0"
        Me.lblPriceType3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPriceType2
        '
        Me.lblPriceType2.BackColor = System.Drawing.Color.Transparent
        Me.lblPriceType2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPriceType2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPriceType2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPriceType2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceType2.Location = New System.Drawing.Point(68, 90)
        Me.lblPriceType2.Name = "lblPriceType2"
        Me.lblPriceType2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPriceType2.Size = New System.Drawing.Size(53, 15)
        Me.lblPriceType2.TabIndex = 39
        Me.lblPriceType2.Text = "0"
        Me.lblPriceType2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblInsurancelist
        '
        Me.lblInsurancelist.BackColor = System.Drawing.Color.Transparent
        Me.lblInsurancelist.Location = New System.Drawing.Point(260, 16)
        Me.lblInsurancelist.Name = "lblInsurancelist"
        Me.lblInsurancelist.Size = New System.Drawing.Size(125, 14)
        Me.lblInsurancelist.TabIndex = 166
        Me.lblInsurancelist.Text = "Insurancelist"
        Me.lblInsurancelist.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPricelist
        '
        Me.lblPricelist.BackColor = System.Drawing.Color.Transparent
        Me.lblPricelist.Location = New System.Drawing.Point(47, 16)
        Me.lblPricelist.Name = "lblPricelist"
        Me.lblPricelist.Size = New System.Drawing.Size(77, 14)
        Me.lblPricelist.TabIndex = 165
        Me.lblPricelist.Text = "Pricelist"
        Me.lblPricelist.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboInsurancelist
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboInsurancelist, True)
        Me.ErrorProvider.SetFieldType(Me.cboInsurancelist, OPUS.UI.General.FieldType.TextBox)
        Me.cboInsurancelist.FormattingEnabled = True
        Me.cboInsurancelist.IntegralHeight = False
        Me.cboInsurancelist.Location = New System.Drawing.Point(387, 12)
        Me.ErrorProvider.SetMaxSize(Me.cboInsurancelist, 0)
        Me.ErrorProvider.SetMinSize(Me.cboInsurancelist, 0)
        Me.cboInsurancelist.Name = "cboInsurancelist"
        Me.cboInsurancelist.Size = New System.Drawing.Size(130, 22)
        Me.cboInsurancelist.TabIndex = 164
        '
        'cboPricelist
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboPricelist, True)
        Me.ErrorProvider.SetFieldType(Me.cboPricelist, OPUS.UI.General.FieldType.TextBox)
        Me.cboPricelist.FormattingEnabled = True
        Me.cboPricelist.IntegralHeight = False
        Me.cboPricelist.Location = New System.Drawing.Point(127, 12)
        Me.ErrorProvider.SetMaxSize(Me.cboPricelist, 0)
        Me.ErrorProvider.SetMinSize(Me.cboPricelist, 0)
        Me.cboPricelist.Name = "cboPricelist"
        Me.cboPricelist.Size = New System.Drawing.Size(130, 22)
        Me.cboPricelist.TabIndex = 163
        '
        'txtDKSFU
        '
        Me.txtDKSFU.AcceptsReturn = True
        Me.ErrorProvider.SetAllowEmpty(Me.txtDKSFU, True)
        Me.txtDKSFU.BackColor = System.Drawing.SystemColors.Control
        Me.txtDKSFU.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ErrorProvider.SetFieldType(Me.txtDKSFU, OPUS.UI.General.FieldType.TextBox)
        Me.txtDKSFU.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDKSFU.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDKSFU.Location = New System.Drawing.Point(526, 179)
        Me.txtDKSFU.MaxLength = 0
        Me.ErrorProvider.SetMaxSize(Me.txtDKSFU, 0)
        Me.ErrorProvider.SetMinSize(Me.txtDKSFU, 0)
        Me.txtDKSFU.Name = "txtDKSFU"
        Me.txtDKSFU.ReadOnly = True
        Me.txtDKSFU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDKSFU.Size = New System.Drawing.Size(53, 20)
        Me.txtDKSFU.TabIndex = 167
        Me.txtDKSFU.TabStop = False
        Me.txtDKSFU.Visible = False
        '
        'lblKela
        '
        Me.lblKela.AutoSize = True
        Me.lblKela.BackColor = System.Drawing.Color.Transparent
        Me.lblKela.Location = New System.Drawing.Point(494, 162)
        Me.lblKela.Name = "lblKela"
        Me.lblKela.Size = New System.Drawing.Size(28, 14)
        Me.lblKela.TabIndex = 168
        Me.lblKela.Text = "Kela"
        '
        'txtReferencePrice
        '
        Me.ErrorProvider.SetAllowEmpty(Me.txtReferencePrice, True)
        Me.ErrorProvider.SetFieldType(Me.txtReferencePrice, OPUS.UI.General.FieldType.TextBox)
        Me.txtReferencePrice.Location = New System.Drawing.Point(72, 187)
        Me.ErrorProvider.SetMaxSize(Me.txtReferencePrice, 0)
        Me.ErrorProvider.SetMinSize(Me.txtReferencePrice, 0)
        Me.txtReferencePrice.Name = "txtReferencePrice"
        Me.txtReferencePrice.ReadOnly = True
        Me.txtReferencePrice.Size = New System.Drawing.Size(73, 20)
        Me.txtReferencePrice.TabIndex = 10
        '
        'lblReferencePrice
        '
        Me.lblReferencePrice.BackColor = System.Drawing.Color.Transparent
        Me.lblReferencePrice.Location = New System.Drawing.Point(4, 189)
        Me.lblReferencePrice.Name = "lblReferencePrice"
        Me.lblReferencePrice.Size = New System.Drawing.Size(134, 18)
        Me.lblReferencePrice.TabIndex = 8
        Me.lblReferencePrice.Text = "Referenspris"
        '
        'cmdInfo
        '
        Me.cmdInfo.Location = New System.Drawing.Point(102, 109)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(73, 23)
        Me.cmdInfo.TabIndex = 6
        Me.cmdInfo.Text = "Info"
        Me.cmdInfo.UseVisualStyleBackColor = True
        '
        'cboDiagnose
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboDiagnose, True)
        Me.cboDiagnose.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDiagnose.DropDownWidth = 490
        Me.ErrorProvider.SetFieldType(Me.cboDiagnose, OPUS.UI.General.FieldType.TextBox)
        Me.cboDiagnose.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.cboDiagnose.FormattingEnabled = True
        Me.cboDiagnose.IntegralHeight = False
        Me.cboDiagnose.Location = New System.Drawing.Point(5, 84)
        Me.ErrorProvider.SetMaxSize(Me.cboDiagnose, 0)
        Me.ErrorProvider.SetMinSize(Me.cboDiagnose, 0)
        Me.cboDiagnose.Name = "cboDiagnose"
        Me.cboDiagnose.Size = New System.Drawing.Size(170, 22)
        Me.cboDiagnose.TabIndex = 5
        '
        'lblDiagnose
        '
        Me.lblDiagnose.BackColor = System.Drawing.Color.Transparent
        Me.lblDiagnose.Location = New System.Drawing.Point(6, 69)
        Me.lblDiagnose.Name = "lblDiagnose"
        Me.lblDiagnose.Size = New System.Drawing.Size(134, 18)
        Me.lblDiagnose.TabIndex = 4
        Me.lblDiagnose.Text = "Diagnos"
        '
        'cboTreatment
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboTreatment, True)
        Me.cboTreatment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTreatment.DropDownWidth = 490
        Me.ErrorProvider.SetFieldType(Me.cboTreatment, OPUS.UI.General.FieldType.TextBox)
        Me.cboTreatment.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.cboTreatment.FormattingEnabled = True
        Me.cboTreatment.IntegralHeight = False
        Me.cboTreatment.Location = New System.Drawing.Point(5, 46)
        Me.ErrorProvider.SetMaxSize(Me.cboTreatment, 0)
        Me.ErrorProvider.SetMinSize(Me.cboTreatment, 0)
        Me.cboTreatment.Name = "cboTreatment"
        Me.cboTreatment.Size = New System.Drawing.Size(170, 22)
        Me.cboTreatment.TabIndex = 3
        '
        'lblTreatment
        '
        Me.lblTreatment.BackColor = System.Drawing.Color.Transparent
        Me.lblTreatment.Location = New System.Drawing.Point(6, 33)
        Me.lblTreatment.Name = "lblTreatment"
        Me.lblTreatment.Size = New System.Drawing.Size(139, 18)
        Me.lblTreatment.TabIndex = 2
        Me.lblTreatment.Text = "Åtgärd"
        '
        'cboAlternateTreatment
        '
        Me.ErrorProvider.SetAllowEmpty(Me.cboAlternateTreatment, True)
        Me.cboAlternateTreatment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlternateTreatment.DropDownWidth = 490
        Me.cboAlternateTreatment.Enabled = False
        Me.ErrorProvider.SetFieldType(Me.cboAlternateTreatment, OPUS.UI.General.FieldType.TextBox)
        Me.cboAlternateTreatment.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.cboAlternateTreatment.FormattingEnabled = True
        Me.cboAlternateTreatment.IntegralHeight = False
        Me.cboAlternateTreatment.Location = New System.Drawing.Point(5, 146)
        Me.ErrorProvider.SetMaxSize(Me.cboAlternateTreatment, 0)
        Me.ErrorProvider.SetMinSize(Me.cboAlternateTreatment, 0)
        Me.cboAlternateTreatment.Name = "cboAlternateTreatment"
        Me.cboAlternateTreatment.Size = New System.Drawing.Size(170, 22)
        Me.cboAlternateTreatment.TabIndex = 5
        '
        'lblAlternateTreatment
        '
        Me.lblAlternateTreatment.BackColor = System.Drawing.Color.Transparent
        Me.lblAlternateTreatment.Enabled = False
        Me.lblAlternateTreatment.Location = New System.Drawing.Point(6, 131)
        Me.lblAlternateTreatment.Name = "lblAlternateTreatment"
        Me.lblAlternateTreatment.Size = New System.Drawing.Size(134, 18)
        Me.lblAlternateTreatment.TabIndex = 4
        Me.lblAlternateTreatment.Text = "Alternativ åtgärd"
        '
        'optTVR2008
        '
        Me.optTVR2008.AutoSize = True
        Me.optTVR2008.BackColor = System.Drawing.Color.Transparent
        Me.optTVR2008.Checked = True
        Me.optTVR2008.Location = New System.Drawing.Point(9, 12)
        Me.optTVR2008.Name = "optTVR2008"
        Me.optTVR2008.Size = New System.Drawing.Size(32, 18)
        Me.optTVR2008.TabIndex = 16
        Me.optTVR2008.TabStop = True
        Me.optTVR2008.Text = "N"
        Me.optTVR2008.UseVisualStyleBackColor = False
        '
        'optTVR2008Child
        '
        Me.optTVR2008Child.AutoSize = True
        Me.optTVR2008Child.BackColor = System.Drawing.Color.Transparent
        Me.optTVR2008Child.Location = New System.Drawing.Point(47, 12)
        Me.optTVR2008Child.Name = "optTVR2008Child"
        Me.optTVR2008Child.Size = New System.Drawing.Size(32, 18)
        Me.optTVR2008Child.TabIndex = 15
        Me.optTVR2008Child.Text = "B"
        Me.optTVR2008Child.UseVisualStyleBackColor = False
        '
        'optTVR2008Patient
        '
        Me.optTVR2008Patient.AutoSize = True
        Me.optTVR2008Patient.BackColor = System.Drawing.Color.Transparent
        Me.optTVR2008Patient.Location = New System.Drawing.Point(85, 12)
        Me.optTVR2008Patient.Name = "optTVR2008Patient"
        Me.optTVR2008Patient.Size = New System.Drawing.Size(31, 18)
        Me.optTVR2008Patient.TabIndex = 14
        Me.optTVR2008Patient.Text = "P"
        Me.optTVR2008Patient.UseVisualStyleBackColor = False
        '
        'optTVR2008Subscription
        '
        Me.optTVR2008Subscription.AutoSize = True
        Me.optTVR2008Subscription.BackColor = System.Drawing.Color.Transparent
        Me.optTVR2008Subscription.Location = New System.Drawing.Point(115, 12)
        Me.optTVR2008Subscription.Name = "optTVR2008Subscription"
        Me.optTVR2008Subscription.Size = New System.Drawing.Size(33, 18)
        Me.optTVR2008Subscription.TabIndex = 169
        Me.optTVR2008Subscription.Text = "A"
        Me.optTVR2008Subscription.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.optTVR2008Compensation67)
        Me.GroupBox1.Controls.Add(Me.cbUseHighRefPrice)
        Me.GroupBox1.Controls.Add(Me.cboAlternateTreatment)
        Me.GroupBox1.Controls.Add(Me.txtReferencePrice)
        Me.GroupBox1.Controls.Add(Me.cboTreatment)
        Me.GroupBox1.Controls.Add(Me.optTVR2008)
        Me.GroupBox1.Controls.Add(Me.optTVR2008Subscription)
        Me.GroupBox1.Controls.Add(Me.lblReferencePrice)
        Me.GroupBox1.Controls.Add(Me.lblAlternateTreatment)
        Me.GroupBox1.Controls.Add(Me.cmdInfo)
        Me.GroupBox1.Controls.Add(Me.optTVR2008Child)
        Me.GroupBox1.Controls.Add(Me.lblTreatment)
        Me.GroupBox1.Controls.Add(Me.cboDiagnose)
        Me.GroupBox1.Controls.Add(Me.optTVR2008Patient)
        Me.GroupBox1.Controls.Add(Me.lblDiagnose)
        Me.GroupBox1.Location = New System.Drawing.Point(585, -1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(181, 209)
        Me.GroupBox1.TabIndex = 170
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'optTVR2008Compensation67
        '
        Me.optTVR2008Compensation67.AutoSize = True
        Me.optTVR2008Compensation67.BackColor = System.Drawing.Color.Transparent
        Me.optTVR2008Compensation67.Location = New System.Drawing.Point(148, 12)
        Me.optTVR2008Compensation67.Name = "optTVR2008Compensation67"
        Me.optTVR2008Compensation67.Size = New System.Drawing.Size(32, 18)
        Me.optTVR2008Compensation67.TabIndex = 171
        Me.optTVR2008Compensation67.Text = "S"
        Me.optTVR2008Compensation67.UseVisualStyleBackColor = False
        '
        'cbUseHighRefPrice
        '
        Me.cbUseHighRefPrice.AutoSize = True
        Me.cbUseHighRefPrice.Location = New System.Drawing.Point(8, 169)
        Me.cbUseHighRefPrice.Name = "cbUseHighRefPrice"
        Me.cbUseHighRefPrice.Size = New System.Drawing.Size(130, 18)
        Me.cbUseHighRefPrice.TabIndex = 170
        Me.cbUseHighRefPrice.Text = "Använd högre refpris"
        Me.cbUseHighRefPrice.UseVisualStyleBackColor = True
        '
        'frmEndreJrBel
        '
        Me.AcceptButton = Me.OKPB
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.AvbrytPB
        Me.ClientSize = New System.Drawing.Size(772, 238)
        Me.Controls.Add(Me.lblTandTeknik)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblKela)
        Me.Controls.Add(Me.txtDKSFU)
        Me.Controls.Add(Me.lblInsurancelist)
        Me.Controls.Add(Me.lblPricelist)
        Me.Controls.Add(Me.cboInsurancelist)
        Me.Controls.Add(Me.cboPricelist)
        Me.Controls.Add(Me.lblPriceType1)
        Me.Controls.Add(Me.lblPriceType4)
        Me.Controls.Add(Me.lblPriceType3)
        Me.Controls.Add(Me.lblPriceType2)
        Me.Controls.Add(Me.txtTandTeknik)
        Me.Controls.Add(Me.txtMin)
        Me.Controls.Add(Me.TidsdebOpt)
        Me.Controls.Add(Me.EgenOpt)
        Me.Controls.Add(Me.LavOpt)
        Me.Controls.Add(Me.MiddelsOpt)
        Me.Controls.Add(Me.HøyOpt)
        Me.Controls.Add(Me.lstHon)
        Me.Controls.Add(Me.txtPrice)
        Me.Controls.Add(Me.AvbrytPB)
        Me.Controls.Add(Me.OKPB)
        Me.Controls.Add(Me._lbl_2)
        Me.Controls.Add(Me.lMin)
        Me.Controls.Add(Me.lTimetakst)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(263, 684)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEndreJrBel"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Endre beløp på journallinje"
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
